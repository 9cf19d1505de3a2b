' Sets up a data-entry form for received stock. On load it builds the columns of a details grid,
' ListView1, for entered lines (lot, quantities, units, expiry, cost and sale price) and of a
' hidden lookup list, ListView8. It binds two unit pickers and a store picker from database
' tables, fills the sender box's autocomplete from earlier records and shows the server date. The
' add, save, delete and edit buttons and GroupBox2 start disabled. Pressing Escape hides
' ListView8.
Partial Public Class frmDrugInput
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtDATE_IN As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtFROM As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboUNIT1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboUNIT2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmdAdd2 As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ListView8 As System.Windows.Forms.ListView
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents txtUNIT_PRICE As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtUNIT_COST As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents cboCUP As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblUnitAmount As System.Windows.Forms.Label
    Friend WithEvents lblTotalAmount As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmdMyData As System.Windows.Forms.Button

    ''' <summary>
    ''' True when at least one active store row was bound to cboCUP; False when none exist and the
    ''' picker is disabled instead.
    ''' </summary>
    Private tmpCUP As Boolean
    Private Sub frmDrugInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GroupBox2.Enabled = False
        ListView8.Visible = False
        cmdEdit.Enabled = False
        Dim dsUNIT, dsUNIT2, dsStore As DataSet
        With ListView1
            ' Width 0 hides the ROWID and drug-code columns while keeping those values as
            ' sub-items of each row.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("รหัสยา", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการยาและเวชภัณฑ์", 200, HorizontalAlignment.Left)
            .Columns.Add("เลขที่ล๊อต", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วยบรรจุ", 100, HorizontalAlignment.Center)
            .Columns.Add("ราคา", 80, HorizontalAlignment.Center)
            .Columns.Add("วันที่หมดอายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("จำนวนในหน่วยบรรจุ", 120, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 60, HorizontalAlignment.Center)
            .Columns.Add("จำนวนทั้งหมด", 120, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 60, HorizontalAlignment.Center)
            .Columns.Add("ราคาทุน", 100, HorizontalAlignment.Right)
            .Columns.Add("ราคาขาย", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView8
            .Columns.Add("รายการยา/เวชภัณฑ์", 400, HorizontalAlignment.Left)
            ' The hidden DIDSTD, COST and PRICE columns carry values beside the visible name, so a
            ' chosen row can supply them without another query.
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("COST", 0, HorizontalAlignment.Center)
            .Columns.Add("PRICE", 0, HorizontalAlignment.Center)
        End With
        ListView8.View = View.Details
        ListView8.GridLines = True
        GroupBox2.Enabled = False
        cmdSave.Enabled = False
        cmdAdd2.Enabled = False
        cmdDel.Enabled = False
        AutoComplete("d_input_no", txtFROM)
        ' CONCAT builds display text of the form "description = code", while ValueMember keeps the
        ' bare code as the selected value.
        dsUNIT = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TRIM(UNIT_DESC),' = ',UNIT_CODE) AS UNIT_DESC,UNIT_CODE", "l_unit", "ORDER BY UNIT_DESC")
        ' SelectedIndex is set only when rows exist, because setting index 0 on an empty bound
        ' list throws.
        If dsUNIT.Tables(0).Rows.Count > 0 Then
            With cboUNIT1
                .DataSource = dsUNIT.Tables(0)
                .DisplayMember = "UNIT_DESC"
                .ValueMember = "UNIT_CODE"
                .SelectedIndex = 0
            End With
        End If
        ' A separate DataSet gives cboUNIT2 its own table. Two combos bound to the same DataTable
        ' would share one binding position, so choosing a unit in one would change the other.
        dsUNIT2 = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TRIM(UNIT_DESC),' = ',UNIT_CODE) AS UNIT_DESC,UNIT_CODE", "l_unit", "ORDER BY UNIT_DESC")
        If dsUNIT2.Tables(0).Rows.Count > 0 Then
            With cboUNIT2
                .DataSource = dsUNIT2.Tables(0)
                .DisplayMember = "UNIT_DESC"
                .ValueMember = "UNIT_CODE"
                .SelectedIndex = 0
            End With
        End If
        ' Only stores with STATUS_AF '1' are offered, in ROWID order, so the first active store is
        ' preselected.
        dsStore = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,STORE_NAME", "d_drug_store", " WHERE STATUS_AF = '1' ORDER BY ROWID")
        If dsStore.Tables(0).Rows.Count > 0 Then
            tmpCUP = True
            With cboCUP
                .DataSource = dsStore.Tables(0)
                .DisplayMember = "STORE_NAME"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        Else
            tmpCUP = False
            cboCUP.Enabled = False
        End If

        ' The server time string must hold at least 14 characters in yyyyMMddHHmmss order. The two
        ' substrings rejoin those characters, ParseExact reads them, and the box shows only
        ' day/month/year. A shorter or differently shaped value throws here and stops the load.
        txtDATE_IN.Text = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
    End Sub


    '#####################################   Event Function ######################################################
    Private Sub AutoComplete(ByVal strTable As String, ByVal strTextBox As TextBox)
        strTable = strTable
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_DATA(strTable, "")
        If ds.Tables(0).Rows.Count > 0 Then
            strTextBox.AutoCompleteCustomSource.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                strTextBox.AutoCompleteCustomSource.Add(ds.Tables(0).Rows(i)("RECEIVE_FROM").ToString)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Escape only hides ListView8 when it is showing, and every other key is ignored.
    ''' </summary>
    Private Sub frmDrugInput_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                If ListView8.Visible = True Then
                    ListView8.Visible = False
                End If
            Case Else

        End Select
    End Sub

End Class
