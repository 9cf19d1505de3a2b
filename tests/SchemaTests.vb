''' <summary>
''' Runs the program's own server install (frmSetup, Run) against the MariaDB on 127.0.0.1 and checks
''' that Script\installstructure.sql, the lookup files and l_user.txt made his43.
''' </summary>
Public Class SchemaTests
    <Fact>
    Public Sub InstallJobMakesHis43()
        Db.Install()
        Assert.Equal("43", Db.Scalar("SELECT COUNT(*) FROM l_table43"))
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM l_user WHERE USER_ID = 'admin' AND STATUS = '1'"))
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM l_version WHERE VERSION_NAME = '000037'"))
        Assert.Equal("4", Db.Scalar("SELECT COUNT(*) FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = 'his43' AND TABLE_NAME = 'm_person' AND COLUMN_NAME IN('PID','CID','D_UPDATE','STATUS_AF')"))
    End Sub
End Class
