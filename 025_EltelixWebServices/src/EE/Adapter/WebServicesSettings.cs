/*
 * Keeps the service settings as one XML text block in dbo.TxtBlock, linked to a dbo.TxtStream row
 * under a fixed stream name. Load finds the block by that name and deserialises it, Save
 * overwrites the block in place, and Add creates the stream row and then the block for a database
 * that has neither. ToXML serialises the settings for both writes, and Load deserialises into
 * CommonDTO.Settings.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Text;
using System.Xml.Serialization;
using CommonDTO = Eltelix.WebServices.CommonComponents.DTO;
using Common = Eltelix.WebServices.Common;
using SP = Eltelix.WebServices.ServiceComponents.I;


namespace Eltelix.WebServices.EE.Adapter
{
    /// <summary>
    /// Utilities for reading/writing this services settings
    /// </summary>
    internal static class WebServicesSettings
    {

        /// <summary>
        /// The lookup, the update and both inserts all key on this name, so it must match the
        /// TxtStream row that Add creates.
        /// </summary>
        private const string StreamBaseName = "Eltelix.WebServices.Settings";

        /// <summary>
        /// Load settings from txtstream/txtblock.
        /// </summary>
        /// <returns></returns>
        internal static CommonDTO.Settings Load(Func<SP.IApplicationProvider> sqlProvider)
        {
            CommonDTO.Settings settings = null;
            using (var ap = sqlProvider())
            {

                if (ap.Connection != null)
                {
                    using (SqlCommand cmd = ap.Connection.CreateCommand())
                    {
                        cmd.CommandType = CommandType.Text;
                        cmd.CommandText = "select TxtBlock.Txt from dbo.TxtBlock inner join dbo.TxtStream on TxtBlock.TxtStreamID = TxtStream.TxtStreamID where TxtStream.Name = @Name";
                        cmd.Parameters.Add(new SqlParameter("@Name", SqlDbType.VarChar) { Value = StreamBaseName });

                        var settingsXml = Utility.ConvertDatabaseValue<string>(cmd.ExecuteScalar());

                        if (settingsXml != null)
                        {
                            var mySerializer = new XmlSerializer(typeof(CommonDTO.Settings));
                            using (var reader = new StringReader(settingsXml))
                            {
                                settings = (CommonDTO.Settings)mySerializer.Deserialize(reader);
                            }
                        }
                        else
                        {
                            throw new Eltelix.WebServices.ServiceComponents.Exceptions.ExpectedException("Unable to load settings. Ensure the database is provisioned for web service access.");
                        }
                    }
                }

            }
            return settings;
        }


        internal static void Save(EEContext eeContext, CommonDTO.Settings mySettings)
        {
            using (var myconn = new EEContext.EEWebServiceRoleConn(eeContext))
            {
                using (SqlCommand cmd = myconn.Conn.CreateCommand())
                {
                    cmd.CommandType = CommandType.Text;
                    // Updates every block tied to the named stream; if Add has never run there is
                    // no such row, and the update changes nothing and raises no error.
                    cmd.CommandText = "update TxtBlock set TxtBlock.txt = @settings from dbo.TxtBlock inner join dbo.TxtStream on TxtBlock.TxtStreamID = TxtStream.TxtStreamID where TxtStream.Name = @Name";
                    cmd.Parameters.Add(new SqlParameter("@Name", SqlDbType.VarChar) { Value = StreamBaseName });
                    cmd.Parameters.Add(new SqlParameter("@settings", SqlDbType.Text) { Value = ToXML(mySettings) });
                    cmd.ExecuteNonQuery();
                }
            }
        }

        /// <summary>
        /// The steps must run in this order: the stream row has to exist before its id can be read,
        /// and the block insert needs that id.
        /// </summary>
        internal static void Add(EEContext eeContext, CommonDTO.Settings mySettings)
        {
            using (var myconn = new EEContext.EEWebServiceRoleConn(eeContext))
            {
                // add the id Stream label
                using (SqlCommand cmd = myconn.Conn.CreateCommand())
                {
                    cmd.CommandType = CommandType.Text;
                    cmd.CommandText = "insert into dbo.TxtStream (Name) values(@Name) ";
                    cmd.Parameters.Add(new SqlParameter("@Name", SqlDbType.VarChar) { Value = StreamBaseName });
                    cmd.ExecuteNonQuery();
                }

                // get stream id
                int id = 0;
                using (SqlCommand cmd = myconn.Conn.CreateCommand())
                {
                    cmd.CommandType = CommandType.Text;
                    cmd.CommandText = " select TxtStreamID from dbo.TxtStream where Name = @Name";
                    cmd.Parameters.Add(new SqlParameter("@Name", SqlDbType.VarChar) { Value = StreamBaseName });
                    // The id is found by name; if the name exists more than once, ExecuteScalar
                    // takes the first row's id.
                    id = Convert.ToInt32(cmd.ExecuteScalar());
                }

                // add settings
                using (SqlCommand cmd = myconn.Conn.CreateCommand())
                {
                    cmd.CommandType = CommandType.Text;
                    cmd.CommandText = "insert into dbo.TxtBlock (TxtStreamID, Txt) values(@ID, @settings)";
                    cmd.Parameters.Add(new SqlParameter("@ID", SqlDbType.Int) { Value = id });
                    cmd.Parameters.Add(new SqlParameter("@settings", SqlDbType.Text) { Value = ToXML(mySettings) });
                    cmd.ExecuteNonQuery();
                }

            }
        }

        /// <summary>
        /// Returns an empty string for null input; otherwise it serialises using the object's
        /// runtime type, not a fixed settings type.
        /// </summary>
        internal static string ToXML(object oObject)
        {
            String XmlizedString = "";
            if (oObject == null) return XmlizedString;
            Type t = oObject.GetType();

            XmlSerializer xs = new XmlSerializer(t);

            using (MemoryStream memoryStream = new MemoryStream())
            {
                // The serializer writes UTF-16 text into the memory stream, which is then rewound
                // to the start and read back whole into a string.
                using (var xmlTextWriter = new StreamWriter(memoryStream, Encoding.Unicode))
                {
                    xs.Serialize(xmlTextWriter, oObject);
                    memoryStream.Position = 0;
                    using (StreamReader sr = new StreamReader(memoryStream))
                    {
                        XmlizedString = sr.ReadToEnd();
                    }
                }
            }
            return XmlizedString;
        }
    }
}
