/*
 * Provides five sample CodeTable objects with consecutive IDs 4 through 8, and a CodeTableList
 * holding them in that order. Every getter builds new objects, so each read is independent and a
 * change to one result never shows up in another.
 */
using System;
using System.Collections.Generic;
using Newtonsoft.Json;
using Eltelix.WebServices.ServiceComponents.DTO;

namespace Eltelix.WebServices.EE.DTO
{
    public class CodeTableSample
    {

        public static CodeTable CodeTable1
        {
            get
            {
                // Only ID and Name are set; Message and Links stay null and so are dropped from
                // data contract output.
                return new CodeTable
                {
                    ID = 4,
                    Name = "State",
                };
            }
        }
        public static CodeTable CodeTable2
        {
            get
            {
                return new CodeTable
                {
                    ID = 5,
                    Name = "Country",
                };
            }
        }
        public static CodeTable CodeTable3
        {
            get
            {
                return new CodeTable
                {
                    ID = 6,
                    Name = "Title",
                };
            }
        }
        public static CodeTable CodeTable4
        {
            get
            {
                return new CodeTable
                {
                    ID = 7,
                    Name = "Suffix",
                };
            }
        }
        public static CodeTable CodeTable5
        {
            get
            {
                return new CodeTable
                {
                    ID = 8,
                    Name = "Phone Type",
                };
            }
        }

        /// <summary>
        /// Calls each CodeTable getter once, so the list holds five fresh objects ordered by ID
        /// rather than shared instances.
        /// </summary>
        public static CodeTableList CodeTableList
        {
            get
            {
                return new CodeTableList
                {
                    Items = new List<CodeTable>
                    {
                        CodeTableSample.CodeTable1,CodeTableSample.CodeTable2,CodeTableSample.CodeTable3,CodeTableSample.CodeTable4,CodeTableSample.CodeTable5
                    }
                };
            }
        }
    }
}
