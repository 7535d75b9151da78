' Numbers the applications 1 to 6 in declared order and serializes the type under the XML name
' Name.
Imports Eltelix.WebServices.WSE.RE.Setup.Win32Api
Imports System.ServiceProcess
Imports Microsoft.VisualBasic

Namespace WebServices.WSE.RE
    <System.Xml.Serialization.XmlType(TypeName:="Name")> _
    Public Enum Application
        REMobile = 1
        RELO
        REEvents
        EECustom
        EEMobile
        RERP
    End Enum
End Namespace
