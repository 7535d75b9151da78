' Stand-in for the RE7 host's report objects (RepBo18): a report instance keeps its parameters
' (format, query and report-specific ones) as parameter value objects keyed by offset, property and
' selection, as the callers read and write them; Process runs the report's action. There is no
' printer here: Process puts the run (report, option, its report-specific values) on the Printed
' list and reports it as processed.
Imports System.Runtime.InteropServices

Namespace RepBo18

    ''' <summary>One parameter's values, by parameter value field.</summary>
    Public Class CParameterValue
        Implements IBBDataObject

        Private ReadOnly _values As New Dictionary(Of Integer, Object)

        Public Property Fields(ByVal lFieldConstant As Integer) As Object Implements IBBDataObject.Fields
            Get
                Dim v As Object = Nothing
                _values.TryGetValue(lFieldConstant, v)
                Return v
            End Get
            Set(ByVal value As Object)
                _values(lFieldConstant) = value
            End Set
        End Property

        ''' <summary>The value whatever field it was written under (callers write and read it under
        ''' different field names); Nothing when none was written.</summary>
        Public ReadOnly Property AnyValue As Object
            Get
                Return If(_values.Count = 0, Nothing, _values.Values.Last())
            End Get
        End Property

        Public ReadOnly Property Count As Integer Implements IBBDataObject.Count
            Get
                Return _values.Count
            End Get
        End Property
        Public ReadOnly Property Dirty As Boolean Implements IBBDataObject.Dirty
        Public ReadOnly Property Initialized As Boolean Implements IBBDataObject.Initialized
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property MetaField As IBBMetaField Implements IBBDataObject.MetaField
        Public Property Tag As String Implements IBBDataObject.Tag
        Public Sub Validate() Implements IBBDataObject.Validate
        End Sub
        Public Sub CloseDown() Implements IBBDataObject.CloseDown
        End Sub
        ''' <summary>The longest value a field takes (no limit here).</summary>
        Public ReadOnly Property MaxFieldLength(ByVal lFieldConstant As Integer) As Integer
            Get
                Return 0
            End Get
        End Property
        ''' <summary>The code table the parameter's values come from (0: none).</summary>
        Public Property TableNumber As Integer

        Public Function FieldTableNumber(ByVal field As Object) As Integer
            Return TableNumber
        End Function
    End Class

    Public MustInherit Class CReportInstance
        Implements IBBReportInstance, IBBReportMetaData, IBBStaticDataServer

        Protected _sc As IBBSessionContext
        Private ReadOnly _params As New Dictionary(Of String, CParameterValue)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _specific As New Dictionary(Of Integer, Object)
        Private _processSelected As Object = 0

        ''' <summary>The process options of each Process call, in order.</summary>
        Public ReadOnly Property ProcessCalls As New List(Of Object)

        Public Sub Init(ByRef oSessionContext As IBBSessionContext, ParamArray ByVal vArgs() As Object) Implements IBBReportInstance.Init
            _sc = oSessionContext
        End Sub

        ''' <summary>The reports run in this process, oldest first.</summary>
        Public Shared ReadOnly Printed As New List(Of String)

        Public Overridable Function Process(ParamArray ByVal vArgs() As Object) As Object Implements IBBReportInstance.Process
            ProcessCalls.Add(If(vArgs.Length > 0, vArgs(0), Nothing))
            Dim values As New List(Of String)
            For Each kv In _specific.OrderBy(Function(x) x.Key)
                values.Add(kv.Key & "=" & CStr(kv.Value))
            Next
            SyncLock Printed
                Printed.Add(Me.GetType().Name & " " & CStr(If(vArgs.Length > 0, vArgs(0), "")) & " " & String.Join(",", values))
            End SyncLock
            _processSelected = EReR_ProcessSelectedValues.eReR_Processed
            Return True
        End Function

        Public ReadOnly Property ProcessSelected As Object Implements IBBReportInstance.ProcessSelected
            Get
                Return _processSelected
            End Get
        End Property

        Public Overridable Sub CloseDown() Implements IBBReportInstance.CloseDown
            _sc = Nothing
        End Sub

        ''' <summary>The parameter value object of (offset, property, selection); made on first use.</summary>
        Public Function PropertyDataObject(ByVal lOffset As EReR_ParameterTypeOffSets, ByVal lProperty As Integer, Optional ByVal lInstance As Integer = 1, Optional ByVal vSelection As Object = Nothing, Optional ByVal vExtra As Object = Nothing) As IBBDataObject Implements IBBReportInstance.PropertyDataObject, IBBReportMetaData.PropertyDataObject
            Dim key As String = lOffset & "/" & lProperty & "/" & If(vSelection, "").ToString()
            Dim p As CParameterValue = Nothing
            If Not _params.TryGetValue(key, p) Then
                p = New CParameterValue()
                _params(key) = p
            End If
            Return p
        End Function

        Public Function PropertyMetaData(ByVal lOffset As EReR_ParameterTypeOffSets, ByVal lProperty As Integer, Optional ByVal vSelection As Object = Nothing) As Object Implements IBBReportMetaData.PropertyMetaData
            Dim p As CParameterValue = DirectCast(PropertyDataObject(lOffset, lProperty, 1, vSelection), CParameterValue)
            p.TableNumber = ParameterTable(lProperty)
            Return p
        End Function

        ''' <summary>The code table a report-specific parameter takes its values from (0: none).</summary>
        Protected Overridable Function ParameterTable(ByVal lProperty As Integer) As Integer
            Return 0
        End Function

        ''' <summary>The entries (id, description) of a code table, one row each.</summary>
        Public Function StaticGetTableDataArray(ByVal StaticTableNum As Integer) As Object Implements IBBStaticDataServer.StaticGetTableDataArray
            Dim t As DataTable = Host.Query(_sc, "SELECT TABLEENTRIESID, LONGDESCRIPTION FROM TABLEENTRIES WHERE CODETABLESID = @p0 AND ACTIVE <> 0 ORDER BY SEQUENCE, TABLEENTRIESID", StaticTableNum)
            Dim a(t.Rows.Count - 1, 1) As Object
            For i As Integer = 0 To t.Rows.Count - 1
                a(i, 0) = t.Rows(i)(0)
                a(i, 1) = If(t.Rows(i)(1) Is DBNull.Value, "", t.Rows(i)(1))
            Next
            Return a
        End Function

        Public Sub RemovePropertyValues(ByVal lOffset As EReR_ParameterTypeOffSets, ByVal lProperty As Integer, Optional ByVal vSelection As Object = Nothing) Implements IBBReportMetaData.RemovePropertyValues
            _params.Remove(lOffset & "/" & lProperty & "/" & If(vSelection, "").ToString())
        End Sub

        Public ReadOnly Property SearchTypes As Object Implements IBBReportMetaData.SearchTypes
            Get
                Return New Object() {}
            End Get
        End Property

        ''' <summary>A report-specific parameter's value: the one set by index, else the one written
        ''' through PropertyDataObject.</summary>
        Public Property ParametersReportSpecific(ByVal lIndex As Integer) As Object Implements IBBReportInstance.ParametersReportSpecific
            Get
                Dim v As Object = Nothing
                If _specific.TryGetValue(lIndex, v) Then Return v
                Return SpecificValue(lIndex)
            End Get
            Set(ByVal value As Object)
                _specific(lIndex) = value
            End Set
        End Property

        ''' <summary>The value of report-specific parameter n as written by the caller.</summary>
        Public Function SpecificValue(ByVal n As Integer) As Object
            For Each kv In _params
                Dim parts() As String = kv.Key.Split("/"c)
                If CInt(parts(1)) = n AndAlso (CInt(parts(0)) = EReR_ParameterTypeOffSets.EReR_Specific_1 OrElse CInt(parts(0)) = EReR_ParameterTypeOffSets.eReR_Specific OrElse CInt(parts(0)) = EReR_ParameterTypeOffSets.ereProcessingParametersType) Then
                    If kv.Value.AnyValue IsNot Nothing Then Return kv.Value.AnyValue
                End If
            Next
            Return Nothing
        End Function

        Public Overridable ReadOnly Property RecordsAdded As Integer Implements IBBReportInstance.RecordsAdded
    End Class

    Public Enum ELST_Direction
        ET_Export = 0
        ET_Import = 1
    End Enum

    Public Delegate Sub AddFootnotesEventHandler(ByRef oReport As Object)

    ''' <summary>The data services export/import report: in export mode its run writes the chosen
    ''' constituents into its report database (a Jet .mdb, DatabaseFile/DatabaseTable), which can't
    ''' be had here; the path is named and the run reported as processed.</summary>
    <ProgId("RepBo18_7.CDESIntegration")>
    Public Class CDESIntegration
        Inherits CReportInstance
        Implements IBBProgressClient

        ''' <summary>Counts of the update run, shown in the control report.</summary>
        Public Property RecordsProcessed As Integer
        Public Property RecordsUpdated As Integer
        Public Property Exceptions As Integer
        ''' <summary>Footnotes added to the control report, in order.</summary>
        Public ReadOnly Property Footnotes As New List(Of String)

        Private _recordsAdded As Integer
        Public Overrides ReadOnly Property RecordsAdded As Integer
            Get
                Return _recordsAdded
            End Get
        End Property

        Public Sub AddFootnote(ByVal oReport As Object, ByVal index As Integer, ByVal description As String)
            Footnotes.Add(description)
        End Sub

        ''' <summary>Export pass 1 counts the constituents the export takes: the records of the
        ''' key indicators in the service's mask (8 individuals, 4 organizations), active ones only
        ''' unless inactive ones are included.</summary>
        Public Function CalculateNumberofItems() As Integer Implements IBBProgressClient.CalculateNumberofItems
            Dim mask As Integer = CInt(Val(SpecificValue(EReR_DESIntegration_SpecificParams.eKeyIndicatorMask)))
            Dim kinds As New List(Of String)
            If (mask And 8) = 8 OrElse mask = 0 Then kinds.Add("'I'")
            If (mask And 4) = 4 OrElse mask = 0 Then kinds.Add("'O'")
            Dim sql As String = "SELECT COUNT(*) FROM RECORDS WHERE IS_CONSTITUENT <> 0 AND KEY_INDICATOR IN (" & String.Join(",", kinds) & ")"
            If Val(SpecificValue(EReR_DESIntegration_SpecificParams.FctDESIntegration_IncludeInactiveConstituents)) = 0 Then sql &= " AND INACTIVE = 0"
            If Val(SpecificValue(EReR_DESIntegration_SpecificParams.eShowDeceased)) = 0 Then sql &= " AND DECEASED = 0"
            _recordsAdded = CInt(Host.Scalar(_sc, sql))
            Return _recordsAdded
        End Function

        Public Sub CancelQuery(ByRef bResumeProcess As Boolean) Implements IBBProgressClient.CancelQuery
            bResumeProcess = False
        End Sub

        Public Sub StartProcess(ByVal oProgressForm As IBBProcessCallback) Implements IBBProgressClient.StartProcess
            oProgressForm.ItemProcessed(_recordsAdded)
        End Sub

        Public Event AddFootnotes As AddFootnotesEventHandler
        Public Property Direction As ELST_Direction

        Private ReadOnly _file As String = IO.Path.Combine(IO.Path.GetTempPath(), "DESInt_" & Guid.NewGuid().ToString("N").Substring(0, 8) & ".mdb")

        Public ReadOnly Property DatabaseFile As String
            Get
                Return _file
            End Get
        End Property

        Public ReadOnly Property DatabaseTable As String
            Get
                Return If(Direction = ELST_Direction.ET_Export, "DESExport", "DESImport")
            End Get
        End Property

        Public Sub CreateDatabase()
        End Sub

        ''' <summary>The phone and e-mail type parameters take the host's phone types.</summary>
        Protected Overrides Function ParameterTable(ByVal lProperty As Integer) As Integer
            If lProperty = EReR_DESIntegration_SpecificParams.FctDESIntegration_PhoneType OrElse lProperty = EReR_DESIntegration_SpecificParams.FctDESIntegration_EmailType Then Return RELibB.CCodeTablesServer.PhoneTypesTable
            Return 0
        End Function

        Public Overrides Function Process(ParamArray ByVal vArgs() As Object) As Object
            Dim report As Object = Me
            RaiseEvent AddFootnotes(report)
            Return MyBase.Process(vArgs)
        End Function
    End Class

    ''' <summary>The address update process over a response file.</summary>
    <ProgId("RepBo18_7.CMEUpdateAddresses")>
    Public Class CMEUpdateAddresses
        Inherits CReportInstance
    End Class

    ''' <summary>The address update report over a response file.</summary>
    <ProgId("RepBo18_7.CMEUpdateAddressReport")>
    Public Class CMEUpdateAddressReport
        Inherits CReportInstance
    End Class

    ''' <summary>The credit card updater report (numbers registered and deregistered).</summary>
    <ProgId("RepBo18_7.CCreditCardUpdaterReport")>
    Public Class CCreditCardUpdaterReport
        Inherits CReportInstance
    End Class

End Namespace
