' Chooses whether a wizard page shows a banner image or a left image.
Namespace WebServices.WSE.RE.Setup.Wizard
    Public Enum UIStyleType
        BannerImage
        LeftImage
    End Enum
End Namespace
