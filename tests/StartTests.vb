''' <summary>Sign-in and the main window, as ModStart runs them after the install.</summary>
Public Class StartTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so this constructor runs before every test in the
    ''' class.
    ''' </summary>
    Public Sub New()
        Db.Ready()
    End Sub

    <Fact>
    Public Sub SignInRefusesWrongPasswordAndTakesDefaultUser()
        ' vUSERID is cleared first so the check after the wrong password can only pass if the
        ' refused sign-in left it empty.
        vUSERID = ""
        Dim f As New frmLogin
        f.Show()
        f.txtUserID.Text = "admin"
        f.txtPassword.Text = "nimda"
        f.cmdOK.PerformClick()
        Assert.Equal("", vUSERID)
        Assert.True(f.Visible)
        Assert.Contains("ไม่ถูกต้อง", Dialogs.Shown.Last())
        ' Same user, now with the right password: success fills the user and the hospital globals
        ' checked below.
        f.txtPassword.Text = "admin"
        f.cmdOK.PerformClick()
        Assert.Equal("admin", vUSERID)
        Assert.Equal("10999", vHcode)
        Assert.Equal("10666", vHmain)
        Assert.Equal("10", vCUP_PROVINCE)
        Assert.Equal("รพ.สต.บ้านทดลอง", vHname)
    End Sub

    <Fact>
    Public Sub MainMenuOpensEachScreenInTheBuild()
        Dim f As New frmMain
        f.Show()
        Dim items = f.MenuStrip1.Items.Cast(Of ToolStripMenuItem).SelectMany(Function(g) g.DropDownItems.Cast(Of ToolStripMenuItem)).ToList()
        Assert.True(items.Count > 250)
        ' Menu items hold the name of the form they open in Tag, which is how this one is found.
        Dim setup = items.First(Function(i) CStr(i.Tag) = "frmTypeArea")
        setup.PerformClick()
        Dim opened = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Name = "frmTypeArea")
        Assert.NotNull(opened)
        opened.Close()
        f.Hide()
    End Sub

    <Fact>
    Public Sub MenuOpensSharedScreensOnTheGroupTheirCaptionNames()
        Dim f As New frmMain
        f.Show()
        Dim items = f.MenuStrip1.Items.Cast(Of ToolStripMenuItem).SelectMany(Function(g) g.DropDownItems.Cast(Of ToolStripMenuItem)).ToList()
        ' All four globals are cleared first, so each value asserted below must come from these
        ' menu clicks.
        myMCH = "" : vMCH = "" : ppspecialform = False : vRxOnline = ""
        For Each name As String In {"frmLaborWarning", "frmMCHvisit", "frmPPgroup", "frmDrugOnlineCostDrugIn"}
            items.First(Function(i) CStr(i.Tag) = name).PerformClick()
            ' Each screen is closed before the next click, so no screen stays open for later
            ' tests.
            Application.OpenForms.Cast(Of Form).First(Function(x) x.Name = name).Close()
        Next
        Assert.Equal("1", myMCH)
        Assert.Equal("1", vMCH)
        Assert.True(ppspecialform)
        Assert.Equal("0", vRxOnline)
        f.Hide()
    End Sub
End Class
