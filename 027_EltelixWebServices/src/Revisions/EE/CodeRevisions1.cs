/*
 * Holds database revision steps that set up an application role and a login, grant that login
 * database access, and add a boolean attribute type. Each step is tagged with its file and step
 * number. Steps 1 and 2 share one password from application settings. Step 3 grants access to the
 * login that step 2 creates, so it relies on that login already existing. Step 640 works through
 * COM attribute objects instead of SQL.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Runtime.InteropServices;
using Eltelix.PIA.FE7.AFNInterfaces;
using Eltelix.PIA.FE7.AFNLibB;

namespace Eltelix.WebServices.Revisions.EE
{
    internal static class CodeRevisions1
    {
        /// <summary>
        /// Creates the application role only when absent, so a rerun leaves an existing role and
        /// its password unchanged. It then revokes database access from the EEWebServiceUser user
        /// if present.
        /// </summary>
        [CodeRevision("DBREV1.xml", 1)]
        internal static void CreateRole(CodeRevisionParams parameters)
        {
            SqlCommand cmd       = parameters.SqlCmd;
            cmd.CommandType      = CommandType.Text;
            cmd.CommandText      =
                @"    
	            if not exists(select name from dbo.sysusers where name = 'EEWebServiceRole') exec sp_addapprole 'EEWebServiceRole', @VAL1   
    
                if exists (select * from dbo.sysusers where name = 'EEWebServiceUser') EXEC sp_revokedbaccess 'EEWebServiceUser'";

            cmd.Parameters.Add("@VAL1", SqlDbType.NVarChar);
            cmd.Parameters["@VAL1"].Value    = MyKey();
            cmd.ExecuteNonQuery();
        }

        [CodeRevision("DBREV1.xml", 2)]
        internal static void CreateUser(CodeRevisionParams parameters)
        {
            // When IsBBHosted is set, no login is created and no password is changed.
            if(parameters.IsBBHosted)
            {
                return;
            }

            SqlCommand cmd       = parameters.SqlCmd;
            cmd.CommandType      = CommandType.Text;
            // An existing login has its password reset to the configured value. Otherwise a new
            // login is added with that password.
            cmd.CommandText      =
                @"    
                if exists (select * from master.dbo.syslogins where name = 'EEWebServiceUser') 
		            EXEC sp_password NULL, @VAL1, 'EEWebServiceUser' 
	            ELSE 
		            exec sp_addlogin @loginame='EEWebServiceUser', @passwd=@VAL1";

            cmd.Parameters.Add("@VAL1", SqlDbType.NVarChar);
            cmd.Parameters["@VAL1"].Value    = MyKey();
            cmd.ExecuteNonQuery();
        }


        [CodeRevision("DBREV1.xml", 3)]
        internal static void GrantUserAccess(CodeRevisionParams parameters)
        {
            SqlCommand cmd       = parameters.SqlCmd;
            cmd.CommandType      = CommandType.Text;
            // Unlike steps 1 and 2, this SQL has no existence check around the grant.
            cmd.CommandText      =
                @"    
                --Grant access to Db
                exec sp_grantdbaccess @loginame='EEWebServiceUser'";

            cmd.ExecuteNonQuery();
        }


        /// <summary>
        /// Adds a boolean attribute type named "Include in onCampus?" only when
        /// AttributeTypeIsUnique returns true for that name.
        /// </summary>
        [CodeRevision("DBREV1.xml", 640)]
        internal static void CreateOnCampusCoursesAttributes(CodeRevisionParams parameters)
        {
            CAttributeTypeServer attObj          = null;
            CAttributeTypes      attributeTypes  = null;
            
            try
            {
                attributeTypes = new CAttributeTypes();
                attributeTypes.Init(parameters.SessionContext, bbGlobalAttributeTypes.bbcatAll);

                // The server object performs the uniqueness check, while the collection object
                // adds and saves the new type.
                attObj = new CAttributeTypeServer();
                attObj.Init(parameters.SessionContext, bbGlobalAttributeTypes.bbcatAll);

                if (attObj.AttributeTypeIsUnique("Include in onCampus?"))
                {
                    CAttributeType attributeType = attributeTypes.Add();
                    attributeType.set_Fields(EAttributeTypeFields.bbatfName, "Include in onCampus?");
                    attributeType.set_Fields(EAttributeTypeFields.bbatfDataType, EST_AttribDataType.bbdabool);
                    attributeTypes.Save();
                }
            }
            catch(Exception e)
            {
                // Any failure is rethrown as an ApplicationException whose message names revision
                // 640 and includes the caught message.
                throw new ApplicationException(String.Format("Error running database code revision number {0}.  {1}", 640, e.Message), e.InnerException);
            }
            finally
            {
                // Runs on success or failure. Each object is closed down, then released if it is a
                // COM wrapper, so the COM reference is dropped now rather than at finalization.
                if(attributeTypes != null)
                {
                    attributeTypes.CloseDown();
                    if (Marshal.IsComObject(attributeTypes)) Marshal.ReleaseComObject(attributeTypes);
                    attributeTypes = null;
                }

                if(attObj != null)
                {
                    attObj.CloseDown();
                    if (Marshal.IsComObject(attObj)) Marshal.ReleaseComObject(attObj);
                    attObj = null;
                }
            }
        }

        private static string MyKey()
        {
            // Returns a fixed string when the EEWebServiceRolePassword key is missing from
            // application settings.
            return System.Configuration.ConfigurationManager.AppSettings["EEWebServiceRolePassword"] ?? "<app-role-password>";
        }
    }
}
