Imports System.Drawing
Imports System.IO
Imports System.Reflection

''' <summary>
''' Jobs that met the host under Mono (the Windows file manager, OleDb, the tab layout, the grid's row header
''' click), each opened from the main menu as the user opens it.
''' </summary>
Public Class MonoHostJobsTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub New()
        Db.Ready()
    End Sub

    ''' <summary>Clicks the screen's item in the main menu and returns the screen it opened, if any.</summary>
    Private Shared Function FromMenu(ByVal main As frmMain, ByVal name As String) As Form
        main.MenuStrip1.Items.Cast(Of ToolStripMenuItem).SelectMany(Function(g) g.DropDownItems.Cast(Of ToolStripMenuItem)).First(Function(i) CStr(i.Tag) = name).PerformClick()
        Application.DoEvents()
        Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Name = name)
    End Function

    Private Shared Function Ctl(Of T As Control)(ByVal frm As Form, ByVal name As String) As T
        Return CType(frm.GetType().GetProperty(name, Flags).GetValue(frm), T)
    End Function

    ''' <summary>
    ''' The 43-file export (frmExport43) writes its zip and shows its folder in the file manager (the stand-in
    ''' beside the program); the screen and the main window stay open.
    ''' </summary>
    <Fact>
    Public Sub Export43ShowsItsFolderAndTheProgramStaysOpen()
        Dim dUpdate As String = DateTime.Now.ToString("yyyyMMddHHmmss", Globalization.CultureInfo.InvariantCulture)
        Db.Run("DELETE FROM m_provider WHERE PROVIDER = 'EXP18'")
        Db.Run("INSERT INTO m_provider (HOSPCODE,PROVIDER,CID,NAME,LNAME,STATUS_AF,D_UPDATE) VALUES ('10999','EXP18','3100100000018','ผู้ส่ง','ข้อมูล','1',@p0)", dUpdate)
        Db.Run("INSERT INTO m_person (HOSPCODE,CID,PID,HID,NAME,LNAME,SEX,BIRTH,TYPEAREA,D_UPDATE,STATUS_AF) VALUES ('10999','3100100001818','E18','1','สมหญิง','ส่งออก','2','19800101','1',@p0,'1')", dUpdate)
        Dim dir As String = Path.Combine(Path.GetTempPath(), "exp43_" & dUpdate)
        Directory.CreateDirectory(dir)
        vPROVIDER_ID = "EXP18"
        Dim main As New frmMain
        main.Show()
        Dim ex As frmExport43 = CType(FromMenu(main, "frmExport43"), frmExport43)
        ex.optAll.Checked = True
        ex.TextBox1.Text = dir
        ex.cmdPrepare.PerformClick()
        For Each itm As ListViewItem In ex.ListView1.Items
            itm.Checked = (itm.Text = "PERSON")
        Next
        ex.cmdSend.PerformClick()
        Assert.Single(Directory.GetFiles(dir, "*.zip", SearchOption.AllDirectories))
        Assert.True(ex.Visible AndAlso main.Visible)
        ex.Close()
        main.Hide()
    End Sub

    ''' <summary>frmSend506 can't open here (OleDb): the main window says so and stays.</summary>
    <Fact>
    Public Sub Send506FromTheMenuIsRefusedWithAMessage()
        Dialogs.Answering("OK")
        Dim main As New frmMain
        main.Show()
        Assert.Null(FromMenu(main, "frmSend506"))
        Assert.Contains(Dialogs.Shown, Function(s) s.StartsWith("เปิดหน้าจอนี้บนเครื่องนี้ไม่ได้"))
        Assert.True(main.Visible)
        main.Hide()
    End Sub

    ''' <summary>
    ''' frmServiceDoctor's summary tab (F8) shows its save button inside the window, where the user clicks it; the
    ''' save stops at the licence check.
    ''' </summary>
    <Fact>
    Public Sub DoctorSaveButtonLiesInsideTheWindowAndReachesTheLicenceCheck()
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,CID,PRENAME,NAME,LNAME,SEX,BIRTH,TYPEAREA,NATION,DISCHARGE,STATUS_AF) VALUES ('10999','990318','',@p0,'003',@p1,@p2,'1','19800115','1','099','9','1')",
               ModEnCrypt.Encode("1100000099318"), ModEnCrypt.Encode("สมหมาย"), ModEnCrypt.Encode("มาตรวจ"))
        Dialogs.Answering("No")
        Dim main As New frmMain
        main.Show()
        Dim frm As Form = FromMenu(main, "frmServiceDoctor")
        Ctl(Of TextBox)(frm, "txtPID").Text = "990318"
        frm.GetType().GetMethod("txtPID_KeyDown", Flags).Invoke(frm, {Ctl(Of TextBox)(frm, "txtPID"), New KeyEventArgs(Keys.Enter)})
        Ctl(Of Button)(frm, "cmdService").PerformClick()
        Ctl(Of TabControl)(frm, "TabControl1").SelectedTab = Ctl(Of TabPage)(frm, "TabPage7")
        Application.DoEvents()
        Dim save As Button = Ctl(Of Button)(frm, "cmdSave")
        Dim place As Rectangle = frm.RectangleToClient(save.RectangleToScreen(save.ClientRectangle))
        Assert.True(frm.ClientRectangle.Contains(place), place.ToString() & " outside " & frm.ClientRectangle.ToString())
        save.PerformClick()
        Assert.Contains("ไม่สามารถบันทึกได้ โปรแกรมหมดอายุการใช้งานแล้ว ติดต่อผู้พัฒนาโปรแกรม ", Dialogs.Shown)
        frm.Close()
        main.Hide()
    End Sub

    ''' <summary>
    ''' frmDataCancel: a click on a cancelled person's row header (the mouse messages the grid gets) enables
    ''' Restore, which brings the person back.
    ''' </summary>
    <Fact>
    Public Sub CancelledPersonIsRestoredAfterItsRowHeaderIsClicked()
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,NAME,LNAME,CID,STATUS_AF) VALUES ('10999','X18',@p0,@p1,@p2,'8')", ModEnCrypt.Encode("ยกเลิก"), ModEnCrypt.Encode("ไปแล้ว"), ModEnCrypt.Encode("3100100001826"))
        iFileID = ""
        Dialogs.Answering("Yes")
        Dim main As New frmMain
        main.Show()
        Dim f As frmDataCancel = CType(FromMenu(main, "frmDataCancel"), frmDataCancel)
        Dim until As Date = Now.AddSeconds(10)
        While f.ListView1.Items.Count = 0 AndAlso Now < until
            Application.DoEvents()
        End While
        f.ListView1.Items.Cast(Of ListViewItem)().Single(Function(x) x.Text = "PERSON").Selected = True
        f.GetType().GetMethod("ListView1_Click", Flags).Invoke(f, {f.ListView1, EventArgs.Empty})
        Dim grid As DataGridView = f.DataGridView1
        Dim row As DataGridViewRow = grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells("PID").Value) = "X18")
        grid.FirstDisplayedScrollingRowIndex = row.Index
        Dim header As Rectangle = grid.GetRowDisplayRectangle(row.Index, False)
        Dim at As New IntPtr(((header.Y + header.Height \ 2) << 16) Or (grid.RowHeadersWidth \ 2))
        Dim wndProc As MethodInfo = grid.GetType().GetMethod("WndProc", Flags)
        wndProc.Invoke(grid, {Message.Create(grid.Handle, &H201, New IntPtr(1), at)})
        wndProc.Invoke(grid, {Message.Create(grid.Handle, &H202, IntPtr.Zero, at)})
        f.cmdRestore.PerformClick()
        Assert.Equal("2", Db.Scalar("SELECT STATUS_AF FROM m_person WHERE PID = 'X18'"))
        f.Close()
        main.Hide()
    End Sub
End Class
