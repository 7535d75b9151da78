Namespace My.Resources

    ''' <summary>
    ''' The host's string resources, in their plainest form.
    ''' </summary>
    Friend Module Content

        Friend ReadOnly Property ServiceName As String = "Eltelix Web Services"

    End Module

End Namespace
