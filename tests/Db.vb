Imports System.Reflection
Imports MySql.Data.MySqlClient

''' <summary>
''' Makes his43 once a run through the program's own install job (frmSetup, Run), gives the unit its
''' settings and signs the default user in through frmLogin, as the program starts.
''' </summary>
Public Module Db
    Private Installed As Boolean
    ' The MariaDB port: 3306 unless FENVATRO_DB_PORT names another server on this machine.
    Public ReadOnly Port As String = If(Environment.GetEnvironmentVariable("FENVATRO_DB_PORT"), "3306")

    Public Sub Install()
        ConfigUpdate = "2"
        If Not Dialogs.CloseForms.Contains("frmHospConfig") Then Dialogs.CloseForms.Add("frmHospConfig")
        Dialogs.Answering("Yes")
        Dim f As New frmSetup
        For Each pair In {({"txtHost", "127.0.0.1"}), ({"txtPort", Port}), ({"txtUserID", "fenvatro"}), ({"txtPassword", "fenvatro"})}
            CType(f.GetType().GetProperty(pair(0), BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), TextBox).Text = pair(1)
        Next
        ' As a user does: Test saves the connection to Config\ConfigDB.xml and enables Run.
        f.GetType().GetMethod("cmdTest_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
        f.GetType().GetMethod("cmdRun_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
        f.Dispose()
        Installed = True
        Run("INSERT INTO l_hospitals (HOSPCODE,HOSPNAME,PROVINCE_ID,STATUS) VALUES ('10999','รพ.สต.บ้านทดลอง','10','1'),('10666','โรงพยาบาลแม่ข่าย','10','1')")
        Run("INSERT INTO l_confighcode (HOSPCODE,HOSPNAME,PROVINCE_ID,HMAIN,DRUG_STORE) VALUES ('10999','รพ.สต.บ้านทดลอง','10','10666','1')")
    End Sub

    Private ReadyFor As Type
    ''' <summary>Exceptions of a screen's event handlers since the test began: they reach Application.ThreadException, not the test.</summary>
    Public ReadOnly Faults As New List(Of String)
    Private Hooked As Boolean

    ''' <summary>Each test class starts on a fresh his43, so one class's rows can't change another's results.</summary>
    Public Sub Ready()
        Dim caller As Type = New Diagnostics.StackFrame(1).GetMethod().DeclaringType
        ' The last test's forms are finalized here, while nothing draws: libgdiplus's font cache isn't safe against a
        ' finalizer that frees fonts while the test thread uses them.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        If caller IsNot ReadyFor Then Installed = False
        ReadyFor = caller
        If Not Installed Then Install()
        If Not Hooked Then AddHandler Application.ThreadException, Sub(s, e) Faults.Add(e.Exception.ToString())
        Hooked = True
        Faults.Clear()
        Assert.True(ClsDataAccess.Lc_DataAcc.getDB_Conn())
        Dim f As New frmLogin
        f.Show()
        f.txtUserID.Text = "admin"
        f.txtPassword.Text = "admin"
        f.cmdOK.PerformClick()
        Assert.Equal("admin", vUSERID)
        Dialogs.Answering("Yes")
    End Sub

    ''' <summary>Test data that a user would enter through another screen.</summary>
    Public Sub Run(ByVal sql As String, ByVal ParamArray values() As Object)
        Using cn As New MySqlConnection("Data Source=127.0.0.1;Port=" & Port & ";User Id=fenvatro;Pwd=fenvatro;Database=his43;CharSet=utf8mb4")
            cn.Open()
            Dim cmd As New MySqlCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As String
        Using cn As New MySqlConnection("Data Source=127.0.0.1;Port=" & Port & ";User Id=fenvatro;Pwd=fenvatro;Database=his43;CharSet=utf8mb4")
            cn.Open()
            Dim cmd As New MySqlCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return Convert.ToString(cmd.ExecuteScalar())
        End Using
    End Function
End Module
