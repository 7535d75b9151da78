Partial Friend Module Common

#Region " Constants used by the services "

    ' Help topics of the services' dialogs in the help file.
    Friend Const HCI_CREATE_REQUEST As Integer = 401
    Friend Const HCI_UPDATE_DATABASE As Integer = 402
    Friend Const HCI_RUN_REPORT As Integer = 403
    Friend Const HCI_INDIVIDUAL_ADDRESSES As Integer = 404
    Friend Const HCI_ORGANIZATION_ADDRESSES As Integer = 405

    ''' <summary>Key indicators of the Giving Score export: individuals only.</summary>
    Friend Const KeyIndicator_GivingScore As Integer = 8

    ''' <summary>The host's Giving Score report.</summary>
    Friend Const RepBo5_7_ProgID_GivingScoreReport As String = "RepBo5_7.CGivingScoreReport"

    Friend Const DefaultMoreInfoURL As String = "http://www.eltelix.com/services/des.aspx"

    ''' <summary>Field delimiter of the export files.</summary>
    Friend Const delimChar As String = ","

    ''' <summary>Giving Score ratings, as positions in the PR code list.</summary>
    Friend Enum DESRating As Integer
        None = 0
        Longshot = 1
        Acquaintance = 2
        Fan = 3
        VIP = 4
    End Enum

#End Region

End Module
