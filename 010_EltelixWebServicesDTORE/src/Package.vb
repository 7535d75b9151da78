''' <summary>
''' A CfaBase published as its own data contract, adding no members.
''' </summary>
<System.Runtime.Serialization.DataContract([Namespace]:="http://eltelix.com/")> _
Public NotInheritable Class Package
    Inherits CfaBase

    Public Sub New()

    End Sub

End Class
