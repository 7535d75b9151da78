' Builds one scorecard entry for a data-quality measure from a count and a record total, with each
' derived type supplying only its class name. The constructor reads its text, grade thresholds,
' rank and price tables from a shared ServiceConstants instance, using that class name as a
' prefix. It then computes the serviceable percent, the grade from ServiceGrader and a formatted
' yearly price. CompareTo orders entries by grade rank and then by ServiceRank, so sorting a list
' of them follows that order.
Namespace Services
''' <summary>
''' Contains all the properties/methods of a base scorecard service
''' </summary>
Public MustInherit Class ServiceBase
    Implements IComparable(Of ServiceBase)

    ''' <summary>
    ''' One shared instance serves the reflective lookups of every derived type.
    ''' </summary>
    Protected Shared constants As New ServiceConstants

    Public ReadOnly ServiceClassType As String

    Public ReadOnly YearlyPriceString As String


    Public ReadOnly ServiceablePercent As Double
    Public ReadOnly ServiceableRecords As Double
    Public ReadOnly SimilarOrgPercent As Double
    Public ReadOnly Grade As String
    Public ReadOnly RecordsProcessed As Integer
    Public ReadOnly ServiceName As String 'Short Name
    Public ReadOnly ScorecardName As String ' Full name
    Public ReadOnly ShortDesc As String
    Public ReadOnly LongDesc As String
    Public ReadOnly ProcessTime As String
    Public ReadOnly DataType As String
    Public ReadOnly InfoUrl As String
    Public ReadOnly OrigAvailableText As String
    Public ReadOnly Icon As String

    Protected Property totalRecordsArray() As List(Of Integer)
    Protected Property servicePricesArray() As List(Of Double)
    Public ReadOnly Grade_A_Percent As Double
    Public ReadOnly Grade_B_Percent As Double
    Public ReadOnly Grade_C_Percent As Double
    Public ReadOnly Grade_D_Percent As Double
    Protected ReadOnly ServiceRank As Integer
    Public Overridable ReadOnly Property AvailableText() As String
        Get
            Return OrigAvailableText
        End Get
    End Property

    Public Sub New(ByVal countValue As Double, ByVal totalCount As Integer, ByVal totalRecordsForPricing As Integer, ByVal similarOrgPercent As Double)
        ' This is the runtime name of the derived class, for example "WrongAddress", so each
        ' lookup below reads a member such as WrongAddressServiceName; if a member is missing,
        ' CallByName throws.
        ServiceClassType = Me.GetType.Name
        ' Set all the shared properties first using reflection and field names like ServiceClassTypeName + service property name, ie WrongAddressName...etc
        ServiceName = CallByName(constants, ServiceClassType + "ServiceName", CallType.Get)
        ScorecardName = CallByName(constants, ServiceClassType + "ScorecardName", CallType.Get)
        ShortDesc = CallByName(constants, ServiceClassType + "ShortDesc", CallType.Get)
        LongDesc = CallByName(constants, ServiceClassType + "LongDesc", CallType.Get)
        ProcessTime = CallByName(constants, ServiceClassType + "ProcessTime", CallType.Get)
        DataType = CallByName(constants, ServiceClassType + "DataType", CallType.Get)
        InfoUrl = CallByName(constants, ServiceClassType + "InfoUrl", CallType.Get)
        OrigAvailableText = CallByName(constants, ServiceClassType + "AvailableText", CallType.Get)
        Icon = CallByName(constants, ServiceClassType + "Icon", CallType.Get)
        Grade_A_Percent = CallByName(constants, ServiceClassType + "Grade_A_Percent", CallType.Get)
        Grade_B_Percent = CallByName(constants, ServiceClassType + "Grade_B_Percent", CallType.Get)
        Grade_C_Percent = CallByName(constants, ServiceClassType + "Grade_C_Percent", CallType.Get)
        Grade_D_Percent = CallByName(constants, ServiceClassType + "Grade_D_Percent", CallType.Get)
        ServiceRank = CallByName(constants, ServiceClassType + "ServiceRank", CallType.Get)
        ' The check runs before CalcPercent, so the division there never sees a zero or negative
        ' total.
        If (totalCount <= 0) Then
            Throw New Exception("totalCount cannot be " + totalCount.ToString + ", it should be a number greater than 0")
        End If
        RecordsProcessed = totalCount
        ServiceableRecords = countValue
        ' For example, 37 serviceable records out of 1200 gives 3.08.
        ServiceablePercent = CalcPercent(countValue, totalCount)
        SimilarOrgPercent = similarOrgPercent
        ' GetGrade receives Me only after the counts, percent and grade thresholds have been
        ' assigned, so this call must stay after them.
        Grade = ServiceGrader.GetGrade(Me)
        ' GetField finds fields only, and GetValue(Nothing) reads them as Shared members, so the
        ' price tables must be declared as Shared fields named with the class prefix.
        Dim totalRecordsArrayInfo = constants.GetType.GetField(Me.GetType.Name & "TotalRecordsArray")
        Dim servicePricesArrayInfo = constants.GetType.GetField(Me.GetType.Name & "ServicePricesArray")

        ' When the tables are found they are used as they are; otherwise both lists are empty,
        ' which makes pricing return -1.
        If totalRecordsArrayInfo IsNot Nothing Or servicePricesArrayInfo IsNot Nothing Then
            totalRecordsArray = totalRecordsArrayInfo.GetValue(Nothing)
            servicePricesArray = servicePricesArrayInfo.GetValue(Nothing)
        Else
            totalRecordsArray = New List(Of Integer)
            servicePricesArray = New List(Of Double)
        End If

        ' The tables must be set before this call; the caller passes -1 when the pricing total
        ' could not be read.
        Dim yearlyPriceDbl As Double = GetYearlyPriceByRecordsProcessed(totalRecordsForPricing)

        If yearlyPriceDbl = -1 Then
            YearlyPriceString = "Contact sales for pricing"
        Else
            ' For example, 12500 formats as "$12,500 / year", using the current culture's group
            ' separator.
            YearlyPriceString = "$" & yearlyPriceDbl.ToString("#,#") & " / year"
        End If

    End Sub

    ''' <summary>
    ''' The percent is rounded to two decimals before it reaches grading and display.
    ''' </summary>
    Protected Function CalcPercent(ByVal countValue As Double, ByVal totalCount As Double) As Double
        Return Math.Round((countValue / totalCount) * 100, 2)
    End Function

    ''' <summary>
    ''' Grade rank decides first and ServiceRank breaks ties, both ascending; two entries that tie
    ''' on both compare equal.
    ''' </summary>
    Public Function CompareTo(ByVal other As ServiceBase) As Integer Implements System.IComparable(Of ServiceBase).CompareTo
        If ServiceGrader.GradeRank(Grade).CompareTo(ServiceGrader.GradeRank(other.Grade)) <> 0 Then
            Return ServiceGrader.GradeRank(Grade).CompareTo(ServiceGrader.GradeRank(other.Grade))
        ElseIf ServiceRank.CompareTo(other.ServiceRank) <> 0 Then
            Return ServiceRank.CompareTo(other.ServiceRank)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Returns the actual yearly price of the service based on totalRecordsArray and servicePricesArray
    ''' </summary>
    ''' <param name="totalRecords">count based on the active record definition</param>
    ''' <returns>-1 for price on demand</returns>
    Protected Overridable Function GetYearlyPriceByRecordsProcessed(ByVal totalRecords As Integer) As Double
        ' The two lists are parallel, so entry i of the records list is the threshold for price i;
        ' lists of different lengths throw.
        Dim count As Integer = totalRecordsArray.Count
        If count <> servicePricesArray.Count Then
            Throw New Exception()
        End If

        ' A result of -1 means no price applies, and the constructor turns it into the
        ' sales-contact text.
        If count = 0 Or totalRecords = -1 Then
            Return -1
        Else
            Dim priceLevel As Integer = 0
            Dim record As Integer

            ' The loop keeps the last threshold that totalRecords reaches and stops at the first
            ' one it does not, so thresholds must ascend. With thresholds [0, 5000, 20000] and
            ' 12000 records, it picks level 1. A total below the first threshold still gets level
            ' 0.
            For i As Integer = 0 To count - 1
                record = totalRecordsArray(i)
                If totalRecords >= record Then
                    priceLevel = i
                    Continue For
                Else
                    Exit For
                End If
            Next

            Return servicePricesArray(priceLevel)
        End If
    End Function


End Class
End Namespace
