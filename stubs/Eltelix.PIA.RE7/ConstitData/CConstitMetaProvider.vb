' Stand-in for the RE7 host's constituent meta provider (ConstitData): the field descriptions of
' the constituent objects; bound to the session and the meta objects asked for.
Namespace ConstitData

    Public Class CConstitMetaProviderClass
        Implements IBBMetaProvider

        Public Property MetaObjects As bbMetaObjects

        Public Sub Init(ByRef oSC As IBBSessionContext, ByVal lMetaConst As bbMetaObjects) Implements IBBMetaProvider.Init
            MetaObjects = lMetaConst
        End Sub

        Public Sub CloseDown() Implements IBBMetaProvider.CloseDown
        End Sub
    End Class

End Namespace
