/*
 * Applies numbered database revisions, read in document order from an XML resource embedded in
 * this assembly, to an open SQL connection. Each revision is either SQL text run directly or a
 * type name whose static, attribute-tagged methods are found and run by reflection. The caller's
 * stored revision number decides which entries run. GetLock hands out one shared lock object per
 * key, and HighestRevisionAvailable reads the last ID from the same resource.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;
using Eltelix.PIA.FE7.AFNInterfaces;
using Eltelix.WebServices.Revisions.EE;
using Eltelix.WebServices.CommonComponents.DTO;

namespace Eltelix.WebServices.Adapter.EE.Revisions {
    public class RevisionRunner {
        #region Private members Constants

        // Dictionary to manage locks per name spaces
        private static readonly Dictionary<string, object> Locks = new Dictionary<string, object>();
        
        private const string ResourceBaseNamespace = "Eltelix.WebServices.Revisions.EE";
		/// <summary>
		/// GetManifestResourceStream needs this exact name, so the namespace and file name must
		/// match how the XML is embedded.
		/// </summary>
		private const string RevisionResourceName = ResourceBaseNamespace + ".DBREV1.xml";

		#endregion
		#region Internal methods

	    /// <summary>
	    /// Equal keys always get the same object, so callers that lock on it serialize their work
	    /// per key; entries are never removed.
	    /// </summary>
	    internal static object GetLock(string key) {
	        // The check, the add and the read all run inside the lock, so no thread reads the
	        // dictionary while another adds to it, and no two threads add the same key.
	        lock (Locks) {
	            if (!Locks.ContainsKey(key)) {
	                Locks.Add(key, new object());
	            }
	            return Locks[key];
	        }
	    }

        /// <summary>
        /// Returns the ID of the last DBREVISION element in document order; if that element has
        /// ID="57", the result is 57.
        /// </summary>
        internal static int HighestRevisionAvailable() {
            var assemblyEE = Assembly.GetExecutingAssembly();
            using (var stream = assemblyEE.GetManifestResourceStream(RevisionResourceName)) {
                var source = XDocument.Load(stream);
                XNamespace revNameSpace = "urn:eltelix.com/schema/Web/DBREVISIONS/V1";
                var revisions = source.Descendants(revNameSpace + "DBREVISION");
                //Last revision, they HAS to be sorted in XML file
                var lastRevision = revisions.Last();
                return int.Parse(lastRevision.Attribute("ID").Value);
            }
        }

        /// <summary>
        /// Returns the highest revision that was applied or skipped as ignorable. It starts from
        /// the settings' Revision, or 0 when settings is null, and returns that start value
        /// unchanged if the connection is null or not open.
        /// </summary>
        public static int RunRevisions(SqlConnection eeConn, Eltelix.WebServices.CommonComponents.DTO.Settings webServiceSettings, bool isBBbHosted, IBBSessionContext sessionContext) {
            var currentRevision = 0;

            if(webServiceSettings != null)
                currentRevision = webServiceSettings.Revision;

            var assemblyEE = Assembly.GetExecutingAssembly();
            using (var stream = assemblyEE.GetManifestResourceStream(RevisionResourceName)) {
                var source = XDocument.Load(stream);
                XNamespace revNameSpace = "urn:eltelix.com/schema/Web/DBREVISIONS/V1";
                var revisions = source.Descendants(revNameSpace + "DBREVISION");
                if (eeConn != null && eeConn.State == ConnectionState.Open) {
                    foreach (var node in revisions) {
                        var script = node.Value;
                        if (!script.StartsWith(";")) { // If it's commented, it has already been run. Don't rerun it.
                            var ceRev = (int)node.Attribute("ID");
                            // If the stored revision is 12 and the IDs are 10 to 14, then 10, 11
                            // and 12 are skipped, 13 and 14 run, and 14 is returned.
                            if (ceRev > currentRevision) {
                                // A missing attribute means false; a present one must be text
                                // Convert.ToBoolean accepts, such as "true" or "False".
                                var codeRevision = node.Attribute("CodeRevision") != null && Convert.ToBoolean(node.Attribute("CodeRevision").Value);
                                var ignoreError = node.Attribute("IgnoreError") != null && Convert.ToBoolean(node.Attribute("IgnoreError").Value);
                                try {
                                    using (var cmd = eeConn.CreateCommand()) {
                                        if (codeRevision)
                                            RunCodeRevision(node, cmd, isBBbHosted, sessionContext);
                                        else {
                                            cmd.CommandType = CommandType.Text;
                                            cmd.CommandText = script;
                                            cmd.ExecuteNonQuery();
                                        }
                                    }
                                    // The revision only advances after its work has finished, so a
                                    // later failure reports the last good ID.
                                    currentRevision = ceRev;
                                } catch (Exception ex) {
                                    if (ignoreError) {
                                        // A failed ignorable revision still counts as done, so it
                                        // is not retried on a later run.
                                        currentRevision = ceRev;
                                    } else {
                                        // Settings are written back only on this failure path; on
                                        // success the caller learns the new revision from the
                                        // return value alone.
                                        if (webServiceSettings != null)
                                            webServiceSettings.Revision = currentRevision;
                                        throw new ApplicationException(string.Format("Error running database revision number {0}.  {1}", ceRev, ex.Message), ex.InnerException);
                                    }
                                }
                            }
                        }
                    }
                }
            }
            return currentRevision;
        }

        /// <summary>
        /// The element text is resolved with Type.GetType, and each static method on that type
        /// tagged for DBREV1.xml and this element's ID is invoked. Each call shares the caller's
        /// command.
        /// </summary>
        internal static void RunCodeRevision(XElement codeRevision, SqlCommand cmd, bool isBBHosted, IBBSessionContext sessionContext) {
            var type = Type.GetType(codeRevision.Value);
            var methods = type.GetMethods(BindingFlags.Static | BindingFlags.NonPublic | BindingFlags.Public);
            foreach (var method in methods) {
                var attribs = method.GetCustomAttributes(false);
                foreach (var attrib in attribs) {
                    if (attrib is CodeRevisionAttribute) {
                        var codeRevisionAttrib = (CodeRevisionAttribute)attrib;
                        // The file name here must agree with the one in RevisionResourceName, or
                        // no method matches.
                        if (codeRevisionAttrib.RevisionFile == "DBREV1.xml" && codeRevisionAttrib.RevisionNumber == (int)codeRevision.Attribute("ID")) {
                            try {
                                method.Invoke(null, new object[] { new CodeRevisionParams{ IsBBHosted = isBBHosted, SqlCmd = cmd, SessionContext=sessionContext} });
                            } catch (TargetInvocationException ex) {
                                // Unwraps the reflection wrapper so the caller sees the revision
                                // method's own exception.
                                throw ex.InnerException ?? ex;
                            }
                        }
                    }
                }
            }
        }

        #endregion

    }
}
