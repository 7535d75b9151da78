/*
 * Reads and changes code tables, their entries and single sign-on settings for the caller's EE
 * context. Reads open a connector from EEContext, run inline SQL or a stored procedure wrapper,
 * and map each row into a DTO; when EEContext is null they return an empty list without touching
 * the database. Adding or deleting a table entry goes through a COM CTableEntry object, which is
 * initialised with the session context, saved or deleted, closed down and then released.
 * PostSSOSettings writes each setting, then reads the stored rows back through GetSSOSettings,
 * using a mask built from the sign-on systems it wrote.
 */
namespace Eltelix.WebServices.EE.Adapter.Requests
{
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Data.SqlClient;
    using System.Linq;
    using Eltelix.PIA.FE7.AFNInterfaces;
    using Eltelix.PIA.FE7.BBAFNAPI7;
    using Eltelix.WebServices.EE.DTO;
    using Eltelix.WebServices.EE.SPWrap.WebServGetSSOSettings;

    /// <summary>
    /// This class contains the general configuration method errors.
    /// *********************************WARNING*********************************
    /// METHODS THAT THROW APPLICATION EXCEPTIONS SHOULD BE DEFINED IN THIS CLASS
    /// *********************************WARNING*********************************
    /// </summary>
    internal sealed class CommonRequest : RequestBase
    {
        /// <summary>
        /// The SQL code tables
        /// </summary>
        private const string SQLCodeTables =
            "select CODETABLESID, NAME from dbo.CODETABLES where ACTIVE = -1 and HIDDENSYSTEMTABLE = 0";

        /// <summary>
        /// The SQL table entries
        /// </summary>
        private const string SQLTableEntries =
            "select TableEntriesID, [Description], EntryID from dbo.TABLEENTRIES where (ACTIVE = -1) and (CODETABLESID = @CODETABLESID) " +
            "order by TableSequence";

        /// <summary>
        /// The SQL table entries by Name
        /// </summary>
        private const string SQLTableEntriesByName =
            "select te.TableEntriesID, te.[Description], te.EntryID from dbo.CodeTables ct inner join dbo.TableEntries te " +
            "on ct.CodeTablesID = te.CodeTablesID where (te.ACTIVE = -1) and (ct.HIDDENSYSTEMTABLE = 0) and (ct.Name = @CODETABLENAME) " +
            "order by te.TableSequence ";
        /// <summary>
        /// Initializes a new instance of the <see cref="CommonRequest" /> class.
        /// </summary>
        /// <param name="credentials">The credentials.</param>
        internal CommonRequest(ContextCredentials credentials) : base(credentials)
        {
        }

        /// <summary>
        /// Attempts to locate the code entries for the specified table.
        /// </summary>
        /// <param name="tableNumber">The table number.</param>
        /// <returns>An instance of IList(TableEntry).</returns>
        internal IList<TableEntry> GetCodeTableEntriesEx(Eltelix.PIA.FE7.BBAFNAPI7.ECodeTableNumbers tableNumber)
        {
            // The list starts empty, so a null EEContext gives the caller an empty list rather
            // than null.
            var ret = new List<TableEntry>();

            if (this.EEContext != null)
            {
                // The connector is disposed when the block exits, even if the command or the row
                // mapping throws.
                using (EEContext.EEWebServiceRoleConn connector = new EEContext.EEWebServiceRoleConn(this.EEContext))
                {
                    using (var cmd = connector.Conn.CreateCommand())
                    {
                        cmd.CommandType = CommandType.Text;
                        cmd.CommandText = CommonRequest.SQLTableEntries;
                        // The enum value is sent as its underlying int, so each ECodeTableNumbers
                        // member must equal the CODETABLESID of its row in dbo.CODETABLES.
                        cmd.Parameters.Add(new SqlParameter("@CODETABLESID", SqlDbType.Int) { Value = (int)tableNumber });
                        // Columns are read by position: 0 is TableEntriesID, 1 is Description and
                        // 2 is EntryID, so the SELECT list in SQLTableEntries must keep this
                        // order. A blank EntryID becomes a null ShortName.
                        this.PopulateListFromSql(cmd, ret, 0, reader => new TableEntry()
                        {
                            ID = ConvertValue<int?>(reader.GetValue(0)),
                            Name = ConvertValue<string>(reader.GetValue(1)),
                            ShortName = ReturnNullForBlankString(ConvertValue<string>(reader.GetValue(2)))
                        });
                    }
                }
            }

            return ret;
        }

        /// <summary>
        /// Attempts to locate the code entries for the specified table.
        /// </summary>
        /// <param name="tableName">The name of the table.</param>
        /// <returns>An instance of IList(TableEntry).</returns>
        internal IList<TableEntry> GetCodeTableEntriesByName(string tableName)
        {
            var ret = new List<TableEntry>();

            if (this.EEContext != null)
            {
                using (EEContext.EEWebServiceRoleConn connector = new EEContext.EEWebServiceRoleConn(this.EEContext))
                {
                    using (var cmd = connector.Conn.CreateCommand())
                    {
                        cmd.CommandType = CommandType.Text;
                        cmd.CommandText = CommonRequest.SQLTableEntriesByName;
                        // The name is matched only against tables that are not hidden system
                        // tables, and only active entries are returned, so a hidden or unknown
                        // table name gives an empty list.
                        cmd.Parameters.Add(new SqlParameter("@CODETABLENAME", SqlDbType.VarChar) { Value = tableName });
                        // Same positional mapping as GetCodeTableEntriesEx; the SELECT in
                        // SQLTableEntriesByName must keep TableEntriesID, Description, EntryID in
                        // that order.
                        this.PopulateListFromSql(cmd, ret, 0, reader => new TableEntry()
                        {
                            ID = ConvertValue<int?>(reader.GetValue(0)),
                            Name = ConvertValue<string>(reader.GetValue(1)),
                            ShortName = ReturnNullForBlankString(ConvertValue<string>(reader.GetValue(2)))
                        });
                    }
                }
            }

            return ret;
        }

        /// <summary>
        /// Attempts to locate the code entries for the specified table.
        /// </summary>
        /// <param name="tableNumber">The table number.</param>
        /// <returns>An instance of IList(TableEntry).</returns>
        /// <exception cref="Eltelix.WebServices.ServiceComponents.Exceptions.RecordNotFoundException">Table not found.</exception>
        internal IList<TableEntry> GetStaticCodeTableEntriesEx(Eltelix.PIA.FE7.BBAFNAPI7.EStaticTableNumbers tableNumber)
        {
            var ret = new List<TableEntry>();

            if (this.EEContext != null)
            {
                try
                {
                    // The two enums share a name but come from different interop assemblies, so
                    // the cast carries over only the numeric value.
                    var tbNumAfnInterfaces = (Eltelix.PIA.FE7.AFNInterfaces.EStaticTableNumbers)tableNumber;
                    // The returned object is cast to Array and each element to int. An element
                    // that is not an int throws InvalidCastException, which the catch below
                    // rethrows unchanged.
                    var arrayData = (Array)this.CodeTablesServer.StaticGetItemDataArray(tbNumAfnInterfaces);
                    // Each ID costs one more StaticTableTranslation call to get its display name;
                    // ShortName is left unset for static tables.
                    ret.AddRange(arrayData.Cast<int>().Select(id => new TableEntry()
                    {
                        ID = id,
                        Name = this.CodeTablesServer.StaticTableTranslation(tbNumAfnInterfaces, id)
                    }));
                }
                catch (Exception e)
                {
                    // We want to convert "no static table found" to our own exception ("not found")
                    if (e.Message.Contains("StaticItemDataArray has no array defined for Static Table"))
                    {
                        // Only an exception whose message contains that text is turned into
                        // RecordNotFoundException, so the match depends on the exact wording of
                        // the message. The table number is formatted by its enum name, or by its
                        // number if it has no defined name.
                        throw new Eltelix.WebServices.ServiceComponents.Exceptions.RecordNotFoundException(
                            string.Format("Static table with ID {0} not found.", tableNumber));
                    }

                    // Re-throw for all other exceptions
                    throw;
                }
            }

            // Empty when EEContext is null.
            return ret;
        }

        /// <summary>
        /// Attempts to locate all of the code tables.
        /// </summary>
        /// <returns>An instance of IList(CodeTable).</returns>
        internal IList<CodeTable> GetCodeTables()
        {
            // Unlike the entry readers, the mapping below uses direct casts, so a NULL in
            // CODETABLESID or NAME makes the cast throw.
            var ret = new List<CodeTable>();

            if (this.EEContext != null)
            {
                using (EEContext.EEWebServiceRoleConn connector = new EEContext.EEWebServiceRoleConn(this.EEContext))
                {
                    using (var cmd = connector.Conn.CreateCommand())
                    {
                        cmd.CommandType = CommandType.Text;
                        // Returns only tables with ACTIVE = -1 and HIDDENSYSTEMTABLE = 0.
                        cmd.CommandText = CommonRequest.SQLCodeTables;
                        this.PopulateListFromSql(cmd, ret, 0, reader => new CodeTable()
                        {
                            ID = (int)reader.GetValue(0),
                            Name = (string)reader.GetValue(1)
                        });
                    }
                }
            }

            return ret;
        }

        /// <summary>
        /// Adds the code table entry.
        /// </summary>
        /// <param name="tableEntry">The table entry.</param>
        /// <returns>An instance of TableEntry.</returns>
        internal TableEntry AddCodeTableEntry(TableEntry tableEntry)
        {
            // Without a CodeTableID nothing is written, and the entry is returned unchanged.
            if (tableEntry.CodeTableID.HasValue)
            {
                // Create the session context
                var sessionContext = this.EEContext.SessionContext as Eltelix.PIA.FE7.BBAFNAPI7.IBBSessionContext;

                // Instantiate the Application Services object
                CTableEntry tableEntryObject = new CTableEntryClass();

                // Open the table entry
                if (sessionContext != null)
                {
                    // Init takes the session by reference and runs only when the session context
                    // can be cast to IBBSessionContext.
                    tableEntryObject.Init(ref sessionContext, true);
                }

                // Set the field properties
                tableEntryObject.set_Fields(ETableEntryFields.etefCodeTablesID, tableEntry.CodeTableID.Value);
                // The entry's Name is stored as the description.
                tableEntryObject.set_Fields(ETableEntryFields.etefDescription, tableEntry.Name);
                // The new entry goes after the current last one in the table; for example, if the
                // last sequence number is 7, the new entry gets 8.
                tableEntryObject.set_Fields(
                    ETableEntryFields.etefTableSequence,
                    this.CodeTablesServer.GetTableEntryLastSequenceNumber(
                        (Eltelix.PIA.FE7.AFNInterfaces.ECodeTableNumbers)tableEntry.CodeTableID.Value) + 1);

                ((IBBWarningRule)tableEntryObject).OverrideAllWarnings = true;

                // Save the Table Entry
                tableEntryObject.Save();
                // After Save, the generated TableEntriesID is read back as text and parsed. If
                // parsing fails, tableEntry.ID keeps whatever value it had before.
                int newId;

                // Update the returnid with the new Table Entry ID
                if (int.TryParse(tableEntryObject.get_Fields(ETableEntryFields.etefTableEntriesID).ToString(), out newId))
                {
                    tableEntry.ID = newId;
                }

                // CloseDown comes before the release, so the object is shut down while the
                // reference is still held.
                tableEntryObject.CloseDown();

                ComHelper.ReleaseComObject(tableEntryObject);
            }

            // The instance passed in is returned, with its ID updated on a successful save.
            return tableEntry;
        }

        /// <summary>
        /// Deletes the specified code table entry
        /// </summary>
        /// <param name="tableEntryID">ID for the table entry to delete</param>
        public void DeleteCodeTableEntry(int tableEntryID)
        {
            // Create the session context
            var sessionContext = this.EEContext.SessionContext as Eltelix.PIA.FE7.BBAFNAPI7.IBBSessionContext;

            // Instantiate the Application Services object
            CTableEntry tableEntryObject = new CTableEntryClass();

            // Open the table entry
            if (sessionContext != null)
            {
                // Init runs only when the cast to IBBSessionContext succeeds.
                tableEntryObject.Init(ref sessionContext, true);
            }

            // The entry must be loaded by its ID before Delete, which acts on the loaded record.
            tableEntryObject.Load(tableEntryID);
            tableEntryObject.Delete();
            tableEntryObject.CloseDown();

            // Releases the COM reference straight away rather than leaving it to garbage
            // collection.
            ComHelper.ReleaseComObject(tableEntryObject);
        }

        /// <summary>
        /// Gets the SSO settings, one for each auth system.
        /// </summary>
        /// <param name="signOnSystem">The auth system.</param>
        /// <returns>The SSO settings.</returns>
        internal IList<SSOSetting> GetSSOSettings(int signOnSystem)
        {
            // PostSSOSettings calls this with 0, 1 or 2; the value goes straight to the stored
            // procedure as its filter.
            var ret = new List<SSOSetting>();

            if (this.EEContext != null)
            {
                using (EEContext.EEWebServiceRoleConn connector = new EEContext.EEWebServiceRoleConn(this.EEContext))
                {
                    var returnValue = 0;
                    // The procedure's return code comes back through returnValue but is not
                    // checked.
                    var results = WrapperRoutines.ExecuteSP(connector.Conn, signOnSystem, ref returnValue);

                    // Each result row becomes one SSOSetting. MD5Param maps to HashParam,
                    // UserNameParam maps to UserParam, and SignInSystem is cast to int.
                    ret.AddRange(results.Select((ResultRow result) => new SSOSetting()
                                {
                                    EA7SSOSettingID = result.EA7NetSSOSettingsID,
                                    Delta = result.Delta,
                                    IncludeIp = result.IncludeIP,
                                    HashParam = result.MD5Param,
                                    SharedKey = result.SharedKey,
                                    SignOnSystem = (int)result.SignInSystem,
                                    TimeParam = result.TimeParam,
                                    UserParam = result.UserNameParam
                                }));
                }
            }

            return ret;
        }

        /// <summary>
        /// Sets the sso settings.
        /// </summary>
        /// <param name="ssoSettings">The sso settings.</param>
        /// <returns>List of ssoSettings</returns>
        internal IList<SSOSetting> PostSSOSettings(SSOSettingList ssoSettings)
        {
            // Sign-on systems 1 and 2 are collected as bits, so writing both gives 3.
            var mask = 0;
            if (this.EEContext != null)
            {
                using (EEContext.EEWebServiceRoleConn connector = new EEContext.EEWebServiceRoleConn(this.EEContext))
                {
                    // Any setting with a null SignOnSystem is skipped completely: it is neither
                    // written nor counted in the mask.
                    foreach (var setting in ssoSettings.Items)
                    {
                        if (setting.SignOnSystem != null)
                        {
                            // Missing fields are filled on the caller's own objects with defaults:
                            // "u", "t" and "m" for the parameter names, 300 for Delta and false
                            // for IncludeIp.
                            if (setting.UserParam == null)
                            {
                                setting.UserParam = "u";
                            }

                            if (setting.TimeParam == null)
                            {
                                setting.TimeParam = "t";
                            }

                            if (setting.HashParam == null)
                            {
                                setting.HashParam = "m";
                            }

                            if (setting.Delta == null)
                            {
                                setting.Delta = 300;
                            }

                            if (setting.IncludeIp == null)
                            {
                                setting.IncludeIp = false;
                            }

                            // Only systems 1 and 2 add to the mask; a setting for any other system
                            // is still written but does not change what is read back.
                            if (setting.SignOnSystem == 1 || setting.SignOnSystem == 2)
                            {
                                mask |= (int)setting.SignOnSystem;
                            }

                            var returnValue = 0;
                            // One stored procedure call per setting on the same connection. The
                            // casts of Delta and IncludeIp cannot fail here because the defaults
                            // above have already filled them.
                            Eltelix.WebServices.EE.SPWrap.WebServSetSSOSettings.WrapperRoutines.ExecuteNonQuery(
                                connector.Conn,
                                (int)setting.SignOnSystem, 
                                setting.SharedKey, 
                                setting.UserParam, 
                                setting.TimeParam, 
                                setting.HashParam, 
                                (int)setting.Delta, 
                                (bool)setting.IncludeIp, 
                                ref returnValue);
                        }
                    }
                }
            }

            // Writing both systems gives 3, which becomes 0. Writing only system 1 or only system
            // 2 keeps 1 or 2, and writing neither leaves 0.
            if (mask == 3)
            {
                mask = 0;
            }

            // The result is read again from the database instead of echoing the input, so it shows
            // the stored rows with their IDs.
            return this.GetSSOSettings(mask);
        }

        /// <summary>
        /// Deletes the sso setting.
        /// </summary>
        /// <param name="ea7SSOSettingID">The ea7 SSO setting ID.</param>
        internal void DeleteSSOSetting(int ea7SSOSettingID)
        {
            // When EEContext is null, nothing is deleted and no error is raised.
            if (this.EEContext != null)
            {
                using (EEContext.EEWebServiceRoleConn connector = new EEContext.EEWebServiceRoleConn(this.EEContext))
                {
                    var returnValue = 0;
                    // Deletes by the setting's ID through a stored procedure; the return code in
                    // returnValue is not checked.
                    Eltelix.WebServices.EE.SPWrap.WebServDelSSOSettings.WrapperRoutines.ExecuteNonQuery(connector.Conn, ea7SSOSettingID, ref returnValue);
                }
            }
        }
    }
}
