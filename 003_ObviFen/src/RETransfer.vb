''' <summary>
''' IRETransfer supplies a source table, a result-table name, a code type, a valuation message and
''' per-row amounts and notes. IMultiRecordTransfer takes a dataset, a session and a record.
''' </summary>
Interface IRETransfer
  Function amount(ByVal oRow As DataRow) As Decimal
  Function resultTable() As String
  Function srcDataTable() As DataTable
  Function infoType() As Utils.RECodeTypes
  Function Notes(ByVal oRow As DataRow) As String
  Function ValuationMessage() As String
End Interface

Interface IMultiRecordTransfer
  Sub init(ByVal oDs As DataSet, ByVal oSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, ByVal oRec As Eltelix.PIA.RE7.ConstitData.CRecord)
End Interface
