' Checks that a unit picked in the hospital search dialog is handed back to the provider form. The
' test seeds a unit row, then starts a timer that waits for the dialog, types the search text,
' selects the first row and double-clicks it through reflection. The provider's search handler is
' invoked last, and both text boxes are read straight after it.
Imports System.Reflection
Imports MySql.Data.MySqlClient

Public Class DialogJobsTests
    ''' <summary>
    ''' NonPublic lets reflection reach the forms' private controls and event handlers.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>
    ''' The provider form's "moved from" search (frmProvider.cmdSearch1_Click) opens frmHospSearch;
    ''' the user types part of the unit's name and double-clicks it. The code must come back into
    ''' the caller's box, and its name into the label.
    ''' </summary>
    <Fact>
    Public Sub HospitalSearchHandsThePickToTheProviderForm()
        Assert.True(ClsDataAccess.Lc_DataAcc.getDB_Conn())
        ' REPLACE overwrites any row with the same key rather than failing, so the seed survives
        ' repeated runs.
        Using cmd As New MySqlCommand("REPLACE INTO l_hospitals (HOSPCODE,HOSPNAME) VALUES (@p0,@p1)", ClsDataAccess.G_ConnMDB_MySql)
            cmd.Parameters.AddWithValue("@p0", "99991")
            cmd.Parameters.AddWithValue("@p1", "รพ.สต.ทดสอบค้นหา")
            cmd.ExecuteNonQuery()
        End Using

        ' A form timer ticks in this thread's message loop, so it can still act while the dialog's
        ' own loop runs.
        Dim picker As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler picker.Tick,
            Sub()
                Dim dlg As frmHospSearch = Application.OpenForms.OfType(Of frmHospSearch)().FirstOrDefault()
                If dlg Is Nothing Then Return
                ' Stopped here so the pick runs only once.
                picker.Stop()
                CType(GetType(frmHospSearch).GetProperty("txtSearch", Flags).GetValue(dlg), TextBox).Text = "ทดสอบค้นหา"
                Dim lv As ListView = CType(GetType(frmHospSearch).GetProperty("ListView1", Flags).GetValue(dlg), ListView)
                lv.Items(0).Selected = True
                GetType(frmHospSearch).GetMethod("ListView1_DoubleClick", Flags).Invoke(dlg, New Object() {lv, EventArgs.Empty})
            End Sub
        picker.Start()

        Dim caller As New frmProvider
        ' The pick has to reach the form before this call returns, because the assertions follow
        ' at once.
        GetType(frmProvider).GetMethod("cmdSearch1_Click", Flags).Invoke(caller, New Object() {Nothing, EventArgs.Empty})

        Assert.Equal("99991", CType(GetType(frmProvider).GetProperty("txtMoveForm", Flags).GetValue(caller), Control).Text)
        Assert.Equal("รพ.สต.ทดสอบค้นหา", CType(GetType(frmProvider).GetProperty("lblHospName", Flags).GetValue(caller), Control).Text)
    End Sub
End Class
