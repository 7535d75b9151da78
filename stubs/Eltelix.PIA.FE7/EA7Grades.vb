' Stands in for the EA7 host's EASchedulingData7 (student courses), EAGradesData7 (grades) and EAGradeBookData7
' (gradebook grades) objects, kept in dbo.EA7STUDENTCOURSES, EA7STUDENTGRADES and EA7STUDENTGRADEBOOKGRADES.
Imports Eltelix.PIA.FE7
Imports Eltelix.PIA.FE7.AFNInterfaces
Imports Eltelix.PIA.EA7.EAGradesData7

Namespace EA7.EASchedulingData7

    Public Enum EEASTUDENTCOURSESFilterProperties
        EEASCFtrLaunchStatus = 0
        EEASCFtrTermId = 1
        EEASCFtrSessionId = 2
        EEASCFtrClassId = 3
    End Enum

    Public Enum EEASTUDENTCOURSESFields
        satID = 0
        stuID = 1
        stuNAME = 2
    End Enum

    Public Class cSchedulerHelper
    End Class

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F750")>
    Public Interface cEAStudentCourse
        Inherits IBBDataObject
        Sub Init(ByRef sessionContext As IBBSessionContext, ByRef parent As cEAStudentCourses, ByRef schedulerHelper As cSchedulerHelper, Optional ByVal forUpdate As Boolean = False)
        Sub Load(ByVal id As Integer, ByRef loaded As Boolean)
        ReadOnly Property Fields(ByVal field As EEASTUDENTCOURSESFields) As Object
        ReadOnly Property Grades As IBBDataCollection
    End Interface

    ''' <summary>A student's enrolment in a class for a term (dbo.EA7STUDENTCOURSES).</summary>
    <ProgId("ea7scheddata.ceastudentcourse")>
    Public Class cEAStudentCourseClass
        Inherits EEDataObject
        Implements cEAStudentCourse

        Public Sub New()
            MyBase.New("EA7STUDENTCOURSES")
            Map(EEASTUDENTCOURSESFields.satID, "EA7STUDENTCOURSESID", isKey:=True)
            Map(EEASTUDENTCOURSESFields.stuID, "EA7STUDENTSID")
            Map(EEASTUDENTCOURSESFields.stuNAME, "NAMEFORDISPLAY", isReadOnly:=True)
        End Sub

        Friend Shared ReadOnly SelectSql As String =
            "select sc.EA7STUDENTCOURSESID, sc.EA7STUDENTSID, r.NAMEFORDISPLAY from dbo.EA7STUDENTCOURSES sc " &
            "inner join dbo.EA7STUDENTS s on s.EA7STUDENTSID = sc.EA7STUDENTSID inner join dbo.EA7RECORDS r on r.EA7RECORDSID = s.EA7RECORDSID "

        Protected Overrides Function LoadSql() As String
            Return SelectSql & "where sc.EA7STUDENTCOURSESID = @p0"
        End Function

        Public Sub Init(ByRef sessionContext As IBBSessionContext, ByRef parent As cEAStudentCourses, ByRef schedulerHelper As cSchedulerHelper, Optional ByVal forUpdate As Boolean = False) Implements cEAStudentCourse.Init
            Sc = sessionContext
        End Sub

        Public Sub Load(ByVal id As Integer, ByRef loaded As Boolean) Implements cEAStudentCourse.Load
            DoLoad(id)
            loaded = True
        End Sub

        Public ReadOnly Property Fields(ByVal field As EEASTUDENTCOURSESFields) As Object Implements cEAStudentCourse.Fields
            Get
                Return GetField(field)
            End Get
        End Property

        Public ReadOnly Property Grades As IBBDataCollection Implements cEAStudentCourse.Grades
            Get
                Return New CEAGradesClass(Sc, Id)
            End Get
        End Property
    End Class

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F751")>
    Public Interface cEAStudentCourses
        Inherits IEnumerable
        Sub Init(ByRef sessionContext As IBBSessionContext, ByRef parent As IBBDataObject, ByVal parentId As Integer, Optional ByVal readOnlyMode As Boolean = False, Optional ByVal includeHistory As Boolean = False)
        ReadOnly Property FilterObject As EEFilter(Of EEASTUDENTCOURSESFilterProperties)
        Sub CloseDown()
    End Interface

    <ProgId("ea7scheddata.ceastudentcourses")>
    Public Class cEAStudentCoursesClass
        Implements cEAStudentCourses
        Private _sc As Object
        Private ReadOnly _filter As New EEFilter(Of EEASTUDENTCOURSESFilterProperties)

        Public Sub Init(ByRef sessionContext As IBBSessionContext, ByRef parent As IBBDataObject, ByVal parentId As Integer, Optional ByVal readOnlyMode As Boolean = False, Optional ByVal includeHistory As Boolean = False) Implements cEAStudentCourses.Init
            _sc = sessionContext
        End Sub

        Public ReadOnly Property FilterObject As EEFilter(Of EEASTUDENTCOURSESFilterProperties) Implements cEAStudentCourses.FilterObject
            Get
                Return _filter
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim f = _filter
            Return Db.Rows(_sc, cEAStudentCourseClass.SelectSql &
                "where (@p0 is null or sc.LAUNCHSTATUS = @p0) and (@p1 is null or sc.EA7TERMSID = @p1) and (@p2 is null or sc.EA7SESSIONSID = @p2) " &
                "and (@p3 is null or sc.EA7CLASSESID = @p3) order by r.NAMEFORDISPLAY",
                f.Value(EEASTUDENTCOURSESFilterProperties.EEASCFtrLaunchStatus, Nothing), f.Value(EEASTUDENTCOURSESFilterProperties.EEASCFtrTermId, Nothing),
                f.Value(EEASTUDENTCOURSESFilterProperties.EEASCFtrSessionId, Nothing), f.Value(EEASTUDENTCOURSESFilterProperties.EEASCFtrClassId, Nothing)).
                Select(Function(r)
                           Dim c As New cEAStudentCourseClass With {.Sc = _sc}
                           c.Fill(r)
                           Return CType(c, cEAStudentCourse)
                       End Function).GetEnumerator()
        End Function

        Public Sub CloseDown() Implements cEAStudentCourses.CloseDown
            _sc = Nothing
        End Sub
    End Class

End Namespace

Namespace EA7.EAGradesData7

    Public Enum EEASTUDENTGRADESFIELDS
        cstgSTUGRID = 0
        cstgMarkingColumnID = 1
        cstgTranslationTableEntryID = 2
        cstgGrade = 3
        cstgGradeType = 4
        cstgTranslatedGrade = 5
        cstgStudentCourseID = 6
    End Enum

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F752")>
    Public Interface CEAGrade
        Inherits IBBDataObject
        Property Fields(ByVal field As EEASTUDENTGRADESFIELDS) As Object
        ReadOnly Property StaticEntryField(ByVal field As EEASTUDENTGRADESFIELDS) As Integer
    End Interface

    ''' <summary>A student's grade in one marking column (dbo.EA7STUDENTGRADES).</summary>
    <ProgId("eagradesdata7.ceagrade")>
    Public Class CEAGradeClass
        Inherits EEDataObject
        Implements CEAGrade

        ''' <summary>The static table that names grade types.</summary>
        Friend Const GradeTypeTable As Integer = 1

        Public Sub New()
            MyBase.New("EA7STUDENTGRADES")
            Map(EEASTUDENTGRADESFIELDS.cstgSTUGRID, "EA7STUDENTGRADESID", isKey:=True)
            Map(EEASTUDENTGRADESFIELDS.cstgStudentCourseID, "EA7STUDENTCOURSESID")
            Map(EEASTUDENTGRADESFIELDS.cstgMarkingColumnID, "EA7MARKINGCOLUMNSID")
            Map(EEASTUDENTGRADESFIELDS.cstgTranslationTableEntryID, "EA7TRANSLATIONTABLEENTRIESID")
            Map(EEASTUDENTGRADESFIELDS.cstgGrade, "GRADE")
            Map(EEASTUDENTGRADESFIELDS.cstgGradeType, "GRADETYPE")
            Map(EEASTUDENTGRADESFIELDS.cstgTranslatedGrade, "TRANSLATEDGRADE", isReadOnly:=True)
        End Sub

        Friend Shared ReadOnly SelectSql As String =
            "select g.*, coalesce(e.GRADE, g.GRADE) as TRANSLATEDGRADE from dbo.EA7STUDENTGRADES g " &
            "left join dbo.EA7TRANSLATIONTABLEENTRIES e on e.EA7TRANSLATIONTABLEENTRIESID = g.EA7TRANSLATIONTABLEENTRIESID "

        Protected Overrides Function LoadSql() As String
            Return SelectSql & "where g.EA7STUDENTGRADESID = @p0"
        End Function

        Public Property Fields(ByVal field As EEASTUDENTGRADESFIELDS) As Object Implements CEAGrade.Fields
            Get
                Dim v = GetField(field)
                Return If(v Is Nothing AndAlso field = EEASTUDENTGRADESFIELDS.cstgGradeType, "", v)
            End Get
            Set(ByVal value As Object)
                SetField(field, value)
            End Set
        End Property

        ''' <summary>The static table entry (grade types) the field holds; 0 when it names none.</summary>
        Public ReadOnly Property StaticEntryField(ByVal field As EEASTUDENTGRADESFIELDS) As Integer Implements CEAGrade.StaticEntryField
            Get
                Return Convert.ToInt32(If(Db.Scalar(Sc, "select ITEMID from dbo.STATICTABLEENTRIES where TABLENUMBER = @p0 and ITEMID = @p1", GradeTypeTable, GetField(field)), 0))
            End Get
        End Property

        ''' <summary>Rule 6: a grade needs a letter grade or a translation table entry.</summary>
        Public Overrides Function Valid(ByVal ruleNumber As Integer, ByRef result As Integer) As Boolean
            result = 0
            If ruleNumber <> 6 Then Return True
            Return GetField(EEASTUDENTGRADESFIELDS.cstgTranslationTableEntryID) IsNot Nothing OrElse Not String.IsNullOrWhiteSpace(CStr(GetField(EEASTUDENTGRADESFIELDS.cstgGrade)))
        End Function

        Friend Sub SaveRecord()
            DoSave()
            DoLoad(Id)
        End Sub

        Friend Sub DeleteRecord()
            DoDelete()
        End Sub
    End Class

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F753")>
    Public Interface CEAGrades
        Inherits IBBDataCollection
        Function IsMember(ByVal id As Integer) As Boolean
        Function Item(ByVal key As String) As CEAGrade
        Function Add() As CEAGrade
        Sub Remove(ByVal grade As CEAGrade)
        Sub Save()
        Sub CloseDown()
    End Interface

    ''' <summary>The grades of one student course.</summary>
    <ProgId("eagradesdata7.ceagrades")>
    Public Class CEAGradesClass
        Implements CEAGrades
        Private _sc As Object
        Private ReadOnly _studentCourseId As Integer
        Private ReadOnly _items As New List(Of CEAGradeClass)
        Private ReadOnly _removed As New List(Of CEAGradeClass)

        Public Sub New()
        End Sub

        Friend Sub New(ByVal sc As Object, ByVal studentCourseId As Integer)
            _sc = sc
            _studentCourseId = studentCourseId
            For Each r In Db.Rows(sc, CEAGradeClass.SelectSql & "where g.EA7STUDENTCOURSESID = @p0 order by g.EA7STUDENTGRADESID", studentCourseId)
                Dim g As New CEAGradeClass With {.Sc = sc}
                g.Fill(r)
                _items.Add(g)
            Next
        End Sub

        Public Function IsMember(ByVal id As Integer) As Boolean Implements CEAGrades.IsMember
            Return _items.Any(Function(g) g.Id = id)
        End Function

        Public Function Item(ByVal key As String) As CEAGrade Implements CEAGrades.Item
            Return _items.FirstOrDefault(Function(g) g.Id.ToString() = key)
        End Function

        Public Function Add() As CEAGrade Implements CEAGrades.Add
            Dim g As New CEAGradeClass With {.Sc = _sc}
            g.Fields(EEASTUDENTGRADESFIELDS.cstgStudentCourseID) = _studentCourseId
            _items.Add(g)
            Return g
        End Function

        Public Sub Remove(ByVal grade As CEAGrade) Implements CEAGrades.Remove
            Dim g = DirectCast(grade, CEAGradeClass)
            _items.Remove(g)
            If g.Id <> 0 Then _removed.Add(g)
        End Sub

        Public Sub Save() Implements CEAGrades.Save
            For Each g In _removed
                g.DeleteRecord()
            Next
            _removed.Clear()
            For Each g In _items.Where(Function(x) x.Id = 0 OrElse x.Dirty).ToList()
                g.SaveRecord()
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.Cast(Of CEAGrade)().ToList().GetEnumerator()
        End Function

        Public Sub CloseDown() Implements CEAGrades.CloseDown
            _sc = Nothing
        End Sub
    End Class

End Namespace

Namespace EA7.EAGradeBookData7

    Public Enum eEAStudentGradebookGradeFields
        ssgbgSTUDENTGRADEBOOKGRADEID = 0
        ssgbgClassesID = 1
        ssgbgMarkingColumnsID = 2
        ssgbgScheduledClassID = 3
        ssgbgCourseGradingInfoGradeID = 4
        ssgbgStudentID = 5
        ssgbgGrade = 6
        ssgbgLastUpdateDate = 7
    End Enum

    Public Enum TopViewFilter_EAStudentGradebookGrade
        byStudent = 0
    End Enum

    Public Class cEAGradeBookRows
    End Class

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F754")>
    Public Interface cEAStudGradebookGrade
        Inherits IBBDataObject
        Sub Init(ByRef sessionContext As IBBSessionContext)
        Property Fields(ByVal field As eEAStudentGradebookGradeFields) As Object
        Sub Save()
    End Interface

    ''' <summary>A faculty gradebook grade (dbo.EA7STUDENTGRADEBOOKGRADES).</summary>
    <ProgId("eagradebookdata7.ceastudgradebookgrade")>
    Public Class cEAStudGradebookGradeClass
        Inherits EEDataObject
        Implements cEAStudGradebookGrade

        Public Sub New()
            MyBase.New("EA7STUDENTGRADEBOOKGRADES")
            Map(eEAStudentGradebookGradeFields.ssgbgSTUDENTGRADEBOOKGRADEID, "EA7STUDENTGRADEBOOKGRADESID", isKey:=True)
            Map(eEAStudentGradebookGradeFields.ssgbgClassesID, "EA7CLASSESID")
            Map(eEAStudentGradebookGradeFields.ssgbgMarkingColumnsID, "EA7MARKINGCOLUMNSID")
            Map(eEAStudentGradebookGradeFields.ssgbgScheduledClassID, "EA7STUDENTCOURSESID")
            Map(eEAStudentGradebookGradeFields.ssgbgCourseGradingInfoGradeID, "EA7COURSEGRADINGINFOGRADESID")
            Map(eEAStudentGradebookGradeFields.ssgbgStudentID, "EA7STUDENTSID")
            Map(eEAStudentGradebookGradeFields.ssgbgGrade, "GRADE")
            Map(eEAStudentGradebookGradeFields.ssgbgLastUpdateDate, "LASTUPDATEDATE")
        End Sub

        Public Sub Init(ByRef sessionContext As IBBSessionContext) Implements cEAStudGradebookGrade.Init
            Sc = sessionContext
        End Sub

        Public Property Fields(ByVal field As eEAStudentGradebookGradeFields) As Object Implements cEAStudGradebookGrade.Fields
            Get
                Return GetField(field)
            End Get
            Set(ByVal value As Object)
                SetField(field, value)
            End Set
        End Property

        Protected Overrides Sub OnSave()
            SetField(eEAStudentGradebookGradeFields.ssgbgLastUpdateDate, Date.Now)
        End Sub

        Public Sub Save() Implements cEAStudGradebookGrade.Save
            DoSave()
        End Sub
    End Class

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F755")>
    Public Interface cEAStudGradeBookGrades
        Inherits IEnumerable
        Sub Init(ByRef sessionContext As IBBSessionContext, ByVal classId As Integer, ByVal markingColumnId As Integer, ByVal readOnlyMode As Boolean,
                 ByVal view As TopViewFilter_EAStudentGradebookGrade, ByRef rows As cEAGradeBookRows, ByVal studentId As Integer, ByVal includeDropped As Boolean)
        Function Item(ByVal key As String) As cEAStudGradebookGrade
        Sub CloseDown()
    End Interface

    ''' <summary>The gradebook grades of one class and marking column.</summary>
    <ProgId("eagradebookdata7.ceastudgradebookgrades")>
    Public Class cEAStudGradeBookGradesClass
        Implements cEAStudGradeBookGrades
        Private _sc As Object
        Private ReadOnly _items As New List(Of cEAStudGradebookGradeClass)

        Public Sub Init(ByRef sessionContext As IBBSessionContext, ByVal classId As Integer, ByVal markingColumnId As Integer, ByVal readOnlyMode As Boolean,
                        ByVal view As TopViewFilter_EAStudentGradebookGrade, ByRef rows As cEAGradeBookRows, ByVal studentId As Integer, ByVal includeDropped As Boolean) Implements cEAStudGradeBookGrades.Init
            _sc = sessionContext
            For Each r In Db.Rows(_sc, "select * from dbo.EA7STUDENTGRADEBOOKGRADES where EA7CLASSESID = @p0 and EA7MARKINGCOLUMNSID = @p1 and (@p2 = 0 or EA7STUDENTSID = @p2) order by EA7STUDENTSID",
                                  classId, markingColumnId, studentId)
                Dim g As New cEAStudGradebookGradeClass With {.Sc = _sc}
                g.Fill(r)
                _items.Add(g)
            Next
        End Sub

        Public Function Item(ByVal key As String) As cEAStudGradebookGrade Implements cEAStudGradeBookGrades.Item
            Return _items.FirstOrDefault(Function(g) g.Id.ToString() = key)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.Cast(Of cEAStudGradebookGrade)().ToList().GetEnumerator()
        End Function

        Public Sub CloseDown() Implements cEAStudGradeBookGrades.CloseDown
            _sc = Nothing
        End Sub
    End Class

End Namespace
