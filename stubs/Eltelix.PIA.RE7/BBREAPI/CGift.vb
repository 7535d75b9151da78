' Stand-in for the RE7 host's API objects for gifts, ratings, event participants and actions
' (BBREAPI: CGift, CRating, CParticipant, CParticipantFee, CAction): rows of GIFT, RATINGS,
' PARTICIPANTS, PARTICIPANTFEES and ACTIONS (+ ACTIONSOLICITORS), fields read by enum member name.

Namespace BBREAPI

    Public Class CGift
        Inherits Host.CDataObject

        Private Shared ReadOnly Map As New Host.FieldMap("EGiftFields",
            "CONSTIT_ID=ConstitID;AMOUNT=GIFT_fld_TRX_AMOUNT,GiftAmount,eglfAMOUNT;DTE=GIFT_fld_DATE_REC;POST_DATE=eglfDATE_POSTED;" &
            "TYPE=Post_GiftTypeCode,eglfGIFT_TYPE;PAYMENTMETHOD=GiftPayMethod;APPEALID=GIFT_fld_APPEAL_ID;CAMPAIGNID=GIFT_fld_CAMPAIGN_ID;" &
            "FUNDID=GIFT_fld_FUND_ID;PACKAGEID=GIFT_fld_PACKAGE_ID;REF=GIFT_fld_GIFT_DESC;BACKOFFICEID=GI_BACKOFFICEID")

        Private _attributes As ConstitData.CAttributes
        Private _linker As CGiftParticipantLinker

        Public Sub New()
            MyBase.New("GIFT", "ID", AddressOf Map.ColumnOf)
        End Sub

        Friend Shared Function ColumnOfField(ByVal field As Object) As String
            Return Map.ColumnOf(field)
        End Function

        Public Overrides Sub Load(ByVal lID As Integer)
            MyBase.Load(lID)
            _attributes = Nothing
            _linker = Nothing
        End Sub

        Public ReadOnly Property Attributes As ConstitData.CAttributes
            Get
                If _attributes Is Nothing Then _attributes = New ConstitData.CAttributes(_sc, "GIFTATTRIBUTES", ID)
                Return _attributes
            End Get
        End Property

        ''' <summary>The gift's tributes (GIFTTRIBUTES), 0-based.</summary>
        Public ReadOnly Property Tributes As CGiftTribute()
            Get
                Return Host.Query(_sc, "SELECT ID FROM GIFTTRIBUTES WHERE GIFTID = @p0 ORDER BY ID", ID).Rows.Cast(Of DataRow)().Select(Function(r)
                                                                                                                                Dim t As New CGiftTribute()
                                                                                                                                t.Init(_sc)
                                                                                                                                t.Load(CInt(r(0)))
                                                                                                                                Return t
                                                                                                                            End Function).ToArray()
            End Get
        End Property

        ''' <summary>Links the gift to event participants as their registration fees.</summary>
        Public ReadOnly Property ParticipantLinker As CGiftParticipantLinker
            Get
                If _linker Is Nothing Then _linker = New CGiftParticipantLinker(_sc, ID)
                Return _linker
            End Get
        End Property

        Public Overrides Sub Save()
            Dim t As IBBTransactor = Host.SessionOf(_sc).Transactor
            t.BeginTrans()
            Try
                SetColumn("DATECHANGED", Now)
                MyBase.Save()
                If _attributes IsNot Nothing Then _attributes.Save(ID)
                If _linker IsNot Nothing Then _linker.ParticipantRegFees.Save(ID)
                t.Commit()
            Catch
                t.Rollback()
                Throw
            End Try
        End Sub
    End Class

    Public Class CGiftTribute
        Inherits Host.CDataObject

        Private Shared ReadOnly Map As New Host.FieldMap("EGiftTributeFields", "TRIBUTEID=GT_TRIBUTEID;RECORDID=GT_TRIBUTESIDRECORD")

        Public Sub New()
            MyBase.New("GIFTTRIBUTES", "ID", AddressOf Map.ColumnOf)
        End Sub

        ''' <summary>Who is told of the tribute (GIFTTRIBUTEACKNOWLEDGEES); Nothing when nobody.</summary>
        Public ReadOnly Property Acknowledgees As CGiftTributeAcknowledgee()
            Get
                Dim rows As DataTable = Host.Query(_sc, "SELECT ID FROM GIFTTRIBUTEACKNOWLEDGEES WHERE GIFTTRIBUTEID = @p0 ORDER BY ID", ID)
                If rows.Rows.Count = 0 Then Return Nothing
                Return rows.Rows.Cast(Of DataRow)().Select(Function(r)
                                                               Dim a As New CGiftTributeAcknowledgee()
                                                               a.Init(_sc)
                                                               a.Load(CInt(r(0)))
                                                               Return a
                                                           End Function).ToArray()
            End Get
        End Property
    End Class

    Public Class CGiftTributeAcknowledgee
        Inherits Host.CDataObject

        Private Shared ReadOnly Map As New Host.FieldMap("EGiftTributeAcknowledgeeFields",
            "ID=GTAA_TRIBUTEACKNOWLEDGEEID;RELATIONSHIPID=GTAA_RELATIONSHIPSIDCONSTITUENTS;SELFACKNOWLEDGE=GTAA_SELFACKNOWLEDGE")

        Public Sub New()
            MyBase.New("GIFTTRIBUTEACKNOWLEDGEES", "ID", AddressOf Map.ColumnOf)
        End Sub
    End Class

    ''' <summary>A gift's amount for one event participant (GIFTPARTICIPANTS).</summary>
    Public Class CGiftParticipant
        Inherits Host.CDataObject

        Private Shared ReadOnly Map As New Host.FieldMap("EGiftParticipantFields", "PARTICIPANTSID=GP_ParticipantsID;AMOUNT=GP_GiftAmount")

        Public Sub New()
            MyBase.New("GIFTPARTICIPANTS", "ID", AddressOf Map.ColumnOf)
        End Sub
    End Class

    Public Class CGiftParticipants
        Inherits Host.CChildCollection(Of CGiftParticipant)

        Friend Sub New(ByVal sc As Object, ByVal giftId As Integer)
            MyBase.New(sc, "SELECT ID FROM GIFTPARTICIPANTS WHERE GIFTID = @p0 ORDER BY ID", giftId)
        End Sub

        Protected Overrides Function LoadItem(ByVal id As Integer) As CGiftParticipant
            Dim x As New CGiftParticipant()
            x.Init(_sc)
            x.Load(id)
            Return x
        End Function

        Protected Overrides Function NewItem() As CGiftParticipant
            Dim x As New CGiftParticipant()
            x.Init(_sc)
            Return x
        End Function

        Friend Overloads Sub Save(ByVal giftId As Integer)
            For Each x As CGiftParticipant In Me
                x.SetColumn("GIFTID", giftId)
            Next
            MyBase.Save()
        End Sub
    End Class

    Public Class CGiftParticipantLinker
        Private ReadOnly _fees As CGiftParticipants

        Friend Sub New(ByVal sc As Object, ByVal giftId As Integer)
            _fees = New CGiftParticipants(sc, giftId)
        End Sub

        ''' <summary>The gift pays registration fees (the links in ParticipantRegFees).</summary>
        Public Sub LinkAsRegistrationFees()
        End Sub

        Public ReadOnly Property ParticipantRegFees As CGiftParticipants
            Get
                Return _fees
            End Get
        End Property
    End Class

    ''' <summary>A record's gifts, by date unless SortField/SortOrder say otherwise.</summary>
    Public Class CConstituentGifts
        Inherits Host.CChildCollection(Of CGift)

        Private _sortField As Object
        Private _sortOrder As Object

        Friend Sub New(ByVal sc As Object, ByVal recordId As Integer)
            MyBase.New(sc, "SELECT ID FROM GIFT WHERE CONSTIT_ID = @p0 ORDER BY DTE, ID", recordId)
        End Sub

        Public Property SortField As Object
            Get
                Return _sortField
            End Get
            Set(ByVal value As Object)
                _sortField = value
                Resort()
            End Set
        End Property

        ''' <summary>A bbSortOrders value; a member named ..Desc.. sorts descending.</summary>
        Public Property SortOrder As Object
            Get
                Return _sortOrder
            End Get
            Set(ByVal value As Object)
                _sortOrder = value
                Resort()
            End Set
        End Property

        Private Sub Resort()
            If _sortField Is Nothing Then Return
            Dim desc As Boolean = _sortOrder IsNot Nothing AndAlso _sortOrder.GetType().IsEnum AndAlso [Enum].GetName(_sortOrder.GetType(), _sortOrder).IndexOf("desc", StringComparison.OrdinalIgnoreCase) >= 0
            Reload("SELECT ID FROM GIFT WHERE CONSTIT_ID = @p0 ORDER BY " & CGift.ColumnOfField(_sortField) & If(desc, " DESC", "") & ", ID")
        End Sub

        Protected Overrides Function LoadItem(ByVal id As Integer) As CGift
            Dim g As New CGift()
            g.Init(_sc)
            g.Load(id)
            Return g
        End Function

        Protected Overrides Function NewItem() As CGift
            Dim g As New CGift()
            g.Init(_sc)
            Return g
        End Function
    End Class

    Public Class CRating
        Inherits Host.CDataObject

        Private Shared ReadOnly Map As New Host.FieldMap("ERATINGFields",
            "SOURCE=bbRAF_Source;DESCRIPTION=bbRAF_DescriptionTxt;SCORE=bbRAF_ScoreTxt;EXPLANATION=bbRAF_ExplanationTxt;DATE_ESTIMATED=bbRAF_DateEstimated")

        Public Sub New()
            MyBase.New("RATINGS", "ID", AddressOf Map.ColumnOf)
        End Sub
    End Class

    ''' <summary>A record's ratings, saved with the record.</summary>
    Public Class CRatings
        Inherits Host.CChildCollection(Of CRating)

        Friend Sub New(ByVal sc As Object, ByVal recordId As Integer)
            MyBase.New(sc, "SELECT ID FROM RATINGS WHERE CONSTIT_ID = @p0 ORDER BY ID", recordId)
        End Sub

        Protected Overrides Function LoadItem(ByVal id As Integer) As CRating
            Dim r As New CRating()
            r.Init(_sc)
            r.Load(id)
            Return r
        End Function

        Protected Overrides Function NewItem() As CRating
            Dim r As New CRating()
            r.Init(_sc)
            Return r
        End Function

        Friend Overloads Sub Save(ByVal recordId As Integer)
            For Each r As CRating In Me
                r.SetColumn("CONSTIT_ID", recordId)
            Next
            MyBase.Save()
        End Sub
    End Class

    ''' <summary>A record's registration for an event (PARTICIPANTS), with its fees.</summary>
    Public Class CParticipant
        Inherits Host.CDataObject

        Private Shared ReadOnly Map As New Host.FieldMap("EParticipantsFields",
            "ID=ParticipantsId;RECORDSID=ParticipantsRecordsid;EVENTID=ParticipantsEventid;REGISTRATION@-9=ParticipantsRegistration;" &
            "ISPARTICIPANT=ParticipantsParticipation;NOTES=ParticipantsNotes;GUESTOF=ParticipantsGuestOf;PARTYQUANTITY=ParticipantsPartyQuantity;" &
            "CREATIONDATE=ParticipantsCreationdate;INVITATION=Participant_Invitation;ISGUEST=ParticipantIsGuest;KEYNAME=ParticipantsKeyName;" &
            "NAME=ParticipantsParticipantName;USERIDFROMBVO=Useridframbvo")

        Private _fees As CParticipantFees

        Public Sub New()
            MyBase.New("PARTICIPANTS", "ID", AddressOf Map.ColumnOf)
        End Sub

        Public Overrides Sub Load(ByVal lID As Integer)
            MyBase.Load(lID)
            _fees = Nothing
        End Sub

        Public ReadOnly Property Fees As CParticipantFees
            Get
                If _fees Is Nothing Then _fees = New CParticipantFees(_sc, ID)
                Return _fees
            End Get
        End Property

        ''' <summary>The participants registered as this one's guests.</summary>
        Public ReadOnly Property Guests As List(Of CParticipant)
            Get
                Dim list As New List(Of CParticipant)
                If ID = 0 Then Return list
                For Each r As DataRow In Host.Query(_sc, "SELECT ID FROM PARTICIPANTS WHERE GUESTOF = @p0 ORDER BY ID", ID).Rows
                    Dim p As New CParticipant()
                    p.Init(_sc)
                    p.Load(CInt(r(0)))
                    list.Add(p)
                Next
                Return list
            End Get
        End Property

        Public Overrides Sub Save()
            Dim t As IBBTransactor = Host.SessionOf(_sc).Transactor
            t.BeginTrans()
            Try
                ' The host records the user who adds a participant (only that user may remove it).
                If ID = 0 AndAlso Column("USERIDFROMBVO") Is Nothing Then SetColumn("USERIDFROMBVO", Host.SessionOf(_sc).CurrentUserID)
                MyBase.Save()
                If _fees IsNot Nothing Then _fees.Save(ID)
                t.Commit()
            Catch
                t.Rollback()
                Throw
            End Try
        End Sub
    End Class

    Public Class CParticipantClass
        Inherits CParticipant
    End Class

    Public Class CParticipantFee
        Inherits Host.CDataObject

        Private Shared ReadOnly Map As New Host.FieldMap("EParticipantFeesFields",
            "NUMBEROFUNITS=PF_Number_Of_Units;COMMENTS=ParticipantFeesComment;COMMENTDATE=ParticipantFeesCommentDate;GIFTAMOUNT=ParticipantFeesGiftAmount;" &
            "DESCRIPTION=ParticipantFeesPricedetailsDescription;EVENTPRICESID=ParticipantFeesPricingdetailsid;RECEIPTAMOUNT=ParticipantFeesReceiptAmount")

        Public Sub New()
            MyBase.New("PARTICIPANTFEES", "ID", AddressOf Map.ColumnOf)
        End Sub
    End Class

    Public Class CParticipantFees
        Inherits Host.CChildCollection(Of CParticipantFee)

        Friend Sub New(ByVal sc As Object, ByVal participantId As Integer)
            MyBase.New(sc, "SELECT ID FROM PARTICIPANTFEES WHERE PARTICIPANTSID = @p0 ORDER BY ID", participantId)
        End Sub

        Protected Overrides Function LoadItem(ByVal id As Integer) As CParticipantFee
            Dim f As New CParticipantFee()
            f.Init(_sc)
            f.Load(id)
            Return f
        End Function

        Protected Overrides Function NewItem() As CParticipantFee
            Dim f As New CParticipantFee()
            f.Init(_sc)
            Return f
        End Function

        ''' <summary>Removes the fee with this ID.</summary>
        Public Shadows Sub Remove(ByVal lFeeID As Integer)
            MyBase.Remove(Me.Cast(Of CParticipantFee)().First(Function(f) f.ID = lFeeID))
        End Sub

        Friend Overloads Sub Save(ByVal participantId As Integer)
            For Each f As CParticipantFee In Me
                f.SetColumn("PARTICIPANTSID", participantId)
            Next
            MyBase.Save()
        End Sub
    End Class

    ''' <summary>A solicitor of an action (ACTIONSOLICITORS: ACTIONID, RECORDS_ID).</summary>
    Public Class CActionSolicitor
        Inherits Host.CDataObject

        Private Shared ReadOnly Map As New Host.FieldMap("EActionSolicitorFields", "RECORDS_ID=eaSolicitorSolicitorId,EActionSolicitorFields_CONSTITUENTID")

        Public Sub New()
            MyBase.New("ACTIONSOLICITORS", "ID", AddressOf Map.ColumnOf)
        End Sub
    End Class

    Public Class CActionSolicitors
        Inherits Host.CChildCollection(Of CActionSolicitor)

        Friend Sub New(ByVal sc As Object, ByVal actionId As Integer)
            MyBase.New(sc, "SELECT ID FROM ACTIONSOLICITORS WHERE ACTIONID = @p0 ORDER BY ID", actionId)
        End Sub

        Protected Overrides Function LoadItem(ByVal id As Integer) As CActionSolicitor
            Dim x As New CActionSolicitor()
            x.Init(_sc)
            x.Load(id)
            Return x
        End Function

        Protected Overrides Function NewItem() As CActionSolicitor
            Dim x As New CActionSolicitor()
            x.Init(_sc)
            Return x
        End Function

        Public Sub RemoveAll()
            While Count > 0
                Remove(1)
            End While
        End Sub

        Friend Overloads Sub Save(ByVal actionId As Integer)
            For Each x As CActionSolicitor In Me
                x.SetColumn("ACTIONID", actionId)
            Next
            MyBase.Save()
        End Sub
    End Class

    ''' <summary>An action of a record (ACTIONS) and its solicitors (ACTIONSOLICITORS).</summary>
    Public Class CAction
        Inherits Host.CDataObject
        Implements IBBAction2

        Private ReadOnly Property IBBAction2_Notepads As IBBNotepadsAPI Implements IBBAction2.Notepads
            Get
                Return Notepads
            End Get
        End Property

        Private Shared ReadOnly Map As New Host.FieldMap("EACTIONFields",
            "ID=eaActionsId;RECORDS_ID=EACTIONFields_CONSTITUENTID,eaActionConstituentId,eaActionsConstituentId,eaActionsRecordId;" &
            "DTE=EACTIONFields_DATE,eaActionDate,eaActionsActionDate;CATEGORY=EACTIONFields_ACTION_CATEGORY,eaActionCategoryCode,eaActionsActionCategoryDescription;" &
            "TYPE=EACTIONFields_ACTION,eaActionTypeCode,eaActionsActionTypeDescription;DESCRIPTION=eaActionsActionDescription;" &
            "COMPLETED=EACTIONFields_ACTION_COMPLETED,eaActionCompleted,eaActionsCompleted;COMPLETED_DATE=EACTIONFields_COMPLETED_DATE,eaActionCompletedOnDate;" &
            "FUNDRAISING=eaActionsDeptFundraisingFlag;DEPARTMENT=eaActionFundraisingDepartment;FAVORITE=eaActionsFavorite;#SOLICITORNAMES=eaActionsSolicitorNames")

        Private _solicitors As CActionSolicitors

        Public Sub New()
            MyBase.New("ACTIONS", "ID", AddressOf Map.ColumnOf)
        End Sub

        Protected Overrides ReadOnly Property HasDates As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides Sub Load(ByVal lID As Integer)
            MyBase.Load(lID)
            _solicitors = Nothing
            _notepads = Nothing
        End Sub

        ''' <summary>The action's solicitors, saved with the action.</summary>
        Private _notepads As ConstitData.CNotepads

        ''' <summary>The action's notepads (ACTIONNOTEPAD), saved with the action.</summary>
        Public ReadOnly Property Notepads As ConstitData.CNotepads
            Get
                If _notepads Is Nothing Then _notepads = New ConstitData.CNotepads(_sc, "ACTIONNOTEPAD", ID)
                Return _notepads
            End Get
        End Property

        Public ReadOnly Property Solicitors As CActionSolicitors
            Get
                If _solicitors Is Nothing Then _solicitors = New CActionSolicitors(_sc, ID)
                Return _solicitors
            End Get
        End Property

        Protected Overrides Function GetComputed(ByVal name As String) As Object
            If name = "#SOLICITORNAMES" Then
                Return String.Join("; ", Solicitors.Cast(Of CActionSolicitor)().Select(Function(x) CStr(Host.Scalar(_sc, "SELECT LAST_NAME FROM RECORDS WHERE ID = @p0", x.Column("RECORDS_ID")))))
            End If
            Return MyBase.GetComputed(name)
        End Function

        Public Overrides Sub Save()
            MyBase.Save()
            If _solicitors IsNot Nothing Then _solicitors.Save(ID)
            If _notepads IsNot Nothing Then _notepads.Save(ID)
        End Sub
    End Class

End Namespace
