Imports Eltelix.WebServices.Adapter.RE.LO

''' <summary>
''' The LO schema upgrade that every LO request runs before its work: on a database without the
''' LO tables the first call creates them and records the highest revision in the web-services
''' settings stream; existing records start in LuminateRecord as clean.
''' </summary>
<Collection("RE database")>
Public Class LORevisionsTests


    Private ReadOnly _db As REDatabaseFixture

    Public Sub New(ByVal db As REDatabaseFixture)
        _db = db
        _db.Scalar("delete from dbo.LOCKCONNECTIONS")
    End Sub

    <Fact>
    Public Sub FirstLORequestUpgradesTheSchemaAndRecordsTheRevision()
        LoFacade.GetAttributeTypes(_db.Credentials("User1", "user1", "lo"), 0)

        ' Every existing record is seeded into LuminateRecord, clean.
        Assert.Equal(CInt(_db.Scalar("select count(*) from dbo.RECORDS")), CInt(_db.Scalar("select count(*) from dbo.LuminateRecord where Dirty = 0")))
        Assert.Equal(0, CInt(_db.Scalar("select count(*) from dbo.LuminateTransaction")))
        Dim settings As String = CStr(_db.Scalar("select TXTBLOCK.TXT from dbo.TXTBLOCK inner join dbo.TXTSTREAM on TXTSTREAM.ID = TXTBLOCK.TXTSTREAMID where TXTSTREAM.NAME = @p0", "Eltelix.WebServices.Settings"))
        Assert.Contains("<Revision>" & Revisions.HIGHEST_REVISION_NUMBER & "</Revision>", settings)
    End Sub

End Class
