' Stands in for the EA7 host libraries (EAAttendanceData7, EASchedulingData7, EAGradesData7, EAGradeBookData7):
' attendance, student courses, grades and gradebook grades, kept in the EE database's EA7 tables.
Imports Eltelix.PIA.FE7
Imports Eltelix.PIA.FE7.AFNInterfaces

Namespace EA7.EAAttendanceData7

    Public Enum EEAATTENDANCEBYCLASSFields
        EEAATTENDANCEBYCLASSFields_EA7AttendanceByClassID = 0
        EEAATTENDANCEBYCLASSFields_EA7StudentID = 1
        EEAATTENDANCEBYCLASSFields_EA7ClassTermMeetingID = 2
        EEAATTENDANCEBYCLASSFields_EA7AttendanceCodeID = 3
        EEAATTENDANCEBYCLASSFields_AttendanceDate = 4
    End Enum

    Public Enum EEAATTENDANCEBYDAYFields
        EEAATTENDANCEBYDAYFields_EA7AttendanceByDayID = 0
        EEAATTENDANCEBYDAYFields_EA7StudentID = 1
        EEAATTENDANCEBYDAYFields_EA7AttendanceCodeID = 2
        EEAATTENDANCEBYDAYFields_AttendanceDate = 3
    End Enum

    Public Enum EEAEXTENDEDCLASSATTENDANCEFields
        EEAEXTENDEDCLASSATTENDANCEFields_EA7AttendanceByClassID = 0
        EEAEXTENDEDCLASSATTENDANCEFields_EA7StudentID = 1
        EEAEXTENDEDCLASSATTENDANCEFields_EA7ClassTermMeetingID = 2
        EEAEXTENDEDCLASSATTENDANCEFields_EA7AttendanceCodeID = 3
        EEAEXTENDEDCLASSATTENDANCEFields_AttendanceDate = 4
        EEAEXTENDEDCLASSATTENDANCEFields_AttendanceCode = 5
        EEAEXTENDEDCLASSATTENDANCEFields_NameForDisplay = 6
    End Enum

    Public Enum EEAEXTENDEDDAYATTENDANCEFields
        EEAEXTENDEDDAYATTENDANCEFields_EA7AttendanceByDayID = 0
        EEAEXTENDEDDAYATTENDANCEFields_EA7StudentID = 1
        EEAEXTENDEDDAYATTENDANCEFields_EA7AttendanceCodeID = 2
        EEAEXTENDEDDAYATTENDANCEFields_AttendanceDate = 3
        EEAEXTENDEDDAYATTENDANCEFields_AttendanceCode = 4
        EEAEXTENDEDDAYATTENDANCEFields_NameForDisplay = 5
    End Enum

    Public Enum EAEXTENDEDCLASSATTENDANCEFilterProperties
        EEAEXTENDEDCLASSATTENDANCEFilterProperties_EA7ClassTermID = 0
        EEAEXTENDEDCLASSATTENDANCEFilterProperties_StartDate = 1
        EEAEXTENDEDCLASSATTENDANCEFilterProperties_EndDate = 2
        EEAEXTENDEDCLASSATTENDANCEFilterProperties_IncludeInactive = 3
    End Enum

    Public Enum EAEXTENDEDDAYATTENDANCEFilterProperties
        EEAEXTENDEDDAYATTENDANCEFilterProperties_EA7ClassTermID = 0
        EEAEXTENDEDDAYATTENDANCEFilterProperties_StartDate = 1
        EEAEXTENDEDDAYATTENDANCEFilterProperties_EndDate = 2
        EEAEXTENDEDDAYATTENDANCEFilterProperties_IncludeInactive = 3
    End Enum

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F740")>
    Public Interface cEAClassAttendance
        Inherits IBBDataObject
        Sub Init(ByRef sessionContext As IBBSessionContext)
        Sub Load(ByVal id As Integer, Optional ByVal forUpdate As Boolean = False)
        Property Fields(ByVal field As EEAATTENDANCEBYCLASSFields) As Object
        Sub Save()
        Sub Delete()
    End Interface

    ''' <summary>One class-meeting attendance entry (dbo.EA7ATTENDANCEBYCLASS).</summary>
    <ProgId("eaattendancedata7.ceaclassattendance")>
    Public Class cEAClassAttendanceClass
        Inherits EEDataObject
        Implements cEAClassAttendance

        Public Sub New()
            MyBase.New("EA7ATTENDANCEBYCLASS")
            Map(EEAATTENDANCEBYCLASSFields.EEAATTENDANCEBYCLASSFields_EA7AttendanceByClassID, "EA7ATTENDANCEBYCLASSID", isKey:=True)
            Map(EEAATTENDANCEBYCLASSFields.EEAATTENDANCEBYCLASSFields_EA7StudentID, "EA7STUDENTSID")
            Map(EEAATTENDANCEBYCLASSFields.EEAATTENDANCEBYCLASSFields_EA7ClassTermMeetingID, "EA7CLASSTERMMEETINGSID")
            Map(EEAATTENDANCEBYCLASSFields.EEAATTENDANCEBYCLASSFields_EA7AttendanceCodeID, "EA7ATTENDANCECODESID")
            Map(EEAATTENDANCEBYCLASSFields.EEAATTENDANCEBYCLASSFields_AttendanceDate, "ATTENDANCEDATE")
        End Sub

        Public Sub Init(ByRef sessionContext As IBBSessionContext) Implements cEAClassAttendance.Init
            Sc = sessionContext
        End Sub

        Public Sub Load(ByVal id As Integer, Optional ByVal forUpdate As Boolean = False) Implements cEAClassAttendance.Load
            DoLoad(id)
        End Sub

        Public Property Fields(ByVal field As EEAATTENDANCEBYCLASSFields) As Object Implements cEAClassAttendance.Fields
            Get
                Return GetField(field)
            End Get
            Set(ByVal value As Object)
                SetField(field, value)
            End Set
        End Property

        Public Sub Save() Implements cEAClassAttendance.Save
            DoSave()
        End Sub

        Public Sub Delete() Implements cEAClassAttendance.Delete
            DoDelete()
        End Sub
    End Class

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F741")>
    Public Interface cEADayAttendance
        Inherits IBBDataObject
        Sub Init(ByRef sessionContext As IBBSessionContext)
        Sub Load(ByVal id As Integer, Optional ByVal forUpdate As Boolean = False)
        Property Fields(ByVal field As EEAATTENDANCEBYDAYFields) As Object
        Sub Save()
        Sub Delete()
    End Interface

    ''' <summary>One whole-day attendance entry (dbo.EA7ATTENDANCEBYDAY).</summary>
    <ProgId("eaattendancedata7.ceadayattendance")>
    Public Class cEADayAttendanceClass
        Inherits EEDataObject
        Implements cEADayAttendance

        Public Sub New()
            MyBase.New("EA7ATTENDANCEBYDAY")
            Map(EEAATTENDANCEBYDAYFields.EEAATTENDANCEBYDAYFields_EA7AttendanceByDayID, "EA7ATTENDANCEBYDAYID", isKey:=True)
            Map(EEAATTENDANCEBYDAYFields.EEAATTENDANCEBYDAYFields_EA7StudentID, "EA7STUDENTSID")
            Map(EEAATTENDANCEBYDAYFields.EEAATTENDANCEBYDAYFields_EA7AttendanceCodeID, "EA7ATTENDANCECODESID")
            Map(EEAATTENDANCEBYDAYFields.EEAATTENDANCEBYDAYFields_AttendanceDate, "ATTENDANCEDATE")
        End Sub

        Public Sub Init(ByRef sessionContext As IBBSessionContext) Implements cEADayAttendance.Init
            Sc = sessionContext
        End Sub

        Public Sub Load(ByVal id As Integer, Optional ByVal forUpdate As Boolean = False) Implements cEADayAttendance.Load
            DoLoad(id)
        End Sub

        Public Property Fields(ByVal field As EEAATTENDANCEBYDAYFields) As Object Implements cEADayAttendance.Fields
            Get
                Return GetField(field)
            End Get
            Set(ByVal value As Object)
                SetField(field, value)
            End Set
        End Property

        Public Sub Save() Implements cEADayAttendance.Save
            DoSave()
        End Sub

        Public Sub Delete() Implements cEADayAttendance.Delete
            DoDelete()
        End Sub
    End Class

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F742")>
    Public Interface cExClassAttend
        Inherits IBBDataObject
        ReadOnly Property Fields(ByVal field As EEAEXTENDEDCLASSATTENDANCEFields) As Object
    End Interface

    Public Class cExClassAttendClass
        Inherits EEViewRow
        Implements cExClassAttend

        Friend Sub New(ByVal row As Dictionary(Of String, Object))
            MyBase.New(row)
        End Sub

        Public ReadOnly Property Fields(ByVal field As EEAEXTENDEDCLASSATTENDANCEFields) As Object Implements cExClassAttend.Fields
            Get
                Return GetField(field)
            End Get
        End Property
    End Class

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F743")>
    Public Interface cExDayAttendance
        Inherits IBBDataObject
        ReadOnly Property Fields(ByVal field As EEAEXTENDEDDAYATTENDANCEFields) As Object
    End Interface

    Public Class cExDayAttendanceClass
        Inherits EEViewRow
        Implements cExDayAttendance

        Friend Sub New(ByVal row As Dictionary(Of String, Object))
            MyBase.New(row)
        End Sub

        Public ReadOnly Property Fields(ByVal field As EEAEXTENDEDDAYATTENDANCEFields) As Object Implements cExDayAttendance.Fields
            Get
                Return GetField(field)
            End Get
        End Property
    End Class

    ''' <summary>Class-meeting attendance of one class term between two dates, with code and student name.</summary>
    Public Class cEAExtendedClassAttendances
        Implements IEnumerable
        Private ReadOnly _sc As Object
        Public ReadOnly FilterObject As New EEFilter(Of EAEXTENDEDCLASSATTENDANCEFilterProperties)

        Friend Sub New(ByVal sc As Object)
            _sc = sc
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim f = FilterObject
            Return Db.Rows(_sc,
                "select a.EA7ATTENDANCEBYCLASSID as EA7AttendanceByClassID, a.EA7STUDENTSID as EA7StudentID, a.EA7CLASSTERMMEETINGSID as EA7ClassTermMeetingID, " &
                "a.EA7ATTENDANCECODESID as EA7AttendanceCodeID, a.ATTENDANCEDATE as AttendanceDate, c.ATTENDANCECODE as AttendanceCode, r.NAMEFORDISPLAY as NameForDisplay " &
                "from dbo.EA7ATTENDANCEBYCLASS a inner join dbo.EA7CLASSTERMMEETINGS m on m.EA7CLASSTERMMEETINGSID = a.EA7CLASSTERMMEETINGSID " &
                "inner join dbo.EA7ATTENDANCECODES c on c.EA7ATTENDANCECODESID = a.EA7ATTENDANCECODESID " &
                "inner join dbo.EA7STUDENTS s on s.EA7STUDENTSID = a.EA7STUDENTSID inner join dbo.EA7RECORDS r on r.EA7RECORDSID = s.EA7RECORDSID " &
                "where m.EA7CLASSTERMSID = @p0 and a.ATTENDANCEDATE >= @p1 and a.ATTENDANCEDATE <= @p2 and (@p3 <> 0 or c.INACTIVE = 0) " &
                "order by a.ATTENDANCEDATE, r.NAMEFORDISPLAY",
                f.Value(EAEXTENDEDCLASSATTENDANCEFilterProperties.EEAEXTENDEDCLASSATTENDANCEFilterProperties_EA7ClassTermID, 0),
                f.Value(EAEXTENDEDCLASSATTENDANCEFilterProperties.EEAEXTENDEDCLASSATTENDANCEFilterProperties_StartDate, Date.MinValue),
                f.Value(EAEXTENDEDCLASSATTENDANCEFilterProperties.EEAEXTENDEDCLASSATTENDANCEFilterProperties_EndDate, Date.MaxValue),
                f.Value(EAEXTENDEDCLASSATTENDANCEFilterProperties.EEAEXTENDEDCLASSATTENDANCEFilterProperties_IncludeInactive, 0)).
                Select(Function(r) CType(New cExClassAttendClass(r), cExClassAttend)).GetEnumerator()
        End Function
    End Class

    ''' <summary>Whole-day attendance of the students on one class term between two dates.</summary>
    Public Class cEAExtendedDayAttendances
        Implements IEnumerable
        Private ReadOnly _sc As Object
        Public ReadOnly FilterObject As New EEFilter(Of EAEXTENDEDDAYATTENDANCEFilterProperties)

        Friend Sub New(ByVal sc As Object)
            _sc = sc
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim f = FilterObject
            Return Db.Rows(_sc,
                "select d.EA7ATTENDANCEBYDAYID as EA7AttendanceByDayID, d.EA7STUDENTSID as EA7StudentID, d.EA7ATTENDANCECODESID as EA7AttendanceCodeID, " &
                "d.ATTENDANCEDATE as AttendanceDate, c.ATTENDANCECODE as AttendanceCode, r.NAMEFORDISPLAY as NameForDisplay " &
                "from dbo.EA7ATTENDANCEBYDAY d inner join dbo.EA7ATTENDANCECODES c on c.EA7ATTENDANCECODESID = d.EA7ATTENDANCECODESID " &
                "inner join dbo.EA7STUDENTS s on s.EA7STUDENTSID = d.EA7STUDENTSID inner join dbo.EA7RECORDS r on r.EA7RECORDSID = s.EA7RECORDSID " &
                "where d.EA7STUDENTSID in (select sc.EA7STUDENTSID from dbo.EA7STUDENTCOURSES sc inner join dbo.EA7CLASSTERMS ct " &
                "on ct.EA7CLASSESID = sc.EA7CLASSESID and ct.EA7TERMSID = sc.EA7TERMSID where ct.EA7CLASSTERMSID = @p0) " &
                "and d.ATTENDANCEDATE >= @p1 and d.ATTENDANCEDATE <= @p2 and (@p3 <> 0 or c.INACTIVE = 0) " &
                "order by d.ATTENDANCEDATE, r.NAMEFORDISPLAY",
                f.Value(EAEXTENDEDDAYATTENDANCEFilterProperties.EEAEXTENDEDDAYATTENDANCEFilterProperties_EA7ClassTermID, 0),
                f.Value(EAEXTENDEDDAYATTENDANCEFilterProperties.EEAEXTENDEDDAYATTENDANCEFilterProperties_StartDate, Date.MinValue),
                f.Value(EAEXTENDEDDAYATTENDANCEFilterProperties.EEAEXTENDEDDAYATTENDANCEFilterProperties_EndDate, Date.MaxValue),
                f.Value(EAEXTENDEDDAYATTENDANCEFilterProperties.EEAEXTENDEDDAYATTENDANCEFilterProperties_IncludeInactive, 0)).
                Select(Function(r) CType(New cExDayAttendanceClass(r), cExDayAttendance)).GetEnumerator()
        End Function
    End Class

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F744")>
    Public Interface cEAClassAttendances
        Sub Init(ByRef sessionContext As IBBSessionContext, Optional ByVal readOnlyMode As Boolean = False)
        ReadOnly Property ExtendedInfo As cEAExtendedClassAttendances
        Sub CloseDown()
    End Interface

    <ProgId("eaattendancedata7.ceaclassattendances")>
    Public Class cEAClassAttendancesClass
        Implements cEAClassAttendances
        Private _sc As Object

        Public Sub Init(ByRef sessionContext As IBBSessionContext, Optional ByVal readOnlyMode As Boolean = False) Implements cEAClassAttendances.Init
            _sc = sessionContext
        End Sub

        Public ReadOnly Property ExtendedInfo As cEAExtendedClassAttendances Implements cEAClassAttendances.ExtendedInfo
            Get
                Return New cEAExtendedClassAttendances(_sc)
            End Get
        End Property

        Public Sub CloseDown() Implements cEAClassAttendances.CloseDown
            _sc = Nothing
        End Sub
    End Class

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F745")>
    Public Interface cEADayAttendances
        Sub Init(ByRef sessionContext As IBBSessionContext, Optional ByVal readOnlyMode As Boolean = False)
        ReadOnly Property ExtendedInfo(ByVal includeHistory As Boolean) As cEAExtendedDayAttendances
        Sub CloseDown()
    End Interface

    <ProgId("eaattendancedata7.ceadayattendances")>
    Public Class cEADayAttendancesClass
        Implements cEADayAttendances
        Private _sc As Object

        Public Sub Init(ByRef sessionContext As IBBSessionContext, Optional ByVal readOnlyMode As Boolean = False) Implements cEADayAttendances.Init
            _sc = sessionContext
        End Sub

        Public ReadOnly Property ExtendedInfo(ByVal includeHistory As Boolean) As cEAExtendedDayAttendances Implements cEADayAttendances.ExtendedInfo
            Get
                Return New cEAExtendedDayAttendances(_sc)
            End Get
        End Property

        Public Sub CloseDown() Implements cEADayAttendances.CloseDown
            _sc = Nothing
        End Sub
    End Class

End Namespace
