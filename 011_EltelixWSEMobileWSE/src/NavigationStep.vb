''' <summary>
''' Identifies wizard steps for navigation; None (0) means no step exists.
''' </summary>
Friend Enum NavigationStep
    None = 0
    ServiceInstallLocation = 1
    ClarifyCredentials = 2
    ServiceInstallReview = 3
    ServiceUninstallReview = 4
    Execute = 5
    Failure = 6
End Enum
