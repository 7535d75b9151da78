' Stand-in for the RE7 host's export node names (ExportData.ExportNodeAlias), as 001 names them.

Namespace ExportData

    Public Enum ExportNodeAlias
        xnaBio = 1
        xnaAddress = 2
        xnaPreferredAddress = 3
        xnaAlternateAddress = 4
        xnaAddrSal = 5
        xnaAddressAttributes = 6
        xnaConstitAttributes = 7
        xnaConstituencyCode = 8
        xnaPhone = 9
        xnaPrimaryBusiness = 10
        xnaOrgAddress = 11
        xnaOrgAttributes = 12
        xnaSpouse = 13
    End Enum

End Namespace
