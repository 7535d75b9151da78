' Selects a wizard page layout: a banner image or a left-side image.
Namespace Setup.Wizard
    Public Enum UIStyleType
        BannerImage = 0
        LeftImage = 1
    End Enum
End Namespace
