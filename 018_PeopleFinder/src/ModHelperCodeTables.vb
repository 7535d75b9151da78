' The rest of module ModHelper: the SQL that LoadComboInTable reads a code table's entries with.
Partial Friend Module ModHelper

    ''' <summary>
    ''' Opens rsSC over the entries of code table lTableNumber on moSuperDB: column 0 the entry's ID,
    ''' column 1 its description (short or long), active entries only when bActiveOnly, in the
    ''' table's own order (or by description when bSortByDescription).
    ''' </summary>
    Private Sub BuildSQLToLoadControl(ByRef rsSC As Eltelix.PIA.RE7.SuperData7_2.CDataSet, ByVal lTableNumber As Eltelix.PIA.RE7.BBInterfaces.ECodeTableNumbers, ByVal bUseShort As Boolean, ByVal bActiveOnly As Boolean, ByVal bAddBlank As Boolean, ByVal bSortBySequence As Boolean, ByVal bSortByDescription As Boolean)
        Dim sSQL As String
        sSQL = "SELECT TABLEENTRIESID, " & IIf(bUseShort, "SHORTDESCRIPTION", "LONGDESCRIPTION") & " FROM " & moSuperDB.Schema & "TABLEENTRIES WHERE CODETABLESID = @p0"
        If bActiveOnly Then sSQL &= " AND ACTIVE <> 0"
        If bSortByDescription Then
            sSQL &= " ORDER BY LONGDESCRIPTION"
        ElseIf bSortBySequence Then
            sSQL &= " ORDER BY SEQUENCE, LONGDESCRIPTION"
        End If
        rsSC = moSuperDB.DataSets.Add(sSQL, Eltelix.PIA.RE7.SuperData7_2.sudRecordsetFlags.sudOpenForwardOnly, "", 0, New Object() {CInt(lTableNumber)})
    End Sub

End Module
