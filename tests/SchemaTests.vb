Imports System.Reflection
Imports MySql.Data.MySqlClient

''' <summary>
''' Runs the program's own server install (frmSetup, Run) against the MariaDB on 127.0.0.1 and checks
''' that Script\installstructure.sql, the lookup files and l_user.txt made his43.
''' </summary>
Public Class SchemaTests
    <Fact>
    Public Sub InstallJobMakesHis43()
        ConfigUpdate = "2"
        Dialogs.CloseForms.Add("frmHospConfig")
        Dialogs.Answering("Yes")
        Dim f As New frmSetup
        For Each pair In {({"txtHost", "127.0.0.1"}), ({"txtPort", "3306"}), ({"txtUserID", "fenvatro"}), ({"txtPassword", "fenvatro"})}
            CType(f.GetType().GetProperty(pair(0), BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), TextBox).Text = pair(1)
        Next
        f.GetType().GetMethod("cmdRun_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})

        Using cn As New MySqlConnection("Data Source=127.0.0.1;Port=3306;User Id=fenvatro;Pwd=fenvatro;Database=his43")
            cn.Open()
            Dim count = Function(sql As String) CInt(New MySqlCommand(sql, cn).ExecuteScalar())
            Assert.Equal(43, count("SELECT COUNT(*) FROM l_table43"))
            Assert.Equal(1, count("SELECT COUNT(*) FROM l_user WHERE USER_ID = 'admin' AND STATUS = '1'"))
            Assert.Equal(1, count("SELECT COUNT(*) FROM l_version WHERE VERSION_NAME = '000037'"))
            Assert.True(count("SELECT COUNT(*) FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = 'his43' AND TABLE_NAME = 'm_person' AND COLUMN_NAME IN('PID','CID','D_UPDATE','STATUS_AF')") = 4)
        End Using
    End Sub
End Class
