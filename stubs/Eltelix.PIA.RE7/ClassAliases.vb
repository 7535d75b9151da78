' Stands in for the RE7 host's coclass names ("...Class") under which 014 creates host objects; each is
' the stand-in class of the plain name.
Namespace BBREAPI
    Public Class CActionClass
        Inherits CAction
    End Class
End Namespace

Namespace ConstitData
    Public Class CRecordClass
        Inherits CRecord
    End Class
End Namespace

Namespace RELibA
    Public Class CPathsClass
        Inherits CPaths
    End Class

    Public Class CLockManagerClass
        Inherits CLockManager
    End Class

    Public Class CFieldFormaterClass
        Inherits CFieldFormater
    End Class
End Namespace
