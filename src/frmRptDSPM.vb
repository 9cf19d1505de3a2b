' Prepares the report form when it loads. It disables both print buttons, clears two labels and
' sets the three option combo boxes to their first entry. It fills the village combo box from a
' database query. It then builds the column layouts of both ListViews: a summary grid with five
' month columns and a total, and a per-person detail grid.
Partial Public Class frmRptDSPM
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboVillage As System.Windows.Forms.ComboBox
    Friend WithEvents chkVill As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents cboShow1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents cmdShow2 As System.Windows.Forms.Button
    Friend WithEvents cmdPrintReport2 As System.Windows.Forms.Button
    Friend WithEvents cmdPrintReport1 As System.Windows.Forms.Button
    Friend WithEvents cboShow3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboShow2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label

    Private Sub frmRptDSPm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False : cmdPrintReport2.Enabled = False
        Label4.Text = "" : Label5.Text = ""
        ' Setting SelectedIndex to 0 needs each combo box to already hold at least one item; on an
        ' empty list WinForms throws ArgumentOutOfRangeException.
        cboShow1.SelectedIndex = 0
        cboShow2.SelectedIndex = 0
        cboShow3.SelectedIndex = 0
        Dim dsData As DataSet = Nothing
        ' The UNION has two branches. Rows whose VILLAGE is not '00' are keyed by TAMBOL_ID plus
        ' VILLAGE, so tambol '01' and village '03' give TV '0103'. Rows with VILLAGE '00' use
        ' VILLANAME in both the key and the label instead. Adding 0 to VILLANAME orders it
        ' numerically, so '10' comes after '9'.
        dsData = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' When the query returns no rows, the combo box stays unbound and has no selection.
        If dsData.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = dsData.Tables(0)
                ' With DisplayMember and ValueMember set this way, the list shows VILLNAME and
                ' SelectedValue returns the TV key built in the query.
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        With ListView1
            ' Sub-item order follows the order of these Add calls, so rows added to this grid must
            ' supply values in the same sequence.
            .Columns.Add("กิจกรรม", 200, HorizontalAlignment.Center)
            .Columns.Add("9 เดือน", 100, HorizontalAlignment.Right)
            .Columns.Add("18 เดือน", 100, HorizontalAlignment.Right)
            .Columns.Add("30 เดือน", 100, HorizontalAlignment.Right)
            .Columns.Add("42 เดือน", 100, HorizontalAlignment.Right)
            .Columns.Add("60 เดือน", 100, HorizontalAlignment.Right)
            .Columns.Add("รวม", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' ROWID has zero width, so it is hidden but still occupies sub-item index 0. All later
            ' columns keep fixed positions.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุเดือน/วัน", 80, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            ' DATE_SERV is hidden the same way, next to the visible service-date column.
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("แบบประเมิน", 80, HorizontalAlignment.Center)
            .Columns.Add("GM", 80, HorizontalAlignment.Center)
            .Columns.Add("FM", 80, HorizontalAlignment.Center)
            .Columns.Add("RL", 80, HorizontalAlignment.Center)
            .Columns.Add("EL", 80, HorizontalAlignment.Center)
            .Columns.Add("PS", 80, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 150, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

End Class
