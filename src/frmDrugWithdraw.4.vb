' Manages one drug withdrawal slip: it lists the slip's line items, loads a picked line into the
' edit group box, saves header changes, deletes a line and prints the slip as a local RDLC report.
' DisplayData fills ListView1 and, row by row, a 16-column string table that ends up in dsRpt2;
' cmdPrint hands that table to the report viewer. Clicking a list row stores its ROWID in tmpROWID
' and fills the labels and text boxes that cmdDel reads, so a row must be clicked before a delete.
' Dates go to the database as yyyyMMdd with 543 taken off the year, and come back for display with
' 543 added.
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity
Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient

Partial Public Class frmDrugWithdraw
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ROWID of the last list row clicked; ListView1_Click sets it and cmdDel uses it in its lookup
    ''' and delete.
    ''' </summary>
    Dim tmpROWID As String
    ''' <summary>
    ''' Report dataset that DisplayData fills and cmdPrint reads through Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared As Object, so the Name and value assignments in cmdPrint are resolved late; the
    ''' same instance is reused on each print.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Reads ds.Tables(0) and, for each row, adds one ListView item and one report row, so both
    ''' hold one entry per drug line in the same order.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim strDetail() As String = Nothing
        Dim FIELD1 As DataColumn
        Dim FIELD2 As DataColumn
        Dim FIELD3 As DataColumn
        Dim FIELD4 As DataColumn
        Dim FIELD5 As DataColumn
        Dim FIELD6 As DataColumn
        Dim FIELD7 As DataColumn
        Dim FIELD8 As DataColumn
        Dim FIELD9 As DataColumn
        Dim FIELD10 As DataColumn
        Dim FIELD11 As DataColumn
        Dim FIELD12 As DataColumn
        Dim FIELD13 As DataColumn
        Dim FIELD14 As DataColumn
        Dim FIELD15 As DataColumn
        Dim FIELD16 As DataColumn

        Dim MyRow As DataRow
        Dim NewRow As DataRow

        ' สร้าง Table ชื่อ Column
        Dim dtAdd As DataTable
        Dim myItem As ListViewItem
        Dim Sum_Amount As Double

        Dim tmpStrNo As String = ""
        ' All sixteen columns are strings, so numbers are stored in their text form and the report
        ' must format them itself.
        dtAdd = New DataTable
        dtAdd.Clear()

        FIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        FIELD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        FIELD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        FIELD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        FIELD5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        FIELD6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        FIELD7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        FIELD8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        FIELD9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        FIELD10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        FIELD11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        FIELD12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        FIELD13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        FIELD14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        FIELD15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        FIELD16 = New DataColumn("FIELD16", Type.GetType("System.String"))

        dtAdd.Columns.Add(FIELD1)
        dtAdd.Columns.Add(FIELD2)
        dtAdd.Columns.Add(FIELD3)
        dtAdd.Columns.Add(FIELD4)
        dtAdd.Columns.Add(FIELD5)
        dtAdd.Columns.Add(FIELD6)
        dtAdd.Columns.Add(FIELD7)
        dtAdd.Columns.Add(FIELD8)
        dtAdd.Columns.Add(FIELD9)
        dtAdd.Columns.Add(FIELD10)
        dtAdd.Columns.Add(FIELD11)
        dtAdd.Columns.Add(FIELD12)
        dtAdd.Columns.Add(FIELD13)
        dtAdd.Columns.Add(FIELD14)
        dtAdd.Columns.Add(FIELD15)
        dtAdd.Columns.Add(FIELD16)

        Sum_Amount = 0
        Try

            Me.ListView1.Items.Clear()
            Me.ListView1.BeginUpdate()
            ' An empty result leaves the list empty and adds no report rows.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                MyRow = ds.Tables(0).Rows(i)
                tmpStrNo = (i + 1).ToString

                ' The item text is the ROWID, so SubItems(0) holds it; ListView1_Click reads the
                ' key back from there.
                myItem = Me.ListView1.Items.Add(MyRow.Item("ROWID"))
                ' Running number that starts at 1, e.g. the third row gets "3"; it is also written
                ' to FIELD4 of the report row.
                myItem.SubItems.Add(tmpStrNo)

                If Not IsDBNull(MyRow.Item("DRUG_ID")) Then
                    myItem.SubItems.Add(MyRow.Item("DRUG_ID"))
                Else
                    myItem.SubItems.Add("")
                End If

                If Not IsDBNull(MyRow.Item("DNAME")) Then
                    myItem.SubItems.Add(MyRow.Item("DNAME"))
                Else
                    myItem.SubItems.Add("")
                End If

                If Not IsDBNull(MyRow.Item("LOT_NO")) Then
                    myItem.SubItems.Add(MyRow.Item("LOT_NO"))
                Else
                    myItem.SubItems.Add("")
                End If

                If Not IsDBNull(MyRow.Item("WITHDRAW")) Then
                    ' Quantity with thousands separators followed by the unit name, e.g. 1200
                    ' becomes "1,200 " plus the name that SELECT_NAME_UNIT returns.
                    myItem.SubItems.Add(CInt(MyRow.Item("WITHDRAW")).ToString("#,##0") & " " & Lc_Business.SELECT_NAME_UNIT(MyRow.Item("UNIT")))
                Else
                    myItem.SubItems.Add("")
                End If

                If Not IsDBNull(MyRow.Item("AMOUNT_ALL")) Then
                    myItem.SubItems.Add(CInt(MyRow.Item("AMOUNT_ALL2")).ToString("#,##0") & " " & Lc_Business.SELECT_NAME_UNIT(MyRow.Item("SUB_UNIT")))
                Else
                    myItem.SubItems.Add("")
                End If

                If MyRow.Item("DATE_EXPIRED") <> "" Then
                    ' DATE_EXPIRED is read as yyyyMMdd: 543 is added to the first four digits
                    ' before parsing with the current culture. For example, "20240315" becomes
                    ' "25670315", which is then shown in the "d MMM yyyy" format.
                    myItem.SubItems.Add(Date.ParseExact((CDbl(MyRow.Item("DATE_EXPIRED").ToString.Substring(0, 4)) + 543) & MyRow.Item("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    myItem.SubItems.Add("")
                End If

                If Not IsDBNull(MyRow.Item("REMAIN")) Then
                    myItem.SubItems.Add(MyRow.Item("REMAIN") & " " & Lc_Business.SELECT_NAME_UNIT(MyRow.Item("UNIT")))
                Else
                    myItem.SubItems.Add("")
                End If

                If Not IsDBNull(MyRow.Item("REMAIN")) Then
                    myItem.SubItems.Add(MyRow.Item("REMAIN") & " " & Lc_Business.SELECT_NAME_UNIT(MyRow.Item("UNIT")))
                Else
                    myItem.SubItems.Add("")
                End If

                If Not IsDBNull(MyRow.Item("AMOUNT_ALL")) Then
                    ' Line value is UNIT_COST times AMOUNT_ALL with two decimals, e.g. 2.5 × 40
                    ' gives "100.00".
                    myItem.SubItems.Add(CDbl(MyRow.Item("UNIT_COST") * CDbl(MyRow.Item("AMOUNT_ALL"))).ToString("#,##0.00"))
                Else
                    myItem.SubItems.Add("")

                End If

                ' Even-indexed rows get a light background to form stripes.
                If myItem.Index Mod 2 = 0 Then
                    myItem.BackColor = Color.MintCream
                End If

                ' Status "2" overrides the stripe colour; cmdDel refuses to delete rows with this
                ' status.
                If MyRow.Item("STATUS_AF") = "2" Then
                    myItem.BackColor = Color.YellowGreen
                End If
                ' Clears the report dataset so that, when rows exist, the table added after the
                ' loop is at index 0, which cmdPrint reads.
                dsRpt2.Tables.Clear()

                '--------------------------------------
                NewRow = dtAdd.NewRow()
                ' Header and signature text is repeated on every report row, so the report can
                ' take it from any row.
                NewRow("FIELD1") = "ใบเบิกเลขที่ " & txtRegNo.Text   'ซ้าย
                ' The "gg" specifier adds the calendar era name to the long date.
                NewRow("FIELD2") = "วันที่ " & CDate(txtDATE_OUT.Text).ToString("d MMMM gg yyyy")   'ขวา
                ' Replaces the short facility prefix in vHname with its full wording for the
                ' printed request.
                NewRow("FIELD3") = "    ข้าพเจ้า " & Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & " ตำแหน่ง " & Lc_Business.SELECT_NAME_POSITION(txtPROVIDER.Text) & vbNewLine & _
                                   "ปฏิบัติงานที่ สถานบริการ " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & _
                                   "มีความประสงค์ขอเบิกวัสดุต่างๆ ดังนี้ คือ "

                '-------------------------------------------
                NewRow("FIELD4") = tmpStrNo
                NewRow("FIELD5") = MyRow.Item("DNAME")
                NewRow("FIELD6") = MyRow.Item("LOT_NO")
                NewRow("FIELD7") = MyRow.Item("AMOUNT_BF")
                ' Shown as packs times pieces per pack, e.g. WITHDRAW 5 and AMOUNT_UNIT 100 give
                ' "5x100".
                NewRow("FIELD8") = MyRow.Item("WITHDRAW") & "x" & MyRow.Item("AMOUNT_UNIT")
                NewRow("FIELD9") = MyRow.Item("AMOUNT_ALL2") & " " & Lc_Business.SELECT_NAME_UNIT(MyRow.Item("SUB_UNIT"))
                NewRow("FIELD10") = MyRow.Item("AMOUNT_AF")
                ' Same unit cost times quantity as the list column, but stored unformatted.
                NewRow("FIELD15") = CDbl(MyRow.Item("UNIT_COST") * CDbl(MyRow.Item("AMOUNT_ALL")))
                NewRow("FIELD11") = "ลงชื่อผู้เบิก............................................................................" & vbNewLine & _
                                    "                  (" & Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & ")" & vbNewLine & _
                                    " ตำแหน่ง " & Lc_Business.SELECT_NAME_POSITION(txtPROVIDER.Text) & vbNewLine & _
                                    "            วันที่ "

                ' With no approver chosen, the block prints blank brackets so a name can be
                ' written by hand. Otherwise it prints the provider's name and position. The payer
                ' and receiver blocks below follow the same rule.
                If txtPROVIDER2.Text = "" Then
                    NewRow("FIELD12") = "ลงชื่อผู้อนุมัติ............................................................................" & vbNewLine & _
                                     "                   (                                                   )" & vbNewLine & _
                                     " ตำแหน่ง " & vbNewLine & _
                                     "            วันที่ "
                Else
                    NewRow("FIELD12") = "ลงชื่ออนุมัติ............................................................................" & vbNewLine & _
                    "                  (" & Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER2.Text) & ")" & vbNewLine & _
                    " ตำแหน่ง " & Lc_Business.SELECT_NAME_POSITION(txtPROVIDER2.Text) & vbNewLine & _
                    "            วันที่ "
                End If

                If txtPROVIDER3.Text = "" Then

                    NewRow("FIELD13") = "ลงชื่อผู้จ่าย............................................................................" & vbNewLine & _
                                        "                  (                                                )" & vbNewLine & _
                                        " ตำแหน่ง " & vbNewLine & _
                                        "            วันที่ "
                Else
                    NewRow("FIELD13") = "ลงชื่อผู้จ่าย............................................................................" & vbNewLine & _
                    "                  (" & Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER3.Text) & ")" & vbNewLine & _
                    " ตำแหน่ง " & Lc_Business.SELECT_NAME_POSITION(txtPROVIDER3.Text) & vbNewLine & _
                    "            วันที่ "
                End If

                If txtPROVIDER4.Text = "" Then
                    NewRow("FIELD14") = "ลงชื่อผู้รับ............................................................................" & vbNewLine & _
                                       "                   (                                                      )" & vbNewLine & _
                                       " ตำแหน่ง " & vbNewLine & _
                                       "            วันที่ "
                Else

                    NewRow("FIELD14") = "ลงชื่อผู้รับ............................................................................" & vbNewLine & _
                                        "                  (" & Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER4.Text) & ")" & vbNewLine & _
                                        " ตำแหน่ง " & Lc_Business.SELECT_NAME_POSITION(txtPROVIDER4.Text) & vbNewLine & _
                                        "            วันที่ "
                End If

                dtAdd.Rows.Add(NewRow)
            Next

            Me.ListView1.EndUpdate()
            dsRpt2.Tables.Add(dtAdd)
        Catch ex As Exception
            ' Any failure while filling the list or building the report table ends up as a message
            ' box, and the rest of the rows are skipped.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the clicked withdrawal line into the edit controls and enables delete.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click


        ' With several items selected, the last one wins.
        For i As Integer = 0 To Me.ListView1.SelectedItems.Count - 1
            Dim lvw As ListViewItem = Me.ListView1.SelectedItems.Item(i)
            tmpROWID = lvw.SubItems(0).Text
        Next

        ' SELECT_TABLE takes a column list, a FROM clause and a WHERE clause. The drug price table
        ' is joined on DIDSTD to get the name and unit cost.
        Dim list = Lc_Business.SELECT_TABLE("A.ROWID,WITHDRAW_NO,DRUG_ID,LOT_NO,DATE_EXPIRED,WITHDRAW,A.UNIT,COST,AMOUNT_UNIT,AMOUNT_ALL,SUB_UNIT,DNAME,UNIT_COST,UNIT_PRICE,REMAIN", " d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) ", " WHERE A.ROWID = '" & MySqlHelper.EscapeString(tmpROWID) & "'")

        If list.Tables(0).Rows.Count > 0 Then
            tmpUpdate = True
            Me.GroupBox1.Enabled = True
            txtDNAME.Text = list.Tables(0).Rows(0).Item("DNAME")
            lblDRUG_ID.Text = list.Tables(0).Rows(0).Item("DRUG_ID")
            lblLot_NO.Text = list.Tables(0).Rows(0).Item("LOT_NO")
            ' Shows withdrawn plus remaining, e.g. 10 withdrawn and 40 remaining gives 50.
            lblAMOUNT.Text = CInt(list.Tables(0).Rows(0).Item("WITHDRAW")) + CInt(list.Tables(0).Rows(0).Item("REMAIN"))
            txtWITHDRAW.Text = CInt(list.Tables(0).Rows(0).Item("WITHDRAW"))
            lblREMAIN.Text = CInt(list.Tables(0).Rows(0).Item("REMAIN"))

            ' One unit name is loaded once and copied to the three unit labels.
            tmpUnit = Lc_Business.SELECT_NAME_UNIT(list.Tables(0).Rows(0).Item("UNIT"))
            Me.Label11.Text = tmpUnit
            Me.Label9.Text = tmpUnit
            Me.Label13.Text = tmpUnit
            ' States how many sub-units make up one unit, e.g. "จำนวนต่อหน่วย = 100" plus the
            ' sub-unit name.
            Me.Label16.Text = "จำนวนต่อหน่วย = " & CInt(list.Tables(0).Rows(0).Item("AMOUNT_UNIT")).ToString("#,##0") & " " & Lc_Business.SELECT_NAME_UNIT(list.Tables(0).Rows(0).Item("SUB_UNIT"))

            ' Lots of the same drug, ordered by expiry so the soonest-expiring lot comes first.
            ' DATE_EXP shows the lot with its expiry as dd/MM and the year plus 543, e.g. 20240315
            ' becomes "(Exp. 15/03/2567)".
            Dim list2 = Lc_Business.SELECT_TABLE("LOT_NO,CONCAT(LOT_NO,' (Exp. ',SUBSTR(DATE_EXPIRED,7,2),'/',SUBSTR(DATE_EXPIRED,5,2),'/',SUBSTR(DATE_EXPIRED,1,4)+543,')') AS DATE_EXP,DATE_EXPIRED,AMOUNT,AMOUNT_UNIT,WITHDRAWAL,UNIT,SUB_UNIT", "d_drug_in", " WHERE DRUG_ID = '" & MySqlHelper.EscapeString(Me.lblDRUG_ID.Text) & "' ORDER BY DATE_EXPIRED")

            If list.Tables(0).Rows.Count > 0 Then
                With cboLot_No
                    .DataSource = list2.Tables(0)
                    .DisplayMember = "DATE_EXP"
                    .ValueMember = "LOT_NO"
                    ' Setting SelectedValue after the DataSource makes the combo show the lot of
                    ' the loaded line.
                    .SelectedValue = lblLot_NO.Text

                End With
            End If

            cmdDel.Enabled = True
            cmdAdd2.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Saves the slip header fields to d_withdraw_no, keyed by the number in lblRegNO.
    ''' </summary>
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        ' Removing the mask's underscores and slashes leaves an empty string when no date was
        ' typed.
        If txtDATE_OUT.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กรุณากำหนดวันที่เบิกยาและเวชภัณฑ์ฯก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_OUT.Select()
        ElseIf txtTYPE_OUT.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดประเภทการเบิกยาและเวชภัณฑ์ฯก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtTYPE_OUT.Select()
        Else
            Dim DATE_OUT As Date
            Dim tmpStrDay, tmpType_Out, tmpProvider, tmpReMark, tmpStrSysDate As String

            DATE_OUT = CDate(txtDATE_OUT.Text)
            ' The entered date carries a year 543 ahead, so 543 is taken off before storing it as
            ' yyyyMMdd.
            tmpStrDay = DATE_OUT.AddYears(-543).ToString("yyyyMMdd")
            ' Backslashes are doubled and single quotes are doubled so the text fits inside a
            ' quoted MySQL literal.
            tmpType_Out = txtTYPE_OUT.Text.Replace("\", "\\").Replace("'", "''")
            tmpProvider = txtPROVIDER.Text.Replace("\", "\\").Replace("'", "''")
            tmpReMark = txtREMARK.Text.Replace("\", "\\").Replace("'", "''")
            ' The first four characters of MySQL_Sysdate are taken as a year and 543 is subtracted
            ' from them; the next ten characters are kept. For example, "25670315143000" becomes
            ' "20240315143000".
            tmpStrSysDate = (CDbl(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

            Lc_BusinessEntity.Updatem_table("d_withdraw_no", " DATE_OUT = '" & tmpStrDay & "',TYPE_OUT = '" & tmpType_Out & "',PROVIDER = '" & tmpProvider & "',REMARK = '" & tmpReMark & "',D_UPDATE = '" & tmpStrSysDate & "',USER_REC = '" & MySqlHelper.EscapeString(CStr(vUSERID)) & "'", " WITHDRAW_NO = '" & MySqlHelper.EscapeString(lblRegNO.Text) & "'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    ''' <summary>
    ''' Deletes the line held in tmpROWID after confirmation, unless its status is "2".
    ''' </summary>
    Private Sub cmdDel_Click(sender As Object, e As EventArgs) Handles cmdDel.Click

        ' Choosing No does nothing; only Yes goes on to the checks below.
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then

        Else
            ' Finds the line only if it has status "2", which blocks the delete.
            Dim list = Lc_Business.SELECT_TABLE("*", " d_drug_withdraw", " WHERE ROWID = '" & MySqlHelper.EscapeString(tmpROWID) & "' AND STATUS_AF = '2' ")

            If list.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถลบข้อมูลได้เนื่องจากมีการลงรับแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' Takes the line's quantity back off the lot's WITHDRAWAL total before the line
                ' row is removed. CInt throws if txtWITHDRAW does not hold a number.
                Lc_BusinessEntity.Updatem_table("d_drug_in", "WITHDRAWAL = WITHDRAWAL - '" & CInt(txtWITHDRAW.Text) & "'", " LOT_NO = '" & MySqlHelper.EscapeString(Me.lblLot_NO.Text) & "' AND DRUG_ID  = '" & MySqlHelper.EscapeString(Me.lblDRUG_ID.Text) & "'")
                Dim tmpStrSysDate As String = (CDbl(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
                Lc_BusinessEntity.Delete_table("d_drug_withdraw ", " WHERE ROWID = '" & MySqlHelper.EscapeString(tmpROWID) & "'")

                cmdDel.Enabled = False
                cmdAdd2.Enabled = True

                ' Clears the edit controls, returns focus to the drug name box, then calls
                ' ShowData.
                ClearData()
                txtDNAME.Select()
                ShowData()

            End If
        End If

    End Sub


    ''' <summary>
    ''' Opens the withdrawal slip report using the table that DisplayData put in dsRpt2.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        ' Runs before the report is built, so dsRpt2 is read after it completes.
        ShowData()

        Dim MyReportView As New frmReportView
        Dim ReportParameter_Type_Out As New ReportParameter("RateId")
        ' The report definition is loaded from the Reports folder next to the executable.
        MyReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugWithdraw.rdlc"

        MyReportView.ReportViewer1.LocalReport.DataSources.Clear()
        ' This name must match the dataset name in the report definition, or the report cannot
        ' bind its data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)

        MyReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1", the viewer is set up but not shown.
        If ClsLicense.strForTest = "1" Then

        Else
            MyReportView.ShowDialog()
        End If

    End Sub

End Class
