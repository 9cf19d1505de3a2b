' Lets a second user confirm receipts of drugs and medical supplies. ShowData loads the receipt
' headers from d_input_no into ListView2, filtered by the radio buttons, and DisplayData fills the
' list. Clicking a header stores its registration number in dRegisNO and its recorder in tmpUser.
' ShowData2 and DisplayData2 then list that receipt's lines from d_drug_in in ListView1 and add up
' the totals. Button1 uses the same dRegisNO and tmpUser to stamp the confirming user and time on
' both tables, then reloads the header list.
Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient
Public Class frmDrugInConfirm
    ''' <summary>
    ''' Form-level dataset; every run of DisplayData2 attaches one more column-only table to it.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim CurrentReportDataSource As Object = New ReportDataSource

    ''' <summary>
    ''' Builds the columns of both lists. It does not query anything; the first load is left to
    ''' Timer1.
    ''' </summary>
    Private Sub frmDrugInConfirm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '--
        cmdCancle.Enabled = False
        Label3.Text = ""
        '--
        With ListView2
            'ตั้งหัว Colume
            .Columns.Add("เลขที่ลงรับ", 120, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับ", 120, HorizontalAlignment.Center)
            ' Zero width hides the recorder's user id, but it stays at SubItems(2), where
            ' ListView2_Click reads it as tmpUser.
            .Columns.Add("User", 0, HorizontalAlignment.Center)
            .Columns.Add("ผู้ยืนยัน", 150, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        '------------
        With ListView1
            'ตั้งหัว Colume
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
        '-- Process Click
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        '----------
        Timer1.Interval = 100
        '---------
        ShowData()
        Timer1.Enabled = False
    End Sub
    ''' <summary>
    ''' Picks one of three header queries from the radio buttons. An empty or null STAFF (IFNULL to
    ''' '') means not yet confirmed, and any other value means confirmed. Each query sorts newest
    ''' DATE_IN first, with ROWID breaking ties.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        Dim i As Integer
        Cursor.Current = Cursors.WaitCursor
        If RadioButton1.Checked = True Then
            'ยังไม่ได้ยืนยัน
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("REGIS_NO,DATE_IN,IFNULL(A.STAFF,'') AS STAFF,USER_REC", " d_input_no A LEFT JOIN d_drug_store B ON(A.STORE_TYPE = B.ROWID) ", " WHERE IFNULL(A.STAFF,'') = '' ORDER BY DATE_IN DESC,A.ROWID DESC")
        ElseIf RadioButton2.Checked = True Then
            'ยืนยันแล้ว
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("REGIS_NO,DATE_IN,IFNULL(A.STAFF,'') AS STAFF,USER_REC", " d_input_no A LEFT JOIN d_drug_store B ON(A.STORE_TYPE = B.ROWID) ", " WHERE IFNULL(A.STAFF,'') <> '' ORDER BY DATE_IN DESC,A.ROWID DESC")
        Else
            'ทั้งหมด
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("REGIS_NO,DATE_IN,IFNULL(A.STAFF,'') AS STAFF,USER_REC", " d_input_no A LEFT JOIN d_drug_store B ON(A.STORE_TYPE = B.ROWID) ", " ORDER BY DATE_IN DESC,A.ROWID DESC")
        End If
        ' An empty result never reaches DisplayData, so the list is cleared here and the count
        ' shows 0.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            Label14.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            Label14.Text = "จำนวน 0 รายการ"
            ListView2.Items.Clear()
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Adds one ListView2 row per header in query order: registration number, received date, hidden
    ''' recorder id, and the confirmer's name looked up from STAFF. Any exception is shown in a
    ''' message box, and the rows added before it stay in the list.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim no, Name() As String
        Dim dr As DataRow
        Dim Item As ListViewItem
        Dim sDate As Date
        Dim tmpNumber As String = ""
        Dim i As Integer
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                tmpNumber = (i + 1).ToString
                '------------------------------------------------
                Item = ListView2.Items.Add(dr("REGIS_NO"))
                If dr("DATE_IN") <> "" Then
                    ' Adds 543 to the stored four-digit year before parsing with the current
                    ' culture. For example, "20240315" becomes 2567 & "0315" = "25670315", then
                    ' shows as "d MMM yyyy".
                    sDate = Date.ParseExact(dr("DATE_IN").ToString.Substring(0, 4) + 543 & dr("DATE_IN").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                    Item.SubItems.Add(sDate.ToString("d MMM yyyy"))
                Else
                    Item.SubItems.Add("")
                End If
                Item.SubItems.Add(dr("USER_REC"))
                Item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_USERID(dr("STAFF")))
                ' Even rows get LightBlue. A confirmed row (non-empty STAFF) is then painted
                ' LightGreen, which overrides the stripe.
                If Item.Index Mod 2 = 0 Then
                    Item.BackColor = Color.LightBlue
                End If
                If dr("STAFF") <> "" Then
                    Item.BackColor = Color.LightGreen
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        Call ShowData()
    End Sub

    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        Call ShowData()
    End Sub

    Private Sub RadioButton3_Click(sender As Object, e As EventArgs) Handles RadioButton3.Click
        Call ShowData()
    End Sub

    ''' <summary>
    ''' Recorder id of the clicked header. Button1 compares it with vUSERID.
    ''' </summary>
    Dim tmpUser As String = ""
    ''' <summary>
    ''' With several rows selected, the last one in the loop wins for dRegisNO, tmpUser and Label3.
    ''' The detail list is reloaded even when nothing is selected, using the previous dRegisNO.
    ''' </summary>
    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        Dim Item As ListViewItem
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Item = ListView2.SelectedItems(i)
            dRegisNO = Item.SubItems(0).Text
            tmpUser = Item.SubItems(2).Text
            Label3.Text = ClsBusiness.Lc_Business.SELECT_NAME_USERID(tmpUser)
        Next
        Call ShowData2()
    End Sub
    ''' <summary>
    ''' Detail sort order comes from the same radio buttons as the header filter: unconfirmed sorts
    ''' by drug name, confirmed by ROWID ascending, all by ROWID descending.
    ''' </summary>
    Private Sub ShowData2()
        Dim ds As DataSet
        Dim cSql As String = ""
        If RadioButton1.Checked = True Then
            cSql = " ORDER BY DNAME"
        ElseIf RadioButton2.Checked = True Then
            cSql = " ORDER BY ROWID"
        ElseIf RadioButton3.Checked = True Then
            cSql = " ORDER BY ROWID DESC"
        End If
        ' An inner join to l_drugprice keeps only lines whose DRUG_ID has a price row. The
        ' registration number is escaped before it goes into the WHERE text.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,REGIS_NO,DRUG_ID,LOT_NO,DATE_EXPIRED,A.AMOUNT,A.UNIT,COST,AMOUNT_UNIT,AMOUNT_ALL,SUB_UNIT,DNAME,WITHDRAWAL,UNIT_COST,UNIT_PRICE", " d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) ", " WHERE REGIS_NO = '" & MySqlHelper.EscapeString(CStr(dRegisNO)) & "'" & cSql & "")
        If ds.Tables(0).Rows.Count > 0 Then
            '---------------------------
            Call DisplayData2(ds)
            '----------------------
            Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label1.Text = "จำนวน 0 รายการ"

        End If
    End Sub
    ''' <summary>
    ''' Adds one ListView1 row per receipt line. Null fields become empty cells. Quantities use
    ''' "#,##0", unit cost and price use "#,##0.00", and unit codes are turned into names through
    ''' SELECT_NAME_UNIT.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim no, Name() As String
        Dim dr As DataRow
        Dim Item As ListViewItem
        '------
        Dim tmpNumber As String = ""
        Dim i As Integer
        Dim tmpprice, tmpprice2 As Double
        '------
        Dim vField1, vField2, vField3, vField4, vField5, vField6, vField7, vField8, vField9, vField10, vField11, vField12, vField13 As DataColumn
        Dim rowField As DataRow
        ' Thirteen string columns FIELD1 to FIELD13. No rows are added before the table is
        ' attached to dsRpt.
        Dim tbl As New DataTable
        tbl.Clear()
        '--
        vField1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        vField2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        vField3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        vField4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        vField5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        vField6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        vField7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        vField8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        vField9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        vField10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        vField11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        vField12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        vField13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        tbl.Columns.Add(vField1)
        tbl.Columns.Add(vField2)
        tbl.Columns.Add(vField3)
        tbl.Columns.Add(vField4)
        tbl.Columns.Add(vField5)
        tbl.Columns.Add(vField6)
        tbl.Columns.Add(vField7)
        tbl.Columns.Add(vField8)
        tbl.Columns.Add(vField9)
        tbl.Columns.Add(vField10)
        tbl.Columns.Add(vField11)
        tbl.Columns.Add(vField12)
        tbl.Columns.Add(vField13)
        '---
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                tmpNumber = (i + 1).ToString
                '------------------------------------------------
                Item = ListView1.Items.Add(dr("ROWID"))
                Item.SubItems.Add(tmpNumber)
                If Not IsDBNull(dr("DRUG_ID")) Then
                    Item.SubItems.Add(dr("DRUG_ID"))
                Else
                    Item.SubItems.Add("")
                End If
                If Not IsDBNull(dr("DNAME")) Then
                    Item.SubItems.Add(dr("DNAME"))
                Else
                    Item.SubItems.Add("")
                End If
                If Not IsDBNull(dr("LOT_NO")) Then
                    Item.SubItems.Add(dr("LOT_NO"))
                Else
                    Item.SubItems.Add("")
                End If
                If Not IsDBNull(dr("AMOUNT")) Then
                    Item.SubItems.Add(CInt(dr("AMOUNT")).ToString("#,##0"))
                Else
                    Item.SubItems.Add("")
                End If
                If Not IsDBNull(dr("UNIT")) Then
                    Item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("UNIT")))
                Else
                    Item.SubItems.Add("")
                End If

                If Not IsDBNull(dr("COST")) Then
                    Item.SubItems.Add(dr("COST"))
                Else
                    Item.SubItems.Add("")
                End If
                ' DATE_EXPIRED is compared with "" directly, with no DBNull check, and goes
                ' through the same +543 year shift as DATE_IN.
                If dr("DATE_EXPIRED") <> "" Then
                    Dim sDate As Date
                    sDate = Date.ParseExact(dr("DATE_EXPIRED").ToString.Substring(0, 4) + 543 & dr("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                    Item.SubItems.Add(sDate.ToString("d MMM yyyy"))
                Else
                    Item.SubItems.Add("")
                End If

                If Not IsDBNull(dr("AMOUNT_UNIT")) Then
                    Item.SubItems.Add(CInt(dr("AMOUNT_UNIT")).ToString("#,##0"))
                Else
                    Item.SubItems.Add("")
                End If
                If Not IsDBNull(dr("SUB_UNIT")) Then
                    Item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("SUB_UNIT")))
                Else
                    Item.SubItems.Add("")
                End If

                ' Cell 11 is the pack count times the number of items per pack. For example,
                ' AMOUNT 5 and AMOUNT_UNIT 20 show "100".
                If Not IsDBNull(dr("AMOUNT_UNIT")) Then
                    Item.SubItems.Add((CInt(dr("AMOUNT_UNIT")) * CInt(dr("AMOUNT"))).ToString("#,##0"))
                Else
                    Item.SubItems.Add("")
                End If
                If Not IsDBNull(dr("SUB_UNIT")) Then
                    Item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("SUB_UNIT")))
                Else
                    Item.SubItems.Add("")
                End If
                If Not IsDBNull(dr("UNIT_COST")) Then
                    Item.SubItems.Add(CDbl(dr("UNIT_COST")).ToString("#,##0.00"))
                Else
                    Item.SubItems.Add("")
                End If
                If Not IsDBNull(dr("UNIT_PRICE")) Then
                    Item.SubItems.Add(CDbl(dr("UNIT_PRICE")).ToString("#,##0.00"))
                Else
                    Item.SubItems.Add("")
                End If
                '------------------------------------------
                If Item.Index Mod 2 = 0 Then
                    Item.BackColor = Color.MintCream
                End If
                If CInt(dr("WITHDRAWAL")) > 0 Then 'รายการที่ได้ยกเลิกการยืนยันการรับยา
                    Item.BackColor = Color.YellowGreen
                End If
                If CInt(dr("WITHDRAWAL")) = CInt(dr("AMOUNT")) Then 'รายการที่ได้ยกเลิกการรับยา
                    Item.BackColor = Color.LightPink
                End If
            Next
            dsRpt.Tables.Add(tbl)
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Leaving here skips the totals, so the labels keep their earlier values.
            Exit Sub
        End Try
        lblSumPriceAll.Text = "0.00"
        lblSumPayAll.Text = "0.00"
        Dim mTotal As Double = 0
        Dim mTotalCOST As Double = 0
        '-----------------------------
        For i = 0 To ListView1.Items.Count - 1
            mTotal = mTotal + (CDbl(ListView1.Items.Item(i).SubItems(13).Text) * CDbl(ListView1.Items.Item(i).SubItems(9).Text))
            mTotalCOST = mTotalCOST + (CDbl(ListView1.Items.Item(i).SubItems(14).Text) * CDbl(ListView1.Items.Item(i).SubItems(9).Text))
        Next
        lblSumPriceAll.Text = mTotal.ToString("#,##0.00")
        lblSumPayAll.Text = mTotalCOST.ToString("#,##0.00")
    End Sub

    ''' <summary>
    ''' Confirms the selected receipt. The recorder may not confirm their own entry, and the user
    ''' must answer Yes twice before anything is written.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        '--ยืนยันการลงรับ
        If vUSERID = tmpUser Then
            MessageBox.Show("ไม่สามารถยืนยันได้ เนื่องจากเป็นคนเดียวกับที่บันทึก!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim tmpDate As String
        If MessageBox.Show("ยืนยันการรับยาและเวชภัณฑ์ หลังจากยืนยันแล้วจะไม่สามารถแก้ไขได้อีก!!!", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            '--
            If MessageBox.Show("คุณต้องการยืนยันการรับยาใช่หรือไม่!!!", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                ' Subtracts 543 from the first four characters of the server time text and keeps
                ' the next ten characters. For example, text starting "2567" is stored starting
                ' "2024".
                tmpDate = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                '-----
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_input_no ", " STAFF = '" & MySqlHelper.EscapeString(CStr(vUSERID)) & "',STAFF_UPDATE = '" & tmpDate & "' ", " REGIS_NO = '" & MySqlHelper.EscapeString(CStr(dRegisNO)) & "'")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_in ", " STAFF = '" & MySqlHelper.EscapeString(CStr(vUSERID)) & "',STAFF_UPDATE = '" & tmpDate & "' ", " REGIS_NO = '" & MySqlHelper.EscapeString(CStr(dRegisNO)) & "'")
                '-------
                Call ShowData()
                '--
                ListView1.Items.Clear()
                Label3.Text = ""
            End If
        Else
            Exit Sub
        End If
    End Sub

End Class
