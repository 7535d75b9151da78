' Stand-in for the RE7 host's data object helper (RELibB.CDataObjectHelper): the data-security
' fields of an object (IBBDataSecurity) are kept encoded and given back as entered. The stand-in's
' encoding is Base64 of the UTF-8 text.
Imports System.Runtime.InteropServices

Namespace RELibB

    <ProgId("RELibB7.CDataObjectHelper")>
    Public Class CDataObjectHelper
        Implements IBBDataObjectHelper

        Public Sub Init(ByRef oSessionContext As IBBSessionContext, Optional ByVal bReadOnly As Boolean = False) Implements IBBDataObjectHelper.Init
        End Sub

        Public Sub CloseDown() Implements IBBDataObjectHelper.CloseDown
        End Sub

        Public Function FormatDataSecurityField(ByVal oDataObject As Object, ByVal lFieldConstant As Integer, ByVal vValue As Object, Optional ByVal bForDisplay As Boolean = True, Optional ByVal bMask As Boolean = True) As Object Implements IBBDataObjectHelper.FormatDataSecurityField
            Dim s As String = If(vValue Is Nothing OrElse IsDBNull(vValue), "", CStr(vValue))
            If s.Length = 0 Then Return ""
            Return Text.Encoding.UTF8.GetString(Convert.FromBase64String(s))
        End Function

        Public Function EncryptDataSecurityField(ByVal oDataObject As Object, ByVal lFieldConstant As Integer, ByVal vValue As Object) As Object Implements IBBDataObjectHelper.EncryptDataSecurityField
            Dim s As String = If(vValue Is Nothing OrElse IsDBNull(vValue), "", CStr(vValue))
            Return Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(s))
        End Function
    End Class

End Namespace
