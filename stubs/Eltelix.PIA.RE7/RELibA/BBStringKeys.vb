' Stand-in for the RE7 host's standard string keys (RELibA), as the callers pass them by number.
Namespace RELibA
    Public Enum BBStringKeys
        bbsk_None = 0
        bbsk_Cancel = 1
        bbsk_RequiredField = 2
    End Enum
End Namespace
