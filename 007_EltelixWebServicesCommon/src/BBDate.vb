' Turns a DateTime, DBNull, Nothing or text into a UTC-kind date plus flags saying whether the
' value existed and whether its month and day were given. Text without slashes is read as yyyy,
' yyyyMM or yyyyMMdd; text with slashes is parsed by Convert.ToDateTime. GetEndDate uses the flags
' to give the exclusive end of the period the value covers, and TryConvert lets dynamic code cast
' the wrapper to Date. Missing or invalid input yields DateTime.MinValue with Exists false.
Imports System.Dynamic

Public NotInheritable Class BBDate
    Inherits DynamicObject

    Sub New(dateObject As Object)
        _exists = True

        If dateObject Is Nothing Then
            _date = DateTime.SpecifyKind(DateTime.MinValue, DateTimeKind.Utc)
            _exists = False
        ElseIf dateObject Is DBNull.Value Then
            _date = DateTime.SpecifyKind(DateTime.MinValue, DateTimeKind.Utc)
            _exists = False
        ElseIf TypeOf dateObject Is DateTime Then
            ' SpecifyKind only relabels the kind as UTC; the clock time is kept, not converted.
            _date = DateTime.SpecifyKind(Convert.ToDateTime(dateObject), DateTimeKind.Utc)
            _monthExists = True
            _dayExists = True
        ElseIf TypeOf dateObject Is String Then
            Dim stringDate = Convert.ToString(dateObject)
            Dim slashCount = stringDate.Count(Function(chars) chars = "/"c)

            If slashCount = 0 Then
                'no slashes
                Dim stringYear As String
                Dim stringMonth As String
                Dim stringDay As String

                Dim intYear As Integer = 0
                Dim intMonth As Integer = 0
                Dim intDay As Integer = 0

                ' Year only: for example "2023" becomes 2023-01-01 with IsPartial set and neither
                ' month nor day flagged.
                If stringDate.Length = 4 Then
                    stringYear = stringDate

                    If Integer.TryParse(stringYear, intYear) AndAlso intYear >= 1 Then
                        _date = DateTime.SpecifyKind(New DateTime(intYear, 1, 1), DateTimeKind.Utc)
                        _isPartial = True
                    Else
                        _date = DateTime.SpecifyKind(DateTime.MinValue, DateTimeKind.Utc)
                        _exists = False
                    End If

                ElseIf stringDate.Length = 6 Then
                    stringYear = stringDate.Substring(0, 4)
                    stringMonth = stringDate.Substring(4, 2)

                    ' The plain And makes both TryParse calls run; the AndAlso range checks then
                    ' reject years below 1 and months outside 1 to 12.
                    If Integer.TryParse(stringYear, intYear) And Integer.TryParse(stringMonth, intMonth) AndAlso intYear >= 1 AndAlso intMonth >= 1 AndAlso intMonth <= 12 Then
                        _date = DateTime.SpecifyKind(New DateTime(intYear, intMonth, 1), DateTimeKind.Utc)
                        _isPartial = True
                        _monthExists = True
                    Else
                        _date = DateTime.SpecifyKind(DateTime.MinValue, DateTimeKind.Utc)
                        _exists = False
                    End If

                ElseIf stringDate.Length = 8 Then
                    stringYear = stringDate.Substring(0, 4)
                    stringMonth = stringDate.Substring(4, 2)
                    stringDay = stringDate.Substring(6, 2)

                    ' The range checks must come before DaysInMonth because it throws on an
                    ' invalid month; "20230230" fails since February 2023 has 28 days.
                    If Integer.TryParse(stringYear, intYear) And Integer.TryParse(stringMonth, intMonth) And Integer.TryParse(stringDay, intDay) AndAlso intYear >= 1 AndAlso intMonth >= 1 AndAlso intMonth <= 12 AndAlso intDay >= 1 AndAlso intDay <= DateTime.DaysInMonth(intYear, intMonth) Then
                        _date = DateTime.SpecifyKind(New DateTime(intYear, intMonth, intDay), DateTimeKind.Utc)
                        _monthExists = True
                        _dayExists = True
                    Else
                        _date = DateTime.SpecifyKind(DateTime.MinValue, DateTimeKind.Utc)
                        _exists = False
                    End If

                Else
                    _date = DateTime.SpecifyKind(DateTime.MinValue, DateTimeKind.Utc)
                    _exists = False
                End If

            ElseIf slashCount = 1 Then
                'one slash
                _date = DateTime.SpecifyKind(Convert.ToDateTime(stringDate), DateTimeKind.Utc)
                ' Text with one slash counts as month and year, so only the month flag is set; if
                ' Convert.ToDateTime cannot parse the text, its exception propagates out of the
                ' constructor.
                _monthExists = True
                _isPartial = True
            ElseIf slashCount > 1 Then
                ' Text with two or more slashes is parsed as a full date, with the same exception
                ' on unparseable input.
                _date = DateTime.SpecifyKind(Convert.ToDateTime(stringDate), DateTimeKind.Utc)
                _monthExists = True
                _dayExists = True
            Else
                _date = DateTime.SpecifyKind(DateTime.MinValue, DateTimeKind.Utc)
                _exists = False
            End If
        Else
            _date = DateTime.SpecifyKind(DateTime.MinValue, DateTimeKind.Utc)
            _exists = False
        End If
    End Sub

    Public ReadOnly Property [Date] As Date
        Get
            Return _date
        End Get
    End Property

    Public ReadOnly Property Exists As Boolean
        Get
            Return _exists
        End Get
    End Property

    Public ReadOnly Property IsPartial As Boolean
        Get
            Return _isPartial
        End Get
    End Property

    Public ReadOnly Property DayExists As Boolean
        Get
            Return _dayExists
        End Get
    End Property

    Public ReadOnly Property MonthExists As Boolean
        Get
            Return _monthExists
        End Get
    End Property

    ''' <summary>
    ''' Returns the exclusive end of the covered period: a full date returns itself, "202302" gives
    ''' 2023-03-01, and "2023" gives 2024-01-01. A value that does not exist has no flags set, so it
    ''' returns MinValue plus one year.
    ''' </summary>
    Public Function GetEndDate() As Date
        If _dayExists Then
            Return _date
        ElseIf _monthExists Then
            Return _date.Date.AddMonths(1)
        Else
            Return _date.Date.AddYears(1)
        End If
    End Function

    Private _date As Date
    Private _exists As Boolean
    ''' <summary>
    ''' True only for year-only, year-month and one-slash inputs; full dates leave it false.
    ''' </summary>
    Private _isPartial As Boolean
    Private _dayExists As Boolean
    Private _monthExists As Boolean

    Public Overrides Function TryConvert(binder As ConvertBinder, ByRef result As Object) As Boolean
        If binder.Type Is GetType(Date) Then
            result = _date
            Return True
        End If

        Return MyBase.TryConvert(binder, result)
    End Function
End Class
