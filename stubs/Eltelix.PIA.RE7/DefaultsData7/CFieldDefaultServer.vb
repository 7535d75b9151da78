' Stand-in for the RE7 host's field default sets (DefaultsData7.CFieldDefaultServer): the default
' values of a set (FIELDDEFAULTS: FIELDDEFAULTSETSID, METAOBJECTID, FIELDNUMBER, DEFAULTVALUE; sets in FieldDefaultSets)
' written into a data object's fields.

Namespace DefaultsData7

    Public Interface IBBFieldDefaultServer
        Sub Init(ByVal oSessionContext As Object)
        Sub LoadDataObjectWithDefaults(ByVal oDataObject As IBBDataObject, ByVal lDefaultSetID As Integer, Optional ByVal bOnlyEmptyFields As Boolean = False)
        Sub CloseDown()
    End Interface

    Public Class CFieldDefaultServer
        Implements IBBFieldDefaultServer

        Private _sc As Object

        Public Sub Init(ByVal oSessionContext As Object) Implements IBBFieldDefaultServer.Init
            _sc = oSessionContext
        End Sub

        ''' <summary>Writes each default of the set into the object's field (only into empty fields
        ''' when asked).</summary>
        Public Sub LoadDataObjectWithDefaults(ByVal oDataObject As IBBDataObject, ByVal lDefaultSetID As Integer, Optional ByVal bOnlyEmptyFields As Boolean = False) Implements IBBFieldDefaultServer.LoadDataObjectWithDefaults
            For Each r As DataRow In Host.Query(_sc, "SELECT FIELDNUMBER, DEFAULTVALUE FROM FIELDDEFAULTS WHERE FIELDDEFAULTSETSID = @p0 ORDER BY ID", lDefaultSetID).Rows
                Dim field As Integer = CInt(r(0))
                If bOnlyEmptyFields AndAlso Len(CStr(If(oDataObject.Fields(field), ""))) > 0 Then Continue For
                oDataObject.Fields(field) = If(r(1) Is DBNull.Value, Nothing, r(1))
            Next
        End Sub

        Public Sub CloseDown() Implements IBBFieldDefaultServer.CloseDown
            _sc = Nothing
        End Sub
    End Class

    Public Class CFieldDefaultServerClass
        Inherits CFieldDefaultServer
    End Class

End Namespace
