' Stand-in for the RE7 host's gift batches (BBREAPI: CBatchHeader, CBatchField, CBatchTemp;
' REAPI.CBatchAPI): BATCHHEADER rows with their BATCHFIELDS, and the gifts entered into a batch
' before posting (BATCHTEMP), fields read by enum member name.

Namespace BBREAPI

    Public Class CBatchHeader
        Inherits Host.CDataObject

        Private Shared ReadOnly Map As New Host.FieldMap("EBATCHHEADERFields",
            "BATCHID=BATCHHEADER_fld_BATCHID;BATCHNUMBER=BATCHHEADER_fld_BATCHNUMBER;DESCRIPTION=BATCHHEADER_fld_DESCRIPTION;" &
            "DATEADDED=BATCHHEADER_fld_DATEADDED;DELETED=BatchHeader_fld_Deleted;RECURRING=BATCHHEADER_fld_RECURRING;" &
            "TIMESPOSTED=BATCHHEADER_fld_TIMESPOSTED;USEDFORRECURRING=BatchHeader_fld_USEDFORRECURRING;PublicFlag=BATCHHEADER_fld_PublicFlag;" &
            "PROJECTEDAMOUNT=BATCHHEADER_fld_PROJECTEDAMOUNT;ACTUALNUMRECS=BATCHHEADER_fld_ActualNumRecs;ACTUALAMOUNT=BATCHHEADER_fld_ActualAmount")

        Private _fields As CBatchFields

        Public Sub New()
            MyBase.New("BATCHHEADER", "BATCHID", AddressOf Map.ColumnOf)
        End Sub

        Public Overrides Sub Load(ByVal lID As Integer)
            MyBase.Load(lID)
            _fields = Nothing
        End Sub

        Public ReadOnly Property BatchFields As CBatchFields
            Get
                If _fields Is Nothing Then _fields = New CBatchFields(_sc, ID)
                Return _fields
            End Get
        End Property

        ''' <summary>A new batch gets the next batch number and today's date.</summary>
        Public Overrides Sub Save()
            If ID = 0 Then
                If Column("DATEADDED") Is Nothing Then SetColumn("DATEADDED", Now)
                If Column("BATCHNUMBER") Is Nothing Then SetColumn("BATCHNUMBER", CStr(CInt(If(Host.Scalar(_sc, "SELECT COUNT(*) FROM BATCHHEADER"), 0)) + 1))
            End If
            MyBase.Save()
            If _fields IsNot Nothing Then _fields.Save(ID)
        End Sub
    End Class

    Public Class CBatchField
        Inherits Host.CDataObject

        Private Shared ReadOnly Map As New Host.FieldMap("EBatchFieldFields",
            "ID=BatchField_fld_BatchFieldId;BATCHID=BatchField_fld_BatchHeaderId;METAOBJECTID=BatchField_fld_MetaObjectId;" &
            "FIELDNUMBER=BatchField_fld_FieldNumber;DEFAULTDATA=BatchField_fld_DefaultData;HIDDEN=BatchField_fld_Hidden;SEQUENCE=BatchField_fld_Sequence")

        Public Sub New()
            MyBase.New("BATCHFIELDS", "ID", AddressOf Map.ColumnOf)
        End Sub
    End Class

    Public Class CBatchFields
        Inherits Host.CChildCollection(Of CBatchField)

        Friend Sub New(ByVal sc As Object, ByVal batchId As Integer)
            MyBase.New(sc, "SELECT ID FROM BATCHFIELDS WHERE BATCHID = @p0 ORDER BY SEQUENCE, ID", batchId)
        End Sub

        Protected Overrides Function LoadItem(ByVal id As Integer) As CBatchField
            Dim f As New CBatchField()
            f.Init(_sc)
            f.Load(id)
            Return f
        End Function

        Protected Overrides Function NewItem() As CBatchField
            Dim f As New CBatchField()
            f.Init(_sc)
            Return f
        End Function

        Friend Overloads Sub Save(ByVal batchId As Integer)
            Dim seq As Integer = 0
            For Each f As CBatchField In Me
                seq += 1
                f.SetColumn("BATCHID", batchId)
                If f.Column("SEQUENCE") Is Nothing Then f.SetColumn("SEQUENCE", seq)
            Next
            MyBase.Save()
        End Sub
    End Class

    ''' <summary>Enters gifts into a batch (BATCHTEMP rows) and keeps the batch's count and total.</summary>
    Public Class CBatchTemp
        Private _sc As Object
        Private _header As CBatchHeader

        Public Sub Init(ByVal oSessionContext As Object, ByVal oBatchHeader As CBatchHeader)
            _sc = oSessionContext
            _header = oBatchHeader
        End Sub

        ''' <summary>Writes the gift's fields into a new row of the batch.</summary>
        Public Sub SaveGiftToDB(ByVal oGift As CGift)
            Dim t As IBBTransactor = Host.SessionOf(_sc).Transactor
            t.BeginTrans()
            Try
                Dim values As New Dictionary(Of String, Object) From {{"BATCHID", _header.ID}}
                For Each col As String In {"CONSTIT_ID", "AMOUNT", "DTE", "TYPE", "PAYMENTMETHOD", "APPEALID", "CAMPAIGNID", "FUNDID", "PACKAGEID", "REF"}
                    values(col) = oGift.Column(col)
                Next
                Host.InsertRow(_sc, "BATCHTEMP", values)
                Host.Exec(_sc, "UPDATE BATCHHEADER SET ACTUALNUMRECS = (SELECT COUNT(*) FROM BATCHTEMP WHERE BATCHID = @p0), ACTUALAMOUNT = (SELECT SUM(AMOUNT) FROM BATCHTEMP WHERE BATCHID = @p0) WHERE BATCHID = @p0", _header.ID)
                t.Commit()
            Catch
                t.Rollback()
                Throw
            End Try
        End Sub

        Public Sub CloseDown()
            _sc = Nothing
            _header = Nothing
        End Sub
    End Class

End Namespace

Namespace REAPI

    ''' <summary>A gift batch as the API opens it.</summary>
    Public Class CBatchAPI
        Inherits BBREAPI.CBatchHeader
    End Class

End Namespace
