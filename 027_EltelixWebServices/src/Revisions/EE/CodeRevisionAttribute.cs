/*
 * Marks a method as one numbered database revision step by recording the revision file name and
 * the step number within that file.
 */
using System;

namespace Eltelix.WebServices.Revisions.EE
{
    [AttributeUsage(AttributeTargets.Method)]
    internal class CodeRevisionAttribute : Attribute
    {
        public string RevisionFile { get; set; }
        public int RevisionNumber { get; set; }

        public CodeRevisionAttribute(string revisionFile, int revisionNumber)
        {
            RevisionFile     = revisionFile;
            RevisionNumber   = revisionNumber;
        }
    }
}
