' Stand-in for the RE7 host's prospect data of a constituent record (ProspectData: the record's
' Prospect with its FinancialInformation and OtherGifts collections, rows of FINANCIALINFORMATION
' and OTHERGIFTS), the record's media (MEDIA rows), the media object handler (RELibUI7) and the
' financial information form (ProspectUI7). Rows are saved with the record.

Namespace ProspectData

    Public Enum EFINANCIAL_INFOFields
        EFI_ID = 1
        eFINANCIAL_INFOFields_FINANCIAL_INFORMATIONID = 1
        EFI_AmountLimit = 2
        EFI_Last_Updated_Date = 3
        EFI_FullHash = 4
        eFINANCIAL_INFOFields_SOURCE_CODE = 4
        EFI_Hash = 5
        EFI_Info_Type = 6
        EFI_Notes = 7
        EFI_Source = 8
    End Enum

    Public Enum EOTHER_GIFTFields
        eOTHER_GIFTFields_OTHER_GIFTID = 1
        Organization = 2
        OTHER_GIFT_fld_SOURCE = 2
        Year = 3
        OTHER_GIFT_fld_DATE = 3
        OTHER_GIFT_fld_AMOUNT = 4
        Notes1 = 5
        OTHER_GIFT_fld_NOTE = 5
        FULL_HASH = 6
        OTHER_GIFT_fld_GIFT_NUMBER = 6
        eOTHER_GIFTFields_AUX_INFO = 6
        PARTIAL_HASH = 7
        OTHER_GIFT_fld_LETTER_DATE = 7
    End Enum

    ''' <summary>A financial information record of a prospect.</summary>
    Public Class CFinancialInfo
        Inherits Host.CDataObject

        Private Shared ReadOnly Map As New Host.FieldMap("EFINANCIAL_INFOFields",
            "ID=EFI_ID;AMOUNT=EFI_AmountLimit;LAST_UPDATED=EFI_Last_Updated_Date;SOURCE_CODE=EFI_FullHash;" &
            "PARTIAL_HASH=EFI_Hash;INFO_TYPE=EFI_Info_Type;NOTES=EFI_Notes;SOURCE=EFI_Source")

        Public Sub New()
            MyBase.New("FINANCIALINFORMATION", "ID", AddressOf Map.ColumnOf)
        End Sub
    End Class

    ''' <summary>A gift the prospect gave to another organization.</summary>
    Public Class COtherGift
        Inherits Host.CDataObject

        Private Shared ReadOnly Map As New Host.FieldMap("EOTHER_GIFTFields",
            "ID=eOTHER_GIFTFields_OTHER_GIFTID;ORGANIZATION=Organization;GIFT_DATE=Year;AMOUNT=OTHER_GIFT_fld_AMOUNT;" &
            "NOTES=Notes1;AUX_INFO=FULL_HASH;PARTIAL_HASH=PARTIAL_HASH")

        Public Sub New()
            MyBase.New("OTHERGIFTS", "ID", AddressOf Map.ColumnOf)
        End Sub
    End Class

    ''' <summary>Rows of a record in one of the prospect tables, by record.</summary>
    Public Class CProspectRows(Of T As {Host.CDataObject, New})
        Inherits Host.CChildCollection(Of T)

        Friend Sub New(ByVal sc As Object, ByVal table As String, ByVal recordId As Integer)
            MyBase.New(sc, "SELECT ID FROM " & table & " WHERE RECORDS_ID = @p0 ORDER BY ID", recordId)
        End Sub

        Protected Overrides Function LoadItem(ByVal id As Integer) As T
            Dim x As T = NewItem()
            x.Load(id)
            Return x
        End Function

        Protected Overrides Function NewItem() As T
            Dim x As New T()
            x.Init(_sc)
            Return x
        End Function

        Friend Overloads Sub Save(ByVal recordId As Integer)
            For Each x As T In Me
                x.SetColumn("RECORDS_ID", recordId)
            Next
            MyBase.Save()
        End Sub
    End Class

    ''' <summary>The prospect side of a constituent record.</summary>
    Public Class CProspect
        Private ReadOnly _sc As Object
        Private ReadOnly _recordId As Integer
        Private _financial As CProspectRows(Of CFinancialInfo)
        Private _otherGifts As CProspectRows(Of COtherGift)

        Friend Sub New(ByVal sc As Object, ByVal recordId As Integer)
            _sc = sc
            _recordId = recordId
        End Sub

        Public ReadOnly Property FinancialInformation As CProspectRows(Of CFinancialInfo)
            Get
                If _financial Is Nothing Then _financial = New CProspectRows(Of CFinancialInfo)(_sc, "FINANCIALINFORMATION", _recordId)
                Return _financial
            End Get
        End Property

        Public ReadOnly Property OtherGifts As CProspectRows(Of COtherGift)
            Get
                If _otherGifts Is Nothing Then _otherGifts = New CProspectRows(Of COtherGift)(_sc, "OTHERGIFTS", _recordId)
                Return _otherGifts
            End Get
        End Property

        Friend Sub Save(ByVal recordId As Integer)
            If _financial IsNot Nothing Then _financial.Save(recordId)
            If _otherGifts IsNot Nothing Then _otherGifts.Save(recordId)
        End Sub
    End Class

    Public Enum EMEDIAFields
        MEDIA_fld_DESCRIPTION = 3
        MEDIA_fld_MEDIA_TYPE = 5
        MEDIA_fld_MEDIA_DATE = 6
        MEDIA_fld_TITLE = 8
        MEDIA_fld_OBJECT = 11
    End Enum

    ''' <summary>A media item (document) of a record; its object is the stored file.</summary>
    Public Class CMedia
        Inherits Host.CDataObject
        Implements IBBMedia

        Private Shared ReadOnly Map As New Host.FieldMap("EMEDIAFields",
            "DESCRIPTION=MEDIA_fld_DESCRIPTION;MEDIA_TYPE=MEDIA_fld_MEDIA_TYPE;MEDIA_DATE=MEDIA_fld_MEDIA_DATE;TITLE=MEDIA_fld_TITLE;OBJECT=MEDIA_fld_OBJECT")

        Public Sub New()
            MyBase.New("MEDIA", "ID", AddressOf Map.ColumnOf)
        End Sub

        Private Property IBBMedia_Fields(ByVal lFieldConstant As Integer) As Object Implements IBBMedia.Fields
            Get
                Return Fields(lFieldConstant)
            End Get
            Set(ByVal value As Object)
                Fields(lFieldConstant) = value
            End Set
        End Property
    End Class

End Namespace

Namespace ConstitData

    Partial Public Class _CRecord
        Private _prospect As ProspectData.CProspect
        Private _media As ProspectData.CProspectRows(Of ProspectData.CMedia)

        Public ReadOnly Property Prospect As ProspectData.CProspect
            Get
                If _prospect Is Nothing Then _prospect = New ProspectData.CProspect(_sc, ID)
                Return _prospect
            End Get
        End Property

        Public ReadOnly Property Media As ProspectData.CProspectRows(Of ProspectData.CMedia)
            Get
                If _media Is Nothing Then _media = New ProspectData.CProspectRows(Of ProspectData.CMedia)(_sc, "MEDIA", ID)
                Return _media
            End Get
        End Property
    End Class

End Namespace

Namespace RELibUI

    ''' <summary>Stores a file as a media object: the object string is the file's bytes in base 64
    ''' and its page count is the number of PDF pages in it.</summary>
    Public Class CMediaObjectHandler
        Implements IBBMediaObjectHandler

        Public Sub Init(ByRef oSessionContext As IBBSessionContext) Implements IBBMediaObjectHandler.Init
        End Sub

        Public Sub CloseDown() Implements IBBMediaObjectHandler.CloseDown
        End Sub

        Public Function SaveToOleFile(ByVal sSourceFile As String, ByRef sFileName As String, ByRef sReturn As String, ByRef lPageCount As Integer, ByRef lTotalPages As Integer) As Boolean Implements IBBMediaObjectHandler.SaveToOleFile
            If Not IO.File.Exists(sSourceFile) Then Return False
            Dim bytes() As Byte = IO.File.ReadAllBytes(sSourceFile)
            sReturn = Convert.ToBase64String(bytes)
            lTotalPages = Text.RegularExpressions.Regex.Matches(Text.Encoding.ASCII.GetString(bytes), "/Type\s*/Page[^s]").Count
            lPageCount = lTotalPages
            Return True
        End Function

        Public Function GetOleObjectString(ByVal sFileName As String, ByVal sReturn As String, ByVal lPageCount As Integer, ByVal lTotalPages As Integer) As String Implements IBBMediaObjectHandler.GetOleObjectString
            Return sReturn
        End Function
    End Class

End Namespace

Namespace ProspectUI

    ''' <summary>The financial information form: shows one record's fields, read-only.</summary>
    Public Class CFinancialInfoForm
        Public Property FinancialInfo As Object

        Public Sub Init(ByVal oSessionContext As Object)
        End Sub

        Public Sub ShowForm(Optional ByVal bModal As Boolean = True)
            Using f As New System.Windows.Forms.Form With {.Text = "Financial Information", .Width = 420, .Height = 260}
                Dim t As New System.Windows.Forms.TextBox With {.Multiline = True, .ReadOnly = True, .Dock = System.Windows.Forms.DockStyle.Fill}
                For Each n As ProspectData.EFINANCIAL_INFOFields In {ProspectData.EFINANCIAL_INFOFields.EFI_Info_Type, ProspectData.EFINANCIAL_INFOFields.EFI_AmountLimit, ProspectData.EFINANCIAL_INFOFields.EFI_Source, ProspectData.EFINANCIAL_INFOFields.EFI_Notes}
                    t.AppendText(n.ToString() & ": " & CStr(If(FinancialInfo.Fields(n), "")) & vbCrLf)
                Next
                f.Controls.Add(t)
                If bModal Then f.ShowDialog() Else f.Show()
            End Using
        End Sub

        Public Sub CloseDown()
            FinancialInfo = Nothing
        End Sub
    End Class

End Namespace
