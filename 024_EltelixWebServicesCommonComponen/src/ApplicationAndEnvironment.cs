/*
 * Application and Environment are the shared enums that pick a product and a deployment stage.
 * Each alias shares its number with a primary member, so comparisons and switches treat the two as
 * the same value.
 */
using System;
using System.Security;
using System.Security.Principal;

namespace Eltelix.WebServices.CommonComponents
{
    [System.Xml.Serialization.XmlType(TypeName = "App")]
    public enum Application
    {
        REMobile = 1,
        RELO = 2,
        REEvents = 3,
        EECustom = 4,
        EEMobile = 5,
        RERP = 6,
        Custom = EECustom,
        EducationEdge = EECustom
    }

    public enum Environment
    {
        Unknown = 0,
        Dev,
        Test,
        Prod,
        Local = Unknown,
        QA = Dev,
        TestEnvironment = Test,
        Production = Prod
    }
}
