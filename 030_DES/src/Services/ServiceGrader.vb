' Turns a service's serviceable percentage into one letter by stepping between per-grade
' thresholds, and maps letters to a sort rank and to grade points. GetOverallGrade averages
' GradePoints over each service's Grade, and GetFinalGrade turns that average into a letter with
' plus or minus. The "@" and "E" characters sit one step past A and D, so GetGrade can step beyond
' either end and read that step as the end of the walk.
Namespace Services
''' <summary>
''' ServiceGrader contains functions for calculating letter grades for services and sets of services
''' </summary>
Public Class ServiceGrader
    Protected Shared ReadOnly GRADE_A_ As Char = "@"c
    Protected Shared ReadOnly GRADE_E As Char = "E"c
    Protected Shared ReadOnly GRADE_A As Char = "A"c
    Protected Shared ReadOnly GRADE_B As Char = "B"c
    Protected Shared ReadOnly GRADE_C As Char = "C"c
    Protected Shared ReadOnly GRADE_D As Char = "D"c
    Protected Shared ReadOnly GRADE_F As Char = "F"c
    Protected Shared ReadOnly GradeOrder As New Dictionary(Of String, Integer) From {
        {GRADE_A, 4},
        {GRADE_B, 3},
        {GRADE_C, 2},
        {GRADE_D, 1},
        {GRADE_F, 0}
        }

    ''' <summary>
    ''' Starting at C, a percentage at or below a grade's threshold moves one letter toward A, and
    ''' one above it moves toward D. The walk stops when it turns back, or when it steps past A ("@"
    ''' gives A) or past D ("E" gives F). With thresholds A=2, B=5, C=10, D=20: 7 goes C, B, back to
    ''' C and stops at C; 1 goes C, B, A, "@" and gives A; 25 goes C, D, E and gives F.
    ''' </summary>
    Public Shared Function GetGrade(service As ServiceBase) As Char
        Dim serviceablePercent As Double = service.ServiceablePercent
        Dim gradesToCheck As Dictionary(Of String, Double)
        Dim myGrade As Char
        Dim finalGrade As Char = Nothing

        myGrade = GRADE_C   'Start at Grade C, work up or down from there
        Dim prevMinimumGradePercent As Double = -1
        Dim minimumGradePercent As Double

        gradesToCheck = New Dictionary(Of String, Double) From {
            {GRADE_A, service.Grade_A_Percent},
            {GRADE_B, service.Grade_B_Percent},
            {GRADE_C, service.Grade_C_Percent},
            {GRADE_D, service.Grade_D_Percent}}

        If gradesToCheck IsNot Nothing Then
            ' finalGrade starts as the null character, so the loop runs until a branch assigns a
            ' letter or the Exit Do below ends it.
            Do While finalGrade = ControlChars.NullChar
                'is there no minimum percent for this grade
                If Not gradesToCheck.TryGetValue(myGrade, minimumGradePercent) Then
                    'grade E has no minimum percent
                    If myGrade = GRADE_E Then
                        finalGrade = GRADE_F
                    ElseIf myGrade = GRADE_A_ Then
                        finalGrade = GRADE_A
                    End If
                    Exit Do
                End If

                If serviceablePercent <= minimumGradePercent Then
                    If (serviceablePercent <= prevMinimumGradePercent) Or (prevMinimumGradePercent = -1) Then
                        myGrade = Chr(Asc(myGrade) - 1)
                        prevMinimumGradePercent = minimumGradePercent
                    ElseIf serviceablePercent > prevMinimumGradePercent Then
                        finalGrade = myGrade
                    End If
                ElseIf serviceablePercent > minimumGradePercent Then
                    If (serviceablePercent > minimumGradePercent) Or (prevMinimumGradePercent = -1) Then
                        myGrade = Chr(Asc(myGrade) + 1)
                        prevMinimumGradePercent = minimumGradePercent
                    ElseIf serviceablePercent <= prevMinimumGradePercent Then
                        finalGrade = myGrade
                    End If
                End If
            Loop
        End If
        Return finalGrade
    End Function

    Public Shared Function GradeRank(grade As Char) As Integer
        If Not GradeOrder.ContainsKey(grade) Then
            ' Letters outside A to F, such as "E" or "@", get one more than the count of known
            ' grades, 6, which ranks above A's 4.
            Return GradeOrder.Count + 1
        End If
        Return GradeOrder.Item(grade)
    End Function

    ''' <summary>
    ''' Each letter but A sits in the middle of its plain band in GetFinalGrade (B=3.5 lies inside
    ''' 3.3 to 3.7). A sits at the top, 4.5, and unknown characters score 0.
    ''' </summary>
    Public Shared Function GradePoints(grade As Char) As Double
        Dim points As Double = 0
        Select Case grade
            Case GRADE_A
                points = 4.5
            Case GRADE_B
                points = 3.5
            Case GRADE_C
                points = 2.5
            Case GRADE_D
                points = 1.5
            Case GRADE_F
                points = 0.5
            Case Else
                points = 0.0
        End Select
        Return points
    End Function


    Public Shared Function GetOverallGrade(serviceList As List(Of ServiceBase)) As String
        Dim total As Double = 0.0
        For Each service As ServiceBase In serviceList
            total += ServiceGrader.GradePoints(service.Grade)
        Next
        ' Grades A, B and C average (4.5+3.5+2.5)/3 = 3.5, which is reported as "B". An empty list
        ' gives 0.0 divided by 0, which is NaN and falls through to "F".
        Return GetFinalGrade(total / serviceList.Count)
    End Function

    Public Shared Function GetFinalGrade(finalScore As Double) As String
        Dim letterGrade As String = Nothing

        ' Cases are tested top down and adjacent ranges share end points, so a boundary takes the
        ' higher band: 4.3 is "A" and 4.0 is "A-". Anything below 1.0 or above 4.5 is "F".
        Select Case finalScore
            Case 4.3 To 4.5
                letterGrade = "A"
            Case 4.0 To 4.3
                letterGrade = "A-"
            Case 3.7 To 4.0
                letterGrade = "B+"
            Case 3.3 To 3.7
                letterGrade = "B"
            Case 3.0 To 3.3
                letterGrade = "B-"
            Case 2.7 To 3.0
                letterGrade = "C+"
            Case 2.3 To 2.7
                letterGrade = "C"
            Case 2.0 To 2.3
                letterGrade = "C-"
            Case 1.7 To 2.0
                letterGrade = "D+"
            Case 1.3 To 1.7
                letterGrade = "D"
            Case 1.0 To 1.3
                letterGrade = "D-"
            Case Else
                letterGrade = "F"
        End Select

        Return letterGrade
    End Function
End Class
End Namespace
