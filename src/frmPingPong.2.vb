' Sets up a form that lists village-level summary counts in ListView1 and per-person rows with
' SBP, DBP, FBS and HA1C values in ListView2, with a village picker in cboVillage. Load disables
' some buttons, builds the column layouts of both lists and starts Timer1. The first tick fills
' cboVillage from a grouped r_pingpong query, calls ShowData, then stops the timer, so data
' loading runs after Load returns. cmdConfig opens frmPingpongConfig as a modal dialog.
Partial Public Class frmPingPong
    Inherits System.Windows.Forms.Form

    Private Sub frmPingPong_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        cmdAdd.Enabled = False
        cmdPrintReport2.Enabled = False
        Label4.Text = ""
        Label5.Text = ""

        ' Array.IndexOf returns -1 when vHcode is absent, so both print buttons are disabled only
        ' when vHcode is listed in ClsLicense.strHospRegisTest.
        If Array.IndexOf(ClsLicense.strHospRegisTest, vHcode) <> -1 Then
            cmdPrintReport1.Enabled = False
            cmdPrintReport2.Enabled = False

        End If

        '----- Initial listview columns
        With Me.ListView1
            ' TAMBON and VILLAGE get width 0, so they stay hidden but still hold column positions
            ' 0 and 1 ahead of the visible columns.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            ' This column exists only if optSex is checked when the form loads, and it shifts
            ' every later column index by one. Changing optSex afterwards does not rebuild the
            ' columns.
            If optSex.Checked = True Then .Columns.Add("เพศ", 80, HorizontalAlignment.Center)
            .Columns.Add("ปกติ", 100, HorizontalAlignment.Right)
            .Columns.Add("กลุ่มเสี่ยง", 100, HorizontalAlignment.Right)
            .Columns.Add("ป่วยระดับ 0", 100, HorizontalAlignment.Right)
            .Columns.Add("ป่วยระดับ 1", 100, HorizontalAlignment.Right)
            .Columns.Add("ป่วยระดับ 2", 100, HorizontalAlignment.Right)
            .Columns.Add("ป่วยระดับ 3", 100, HorizontalAlignment.Right)
            .Columns.Add("โรคแทรกซ้อน", 100, HorizontalAlignment.Right)
            .Columns.Add("รวมทั้งหมด", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With Me.ListView2
            .Columns.Add("", 30, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 60, HorizontalAlignment.Center)
            ' Width 0 hides the birth date while keeping its column slot between the sex and age
            ' columns.
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจครั้งหลังสุด", 120, HorizontalAlignment.Center)
            .Columns.Add("SBP", 90, HorizontalAlignment.Center)
            .Columns.Add("DBP", 90, HorizontalAlignment.Center)
            .Columns.Add("FBS", 90, HorizontalAlignment.Center)
            .Columns.Add("HA1C", 90, HorizontalAlignment.Center)

        End With
        ListView2.View = View.Details
        ListView2.GridLines = True


        ' Enabling the timer here moves the database work into Timer1_Tick instead of doing it
        ' inside Load.
        Timer1.Enabled = True

    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        Cursor.Current = Cursors.WaitCursor

        ' VILLNAME falls back to a default tambon name and village "00" when joins find nothing,
        ' and that combined text is replaced by a single label. TV joins the four location codes,
        ' or is '00000000' when any is null.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("REPLACE(CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') AS TV", "r_pingpong A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID)", " GROUP BY C.TAMBON,C.VILLAGE")
        ' With no rows, cboVillage stays unbound, but ShowData is still called.
        If ds.Tables(0).Rows.Count > 0 Then
            With Me.cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        Call ShowData()

        Cursor.Current = Cursors.Default
        ' Disabling the timer at the end makes this handler run only once per Load.
        Timer1.Enabled = False
    End Sub

    Private Sub cmdConfig_Click(sender As System.Object, e As System.EventArgs) Handles cmdConfig.Click
        Dim frm As New frmPingpongConfig
        ' ShowDialog blocks until the config form closes, and nothing here reloads data
        ' afterwards.
        frm.ShowDialog()
    End Sub


End Class
