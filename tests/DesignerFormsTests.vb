Imports System.Reflection
Imports MySql.Data.MySqlClient

Public Class DesignerFormsTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub New()
        Db.Ready()
    End Sub

    Private Shared Function Ctl(Of T As Control)(ByVal frm As Form, ByVal name As String) As T
        Return CType(frm.GetType().GetProperty(name, Flags).GetValue(frm), T)
    End Function

    Private Shared Sub Raise(ByVal frm As Form, ByVal handler As String, ByVal e As EventArgs)
        frm.GetType().GetMethod(handler, Flags).Invoke(frm, New Object() {Nothing, e})
    End Sub

    ''' <summary>
    ''' The provider list: picking a provider and pressing delete marks the row deleted (STATUS_AF 8),
    ''' and the list that the form shows again no longer holds it.
    ''' </summary>
    <Fact>
    Public Sub ProviderDeleteMarksTheRowAndDropsItFromTheList()
        Assert.True(ClsDataAccess.Lc_DataAcc.getDB_Conn())
        Dim rowid As String
        Using cmd As New MySqlCommand("INSERT INTO m_provider (HOSPCODE,PROVIDER,CID,NAME,LNAME,STATUS_AF,STATUS,USER_REC,PRENAME,REGISTERNO,PROVIDERTYPE,D_UPDATE,SEX,BIRTH,STARTDATE,OUTDATE,MOVEFROM,MOVETO,USER_STATUS,COUNCIL,POSITION) VALUES (@p0,@p1,@p2,@p3,@p4,'1','1','admin','','','','20240101000000','1','','','','','','','',''); SELECT LAST_INSERT_ID();", ClsDataAccess.G_ConnMDB_MySql)
            cmd.Parameters.AddWithValue("@p0", vHcode)
            cmd.Parameters.AddWithValue("@p1", "9999")
            cmd.Parameters.AddWithValue("@p2", "1100000000001")
            cmd.Parameters.AddWithValue("@p3", "ทดสอบ")
            cmd.Parameters.AddWithValue("@p4", "ลบผู้ให้บริการ")
            rowid = cmd.ExecuteScalar().ToString()
        End Using

        Dim frm As New frmProvider
        frm.Show()
        Dim lv As ListView = Ctl(Of ListView)(frm, "ListView1")
        ' The list is filled by the form's timer once Load is done.
        Dim until As Date = Now.AddSeconds(5)
        While lv.Items.Count = 0 AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Dim item As ListViewItem = lv.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(0).Text = rowid)
        item.Selected = True
        Raise(frm, "ListView1_Click", EventArgs.Empty)
        Assert.True(Ctl(Of Button)(frm, "cmdDel").Enabled)

        Dialogs.Answering("Yes")
        Raise(frm, "cmdDel_Click", EventArgs.Empty)

        Using cmd As New MySqlCommand("SELECT STATUS_AF FROM m_provider WHERE ROWID = @p0", ClsDataAccess.G_ConnMDB_MySql)
            cmd.Parameters.AddWithValue("@p0", rowid)
            Assert.Equal("8", cmd.ExecuteScalar().ToString())
        End Using
        Assert.DoesNotContain(lv.Items.Cast(Of ListViewItem)(), Function(i) i.SubItems(0).Text = rowid)
        frm.Close()
    End Sub

    ''' <summary>
    ''' Drug receipt: the unit cost and unit price boxes take a number on Enter, show it with two
    ''' decimals and hand on to the next box; a word is refused with a message.
    ''' </summary>
    <Fact>
    Public Sub DrugInputUnitPriceIsFormattedOrRefused()
        Assert.True(ClsDataAccess.Lc_DataAcc.getDB_Conn())
        Dim frm As New frmDrugInput
        frm.Show()
        Dim cost As TextBox = Ctl(Of TextBox)(frm, "txtUNIT_COST")
        cost.Text = "1250.5"
        Raise(frm, "txtUNIT_COST_KeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal("1,250.50", cost.Text)

        Dim price As TextBox = Ctl(Of TextBox)(frm, "txtUNIT_PRICE")
        price.Text = "abc"
        Dialogs.Answering("OK")
        Raise(frm, "txtUNIT_PRICE_KeyDown", New KeyEventArgs(Keys.Enter))
        Application.DoEvents()
        Assert.Contains("บันทึกตัวเลขไม่ถูกต้อง!!!", Dialogs.Shown)
        Assert.Equal("abc", price.Text)
        frm.Close()
    End Sub
End Class
