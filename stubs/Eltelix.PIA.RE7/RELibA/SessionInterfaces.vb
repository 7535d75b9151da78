' Part of the RE7 host objects stand-in: the session's, security's, transactor's and global
' objects' implementations of the members 004's PIA/RE7 interfaces (IBBSessionContext,
' IBBSecurityAccess, IBBTransactor, IBBStandardCollection) carry beyond their first copies.

Namespace RELibA

    Partial Public Class CStandardSessionContext

        Private Property IBBSessionContext_MsgBoxCaption As String Implements IBBSessionContext.MsgBoxCaption
            Get
                Return MsgBoxCaption
            End Get
            Set(ByVal value As String)
                MsgBoxCaption = value
            End Set
        End Property

        Private Property IBBSessionContext_ModuleNumber As Integer Implements IBBSessionContext.ModuleNumber
            Get
                Return ModuleNumber
            End Get
            Set(ByVal value As Integer)
                ModuleNumber = value
            End Set
        End Property

        Private ReadOnly Property IBBSessionContext_MainForm As Object Implements IBBSessionContext.MainForm
            Get
                Return MainForm
            End Get
        End Property

        Private ReadOnly Property IBBSessionContext_VersionInfo(ByVal lInfo As BBVersionInfo) As Integer Implements IBBSessionContext.VersionInfo
            Get
                Return VersionInfo(lInfo)
            End Get
        End Property

        Private Sub IBBSessionContext_SetSuperData(ByVal sLicKey As String, ByVal oSuperData As Object) Implements IBBSessionContext.SetSuperData
            SetSuperData(sLicKey, oSuperData)
        End Sub

        Private ReadOnly Property IBBSessionContext_LockInfo(ByVal sLicKey As String) As Object Implements IBBSessionContext.LockInfo
            Get
                Return LockInfo(sLicKey)
            End Get
        End Property

        Private Sub IBBSessionContext_CloseDown() Implements IBBSessionContext.CloseDown
            CloseDown()
        End Sub

    End Class

    Partial Friend Class CSecurity

        Private Function IBBSecurityAccess_HasFeatureAccessRestrictions(Optional ByVal lFeature As ESecurityFeatureTypes = 0, Optional ByVal lSpecific As Integer = 0, Optional ByVal bFlag As Boolean = False) As Boolean Implements IBBSecurityAccess.HasFeatureAccessRestrictions
            Return HasFeatureAccessRestrictions(lFeature, lSpecific, bFlag)
        End Function

        Private Function IBBSecurityAccess_AccessTo(ByVal lSector As Integer, Optional ByVal lSpecific As Integer = 0) As Boolean Implements IBBSecurityAccess.AccessTo
            Return AccessTo(lSector, lSpecific)
        End Function

        Private Function IBBSecurityAccess_AccessToCodeTables(ByVal lTable As Integer, ByVal lSpecific As Integer) As Boolean Implements IBBSecurityAccess.AccessToCodeTables
            Return AccessToCodeTables(lTable, lSpecific)
        End Function

        Private Function IBBSecurityAccess_AccessToReports(ByVal lProduct As Integer, ByVal lGroup As Integer, Optional ByVal lReport As Integer = 0, Optional ByVal lSpecific As Integer = 0) As Boolean Implements IBBSecurityAccess.AccessToReports
            Return AccessToReports(lProduct, lGroup, lReport, lSpecific)
        End Function

        Private Function IBBSecurityAccess_AccessToDashboards(ByVal lAccess As Integer) As Boolean Implements IBBSecurityAccess.AccessToDashboards
            Return AccessToDashboards(lAccess)
        End Function

        Private Function IBBSecurityAccess_AccessToConstituent(ByVal lSector As Integer, ByVal lAccess As Integer, ByVal lRecordID As Integer) As Integer Implements IBBSecurityAccess.AccessToConstituent
            Return AccessToConstituent(lSector, lAccess, lRecordID)
        End Function

    End Class

    Partial Friend Class CTransactor

        Private ReadOnly Property IBBTransactor_TranCount As Integer Implements IBBTransactor.TranCount
            Get
                Return TranCount
            End Get
        End Property

    End Class

    Partial Friend Class CStandardCollection

        Public ReadOnly Property Count As Integer Implements IBBStandardCollection.Count
            Get
                Return _items.Count
            End Get
        End Property

        Public Function Exists(ByVal Key As Object) As Boolean Implements IBBStandardCollection.Exists
            Return _items.Any(Function(p) String.Equals(p.Key, CStr(Key), StringComparison.OrdinalIgnoreCase))
        End Function

        Public Sub RemoveAll() Implements IBBStandardCollection.RemoveAll
            _items.Clear()
        End Sub

    End Class

End Namespace
