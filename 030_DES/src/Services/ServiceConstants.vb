' Holds the fixed catalogue for seven data-enrichment services as shared read-only fields, with no
' methods and no instance state. Each service is a group of fields sharing a name prefix: a rank,
' four grade percentages, display text, a process-time label, an icon file name, and two parallel
' lists that pair record-count tiers with prices. The names in ServiceTypes match those prefixes,
' and each rank equals that name's 1-based position in the list. Three loose strings at the top
' carry a pricing key and two filter labels. Shared field initialisers set every value before the
' class is first used.
Namespace Services
''' <summary>
''' Every member is Shared, so the class only groups values; an instance would hold nothing of its
''' own.
''' </summary>
Public Class ServiceConstants
    ''' <summary>
    ''' The value spells the same text as the field name, so any comparison against it must match
    ''' that exact casing.
    ''' </summary>
    Public Shared ReadOnly totalActiveRecordsForPricingString As String = "totalActiveRecordsForPricing"
    ''' <summary>
    ''' The filter labels are human-readable phrases, so a comparison against them depends on the
    ''' exact wording and spacing, and editing the text changes what matches.
    ''' </summary>
    Public Shared ReadOnly DHCAllActiveRecordsFilter As String = "All Active Records"
    Public Shared ReadOnly DHCGivenInPast5YearsFilter As String = "Given in the past 5 years"

    ''' <summary>
    ''' Order matters here: each name's index plus one equals the matching ServiceRank field, e.g.
    ''' "Deceased" sits at index 2 and DeceasedServiceRank is 3. ReadOnly fixes only the list
    ''' reference, so Add or Remove on this shared list would change it for every caller in the
    ''' process.
    ''' </summary>
    Public Shared ReadOnly ServiceTypes As List(Of String) = New List(Of String) From {"WrongAddress", "InvalidAddress", "Deceased", "MissingPhoneNumber", "MissingEmail", "MissingGender", "MissingBirthday"}

    '' Wrong Address Service
    Public Shared ReadOnly WrongAddressServiceRank As Integer = 1
    ''' <summary>
    ''' The four grade percentages rise from A to D in every service here (1.33, 3.82, 5.86, 8.82).
    ''' They are on a 0–100 scale rather than fractions, as values such as 96.34 and 99.98 further
    ''' down show.
    ''' </summary>
    Public Shared ReadOnly WrongAddressGrade_A_Percent As Double = 1.33
    Public Shared ReadOnly WrongAddressGrade_B_Percent As Double = 3.82
    Public Shared ReadOnly WrongAddressGrade_C_Percent As Double = 5.86
    Public Shared ReadOnly WrongAddressGrade_D_Percent As Double = 8.82
    ''' <summary>
    ''' ServiceName is the product label, while the ScorecardName below names the same service by
    ''' the data problem it addresses.
    ''' </summary>
    Public Shared ReadOnly WrongAddressServiceName As String = "Address Finder"
    Public Shared ReadOnly WrongAddressScorecardName As String = "Wrong supporter address"
    ''' <summary>
    ''' The figures inside ShortDesc, LongDesc and AvailableText are fixed text and are not derived
    ''' from the grade percentages, so changing a grade leaves this wording unchanged.
    ''' </summary>
    Public Shared ReadOnly WrongAddressShortDesc As String = "Use Address Finder keep up with the 40 million Americans (15% of your database) who change their address each year."
    Public Shared ReadOnly WrongAddressLongDesc As String = "Address Finder helps you keep up with the 40 million Americans (15% of your database) who change their address each year. The program provides you the most current address information available on your constituents. The data is based on the United States Postal Service NCOA Link database."
    ''' <summary>
    ''' Process time is free display text such as "1 day" or "Up to 4 weeks", not a number of days,
    ''' so it cannot be compared or summed without parsing.
    ''' </summary>
    Public Shared ReadOnly WrongAddressProcessTime As String = "1 day"
    Public Shared ReadOnly WrongAddressDataType As String = "addresses"
    ''' <summary>
    ''' Every InfoUrl here shares one base address and differs only in the fragment after '#', which
    ''' picks a section of the same page.
    ''' </summary>
    Public Shared ReadOnly WrongAddressInfoUrl As String = "https://www.enrichment-vendor.example/nonprofit-direct-marketing/data-enrichment#addressfinder"
    Public Shared ReadOnly WrongAddressAvailableText As String = "Keep up to date with the 15% of your constituents that are likely to move this year."
    ''' <summary>
    ''' Icon holds a bare file name with no folder, so the code that shows it must supply the
    ''' location.
    ''' </summary>
    Public Shared ReadOnly WrongAddressIcon As String = "icon-address-finder.png"

    ''' <summary>
    ''' Holds record-count tiers in strictly ascending order, 38 entries from 25000 to 10000000.
    ''' Each entry pairs with the price at the same index in WrongAddressServicePricesArray.
    ''' </summary>
    Public Shared ReadOnly WrongAddressTotalRecordsArray As List(Of Integer) = New List(Of Integer) From {
        25000, 37500, 50000, 62500, 75000, 87500, 100000, 112500, 125000, 150000,
        175000, 200000, 225000, 250000, 312500, 375000, 437500, 500000, 625000, 750000,
        875000, 1000000, 1125000, 1250000, 1500000, 1750000, 2000000, 2250000, 2500000, 3000000,
        3500000, 4000000, 4500000, 5000000, 6250000, 7500000, 8750000, 10000000}
    ''' <summary>
    ''' Has the same length as the tier list, 38 entries, so index i gives the price for tier i:
    ''' index 0 pairs 25000 records with 750, and index 9 pairs 150000 with 1975. The last entry is
    ''' -1, paired with the 10000000 tier, so not every value is a positive price. Keep both lists
    ''' the same length when adding a tier.
    ''' </summary>
    Public Shared ReadOnly WrongAddressServicePricesArray As List(Of Double) = New List(Of Double) From {
        750, 975, 1295, 1350, 1425, 1500, 1595, 1725, 1850, 1975,
        2100, 2175, 2250, 2395, 2675, 2995, 3475, 3895, 4725, 5200,
        5600, 5800, 6000, 6500, 7000, 7500, 8000, 8500, 9000, 10000,
        11000, 12000, 13000, 14000, 17000, 19500, 22000, -1}

    '' Invalid Address Service
    Public Shared ReadOnly InvalidAddressServiceRank As Integer = 2
    Public Shared ReadOnly InvalidAddressGrade_A_Percent As Double = 3.6
    Public Shared ReadOnly InvalidAddressGrade_B_Percent As Double = 7.23
    Public Shared ReadOnly InvalidAddressGrade_C_Percent As Double = 12.22
    Public Shared ReadOnly InvalidAddressGrade_D_Percent As Double = 34.86
    Public Shared ReadOnly InvalidAddressServiceName As String = "Address Accelerator"
    Public Shared ReadOnly InvalidAddressScorecardName As String = ""
    Public Shared ReadOnly InvalidAddressShortDesc As String = "Use Address Accelerator to speed up data entry, validate and standardize your addresses according to USPS standards."
    Public Shared ReadOnly InvalidAddressLongDesc As String = "The address correction service Address Accelerator updates and CASS-certifies addresses in your database to ensure your mailings reach the intended recipients."
    Public Shared ReadOnly InvalidAddressProcessTime As String = "2-3 days"
    Public Shared ReadOnly InvalidAddressDataType As String = "addresses"
    Public Shared ReadOnly InvalidAddressInfoUrl As String = "https://www.enrichment-vendor.example/nonprofit-direct-marketing/data-enrichment#addressaccelerator"
    Public Shared ReadOnly InvalidAddressAvailableText As String = "Speed up data entry, validate and standardize your addresses according to USPS standards."
    Public Shared ReadOnly InvalidAddressIcon As String = "icon-address-accelerator.png"

    ''' <summary>
    ''' Has only two tiers, so this service carries a single real price: index 0 pairs 9999999 with
    ''' 2100, and index 1 pairs 10000000 with -1. Both lists must keep the same length.
    ''' </summary>
    Public Shared ReadOnly InvalidAddressTotalRecordsArray As List(Of Integer) = New List(Of Integer) From {9999999, 10000000}
    Public Shared ReadOnly InvalidAddressServicePricesArray As List(Of Double) = New List(Of Double) From {2100, -1}

    '' Deceased Service
    Public Shared ReadOnly DeceasedServiceRank As Integer = 3
    ''' <summary>
    ''' Deceased grades are the smallest in the file, 0.08 to 4.68, still on the 0–100 scale, so
    ''' 0.08 means eight hundredths of one percent, not 8%.
    ''' </summary>
    Public Shared ReadOnly DeceasedGrade_A_Percent As Double = 0.08
    Public Shared ReadOnly DeceasedGrade_B_Percent As Double = 0.48
    Public Shared ReadOnly DeceasedGrade_C_Percent As Double = 1.39
    Public Shared ReadOnly DeceasedGrade_D_Percent As Double = 4.68
    Public Shared ReadOnly DeceasedServiceName As String = "Deceased Record Finder"
    Public Shared ReadOnly DeceasedScorecardName As String = "Deceased supporters"
    Public Shared ReadOnly DeceasedShortDesc As String = "Use Deceased Record Finder to identify constituents in your database before you reach out to them."
    Public Shared ReadOnly DeceasedLongDesc As String = "Deceased Record Finder identifies deceased constituents in your database. The utility searches the Social Security Death Benefit database and other proprietary sources to locate up-to-date data."
    Public Shared ReadOnly DeceasedProcessTime As String = "3-5 days"
    Public Shared ReadOnly DeceasedDataType As String = "records"
    Public Shared ReadOnly DeceasedInfoUrl As String = "https://www.enrichment-vendor.example/nonprofit-direct-marketing/data-enrichment#deceasedappend"
    Public Shared ReadOnly DeceasedAvailableText As String = "On average 0.8% of your constituents are likely to pass away per year."
    Public Shared ReadOnly DeceasedIcon As String = "icon-deceased.png"

    ''' <summary>
    ''' Holds 31 ascending tiers from 50000 to 10000000. The Deceased, MissingGender and
    ''' MissingBirthday tier lists hold the same 31 values, but each is its own List object, so
    ''' changing one leaves the others as they are.
    ''' </summary>
    Public Shared ReadOnly DeceasedTotalRecordsArray As List(Of Integer) = New List(Of Integer) From {
        50000, 75000, 100000, 150000, 200000, 250000, 300000, 350000, 400000, 450000,
        500000, 600000, 700000, 800000, 900000, 1000000, 1250000, 1500000, 1750000, 2000000,
        2500000, 3000000, 3500000, 4000000, 4500000, 5000000, 6000000, 7000000, 8000000, 9000000,
        10000000}
    ''' <summary>
    ''' Holds 31 prices aligned by index with the tiers: index 0 pairs 50000 with 725 and index 14
    ''' pairs 900000 with 2650. Index 15 pairs 1000000 with 1800, so price is not ordered by tier
    ''' and nothing may assume it is.
    ''' </summary>
    Public Shared ReadOnly DeceasedServicePricesArray As List(Of Double) = New List(Of Double) From {
        725, 900, 1050, 1200, 1500, 1875, 2100, 2350, 2400, 2450,
        2450, 2500, 2550, 2600, 2650, 1800, 1850, 1900, 1950, 2000,
        2100, 2200, 2300, 2400, 2500, 2600, 3000, 3500, 4000, 4500,
        -1}

    '' Missing Phone Number Service
    Public Shared ReadOnly MissingPhoneNumberServiceRank As Integer = 4
    Public Shared ReadOnly MissingPhoneNumberGrade_A_Percent As Double = 23.13
    Public Shared ReadOnly MissingPhoneNumberGrade_B_Percent As Double = 38.32
    Public Shared ReadOnly MissingPhoneNumberGrade_C_Percent As Double = 52.87
    Public Shared ReadOnly MissingPhoneNumberGrade_D_Percent As Double = 72.89
    Public Shared ReadOnly MissingPhoneNumberServiceName As String = "Phone Finder"
    Public Shared ReadOnly MissingPhoneNumberScorecardName As String = "Missing phone numbers"
    Public Shared ReadOnly MissingPhoneNumberShortDesc As String = "Use Phone Finder to add and confirm phone numbers on 60 to 65% of your database each year."
    Public Shared ReadOnly MissingPhoneNumberLongDesc As String = "Phone Finder provides accurate, up-to-date phone numbers for your constituent records. The utility also screens against the national Do-Not-Call registry."
    Public Shared ReadOnly MissingPhoneNumberProcessTime As String = "3-5 days"
    Public Shared ReadOnly MissingPhoneNumberDataType As String = "phone numbers"
    Public Shared ReadOnly MissingPhoneNumberInfoUrl As String = "https://www.enrichment-vendor.example/nonprofit-direct-marketing/data-enrichment#phoneappend"
    Public Shared ReadOnly MissingPhoneNumberAvailableText As String = "Add and confirm phone numbers for 60  to 65% of your database each year."
    Public Shared ReadOnly MissingPhoneNumberIcon As String = "icon-phone.png"

    ''' <summary>
    ''' Holds 32 ascending tiers from 25000 to 10000000. It starts at the same size as the
    ''' WrongAddress list but uses coarser steps, e.g. 50000 follows 25000 directly.
    ''' </summary>
    Public Shared ReadOnly MissingPhoneNumberTotalRecordsArray As List(Of Integer) = New List(Of Integer) From {
        25000, 50000, 75000, 100000, 150000, 200000, 250000, 300000, 350000, 400000,
        450000, 500000, 600000, 700000, 800000, 900000, 1000000, 1250000, 1500000, 1750000,
        2000000, 2500000, 3000000, 3500000, 4000000, 4500000, 5000000, 6000000, 7000000, 8000000,
        9000000, 10000000}
    ''' <summary>
    ''' Holds 32 prices matching the tiers by index: index 0 pairs 25000 with 850, and index 30
    ''' pairs 9000000 with 58500, the last real price before the closing -1.
    ''' </summary>
    Public Shared ReadOnly MissingPhoneNumberServicePricesArray As List(Of Double) = New List(Of Double) From {
        850, 1250, 1385, 1450, 1800, 2400, 3000, 3600, 4200, 4800,
        5400, 6000, 5500, 6000, 6800, 7650, 7500, 9375, 11250, 13125,
        15000, 16250, 19500, 22750, 26000, 29250, 32500, 39000, 45500, 52000,
        58500, -1}

    '' Missing Email Address Service
    Public Shared ReadOnly MissingEmailServiceRank As Integer = 5
    Public Shared ReadOnly MissingEmailGrade_A_Percent As Double = 50.0
    Public Shared ReadOnly MissingEmailGrade_B_Percent As Double = 70.33
    Public Shared ReadOnly MissingEmailGrade_C_Percent As Double = 85.17
    Public Shared ReadOnly MissingEmailGrade_D_Percent As Double = 98.15
    Public Shared ReadOnly MissingEmailServiceName As String = "Email Finder"
    Public Shared ReadOnly MissingEmailScorecardName As String = "Missing email addresses"
    Public Shared ReadOnly MissingEmailShortDesc As String = "Use Email Finder to add email addresses on 8  to 10% of your database each year, up to 20% on first screening."
    Public Shared ReadOnly MissingEmailLongDesc As String = "Locating email addresses for older records in your database and keeping up with ever-changing addresses on those records that do include email information is difficult. Eltelix’s Email Finder can help. Match rates for Email Finder range from 8-20% of total records. Once an address is added or updated, you can send messages to the new addresses, verifying the recipients’ interest in receiving future email. Data sources for email addresses include Harris Connect."
    Public Shared ReadOnly MissingEmailProcessTime As String = "Up to 4 weeks"
    Public Shared ReadOnly MissingEmailDataType As String = "emails"
    Public Shared ReadOnly MissingEmailInfoUrl As String = "https://www.enrichment-vendor.example/nonprofit-direct-marketing/data-enrichment#emailappend"
    Public Shared ReadOnly MissingEmailAvailableText As String = "Add email addresses for 8  to 10% of your database each year, up to 20% on first screening."
    Public Shared ReadOnly MissingEmailIcon As String = "icon-email.png"

    ''' <summary>
    ''' Holds 40 ascending tiers, the longest list here and the only one starting below 25000, at
    ''' 15000.
    ''' </summary>
    Public Shared ReadOnly MissingEmailTotalRecordsArray As List(Of Integer) = New List(Of Integer) From {
        15000, 20000, 25000, 30000, 35000, 40000, 50000, 60000, 70000, 80000,
        90000, 100000, 150000, 200000, 250000, 300000, 350000, 400000, 450000, 500000,
        600000, 700000, 800000, 900000, 1000000, 1250000, 1500000, 1750000, 2000000, 2500000,
        3000000, 3500000, 4000000, 4500000, 5000000, 6000000, 7000000, 8000000, 9000000, 10000000}
    ''' <summary>
    ''' Holds 40 prices aligned by index: 15000 pairs with 750, and index 38, the 9000000 tier,
    ''' pairs with 126000 before the closing -1.
    ''' </summary>
    Public Shared ReadOnly MissingEmailServicePricesArray As List(Of Double) = New List(Of Double) From {
        750, 1000, 1250, 1500, 1750, 2000, 2250, 2400, 2600, 2800,
        3000, 3200, 3400, 3900, 4800, 5700, 6500, 7400, 8200, 8700,
        9000, 10500, 12000, 13500, 15000, 17500, 21000, 24500, 28000, 35000,
        42000, 49000, 56000, 63000, 70000, 84000, 98000, 112000, 126000, -1}

    '' Missing Gender Service
    Public Shared ReadOnly MissingGenderServiceRank As Integer = 6
    Public Shared ReadOnly MissingGenderGrade_A_Percent As Double = 9.29
    Public Shared ReadOnly MissingGenderGrade_B_Percent As Double = 24.98
    Public Shared ReadOnly MissingGenderGrade_C_Percent As Double = 57.24
    Public Shared ReadOnly MissingGenderGrade_D_Percent As Double = 96.34
    Public Shared ReadOnly MissingGenderServiceName As String = "Gender Append"
    Public Shared ReadOnly MissingGenderScorecardName As String = "Missing gender"
    Public Shared ReadOnly MissingGenderShortDesc As String = "Use Gender Append to add gender for 75 to 80% of your database in your first screening."
    Public Shared ReadOnly MissingGenderLongDesc As String = "Eltelix's Gender Append service adds gender information to your constituent records. This information enables you to better segment and target your mailings."
    Public Shared ReadOnly MissingGenderProcessTime As String = "3-5 days"
    ''' <summary>
    ''' DataType is a plural noun held as display text, such as "people" here and "addresses" or
    ''' "ages" elsewhere, not a type name.
    ''' </summary>
    Public Shared ReadOnly MissingGenderDataType As String = "people"
    Public Shared ReadOnly MissingGenderInfoUrl As String = "https://www.enrichment-vendor.example/nonprofit-direct-marketing/data-enrichment#genderappend"
    Public Shared ReadOnly MissingGenderAvailableText As String = "Add gender for 75%  to 80% of your database in your first screening."
    Public Shared ReadOnly MissingGenderIcon As String = "icon-gender.png"

    ''' <summary>
    ''' Holds the same 31 tier values as the Deceased list, and this list pairs by index with
    ''' MissingGenderServicePricesArray.
    ''' </summary>
    Public Shared ReadOnly MissingGenderTotalRecordsArray As List(Of Integer) = New List(Of Integer) From {
        50000, 75000, 100000, 150000, 200000, 250000, 300000, 350000, 400000, 450000,
        500000, 600000, 700000, 800000, 900000, 1000000, 1250000, 1500000, 1750000, 2000000,
        2500000, 3000000, 3500000, 4000000, 4500000, 5000000, 6000000, 7000000, 8000000, 9000000,
        10000000}
    ''' <summary>
    ''' Prices include halves such as 1187.5 and 1662.5, which is why the price lists are Double
    ''' rather than Integer. Index 2 pairs 100000 with 1500 and index 3 pairs 150000 with 525, so
    ''' here too a larger tier can carry a lower price.
    ''' </summary>
    Public Shared ReadOnly MissingGenderServicePricesArray As List(Of Double) = New List(Of Double) From {
        525, 1125, 1500, 525, 700, 875, 1050, 1225, 1400, 1575,
        1750, 1170, 1365, 1560, 1755, 1950, 1187.5, 1425, 1662.5, 1900,
        2375, 2850, 3325, 3800, 4275, 4750, 5700, 6650, 7600, 8550,
        -1}

    '' Missing Birthday Service
    Public Shared ReadOnly MissingBirthdayServiceRank As Integer = 7
    ''' <summary>
    ''' Birthday grades are the highest in the file, with D at 99.98, just under the top of the
    ''' 0–100 scale.
    ''' </summary>
    Public Shared ReadOnly MissingBirthdayGrade_A_Percent As Double = 56.34
    Public Shared ReadOnly MissingBirthdayGrade_B_Percent As Double = 88.68
    Public Shared ReadOnly MissingBirthdayGrade_C_Percent As Double = 98.9
    Public Shared ReadOnly MissingBirthdayGrade_D_Percent As Double = 99.98
    Public Shared ReadOnly MissingBirthdayServiceName As String = "Age Finder"
    Public Shared ReadOnly MissingBirthdayScorecardName As String = "Missing birth dates"
    Public Shared ReadOnly MissingBirthdayShortDesc As String = "Use Age Finder to add birth dates for 30 to 40% of your database in your first screening."
    Public Shared ReadOnly MissingBirthdayLongDesc As String = "Eltelix's Age Finder service compares the records in your database to a group of national consumer databases to return the birthday of the constituents. This information enables you to better target your mailings and assist with your planned giving appeals."
    Public Shared ReadOnly MissingBirthdayProcessTime As String = "3-5 days"
    Public Shared ReadOnly MissingBirthdayDataType As String = "ages"
    Public Shared ReadOnly MissingBirthdayInfoUrl As String = "https://www.enrichment-vendor.example/nonprofit-direct-marketing/data-enrichment#agefinder"
    Public Shared ReadOnly MissingBirthdayAvailableText As String = "Add birth dates for 30%  to 40% of your database in your first screening."
    Public Shared ReadOnly MissingBirthdayIcon As String = "icon-age.png"

    ''' <summary>
    ''' Holds the third copy of the 31-value tier list, read together with the price list below by
    ''' matching index.
    ''' </summary>
    Public Shared ReadOnly MissingBirthdayTotalRecordsArray As List(Of Integer) = New List(Of Integer) From {
        50000, 75000, 100000, 150000, 200000, 250000, 300000, 350000, 400000, 450000,
        500000, 600000, 700000, 800000, 900000, 1000000, 1250000, 1500000, 1750000, 2000000,
        2500000, 3000000, 3500000, 4000000, 4500000, 5000000, 6000000, 7000000, 8000000, 9000000,
        10000000}
    ''' <summary>
    ''' Holds 31 prices aligned by index: index 0 pairs 50000 with 1050, and index 29, the 9000000
    ''' tier, pairs with 49500. The -1 at index 30 sits against 10000000, as it does at the end of
    ''' every price list in this class.
    ''' </summary>
    Public Shared ReadOnly MissingBirthdayServicePricesArray As List(Of Double) = New List(Of Double) From {
        1050, 1875, 2500, 1650, 2200, 2750, 3300, 3850, 4400, 4950,
        5500, 3900, 4550, 5200, 5850, 6500, 6875, 8250, 9625, 11000,
        13750, 16500, 19250, 22000, 24750, 27500, 33000, 38500, 44000, 49500,
        -1}
End Class
End Namespace
