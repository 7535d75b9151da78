''' <summary>
''' Release of the host objects: the reference count of a COM object is released; the host's
''' objects that are plain .NET objects have none (the runtime refuses them), so nothing is done.
''' </summary>
Friend Module Marshal

    Friend Function ReleaseComObject(ByVal o As Object) As Integer
        If o IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(o) Then
            Return System.Runtime.InteropServices.Marshal.ReleaseComObject(o)
        End If
        Return 0
    End Function

End Module
