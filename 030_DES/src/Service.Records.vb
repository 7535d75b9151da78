Imports Eltelix.PIA.RE7.BBInterfaces

Partial Friend Class Service

    ''' <summary>
    ''' Key indicator bits of the records a service takes (8 individuals, 4 organizations).
    ''' </summary>
    <Flags()>
    Friend Enum KeyIndicators As Integer
        None = 0
        ConsolidatedFlag = 4
        AddressChanged = 8
        Deceased = 8
    End Enum

    ''' <summary>
    ''' The constituent record of a result row's key and, through addressId, the address the row
    ''' is about. The key is the record's system id, followed by the address id after a
    ''' separator when the row names an address; without one addressId is left empty.
    ''' </summary>
    Protected Function GetReDataObjects(ByVal key As String, ByRef addressId As String) As Eltelix.PIA.RE7.ConstitData.CRecord
        Dim parts() As String = System.Text.RegularExpressions.Regex.Split(key.Trim(), "[^0-9]+").Where(Function(p) p.Length > 0).ToArray()
        If parts.Length = 0 Then Throw New Common.ImportRowException("The row has no record key", key, 0)
        Dim rec As Eltelix.PIA.RE7.ConstitData.CRecord = CType(Common.CreateInSameApartment(_sc, "ConstitData7.CRecord"), Eltelix.PIA.RE7.ConstitData.CRecord)
        rec.Init(_sc)
        rec.Load(CInt(parts(0)))
        If parts.Length > 1 Then addressId = parts(1)
        Return rec
    End Function

End Class
