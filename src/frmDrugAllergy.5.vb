' Backs a patient drug-allergy screen: it fills a drug picker list, copies the picked drug into
' the allergy fields, saves a per-person prescription remark, imports allergy records that other
' hospital codes hold for local residents, and prints a per-person allergy report. Every query is
' built as a SQL string through shared business objects, with user and row values passed through
' EscapeSql first. Person identity moves between this form and other dialogs through shared
' variables such as pPID and tmpCID, so dialogs must close before those values are read. Provider
' entry is kept in step between a text box and a combo box in both directions.
Imports FenvaTro.ModSetFocusManual
Imports FenvaTro.ModEnCrypt
Imports FenvaTro.ModPrescription

Partial Public Class frmDrugAllergy
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns a possibly missing value into text safe to place inside a quoted SQL literal. Nothing
    ''' and DBNull both become an empty string, so callers still get '' rather than NULL. Other
    ''' values are converted with CStr and then escaped by the MySQL helper.
    ''' </summary>
    Private Function EscapeSql(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(CStr(value))
    End Function

    ''' <summary>
    ''' Rebuilds ListView8 from the first table of ds. Each item's text is a Thai category label,
    ''' followed by subitems 1 DNAME, 2 UNIT_PACKING, 3 AMOUNT_DEFAULT, 4 DRUGPRICE, 5 DRUGCOST, 6
    ''' DIDSTD, 7 the raw CHARGEITEM code and 8 UNIT. Listview8Action depends on the positions of
    ''' subitems 1 and 6.
    ''' </summary>
    Private Sub DisplayDataRx(ByVal ds As DataSet)
        Dim tmpchargeitem As String()
        Cursor.Current = Cursors.WaitCursor
        Try
            ListView8.Items.Clear()

            ' Configurations
            ListView8.BeginUpdate()

            ' Add Item
            Dim iztik As Integer
            For iztik = 0 To ds.Tables(0).Rows.Count - 1

                Dim dr As DataRow = ds.Tables(0).Rows(iztik)

                Dim tmpchargeitem1 As String = ""

                ' Only codes 04, 05, 08, 03 and 17 get a label. Any other non-null code leaves the
                ' item text empty.
                If dr("CHARGEITEM") = "04" Then
                    tmpchargeitem1 = "ยากลับบ้าน"
                ElseIf dr("CHARGEITEM") = "05" Then
                    tmpchargeitem1 = "เวชภัณฑ์"
                ElseIf dr("CHARGEITEM") = "08" Then
                    tmpchargeitem1 = "อุปกรณ์"
                ElseIf dr("CHARGEITEM") = "03" Then
                    tmpchargeitem1 = "ยาในบัญชี"
                ElseIf dr("CHARGEITEM") = "17" Then
                    tmpchargeitem1 = "ยานอกบัญชี"
                End If

                ' Item
                Dim item2 As ListViewItem
                If Not IsDBNull(dr("CHARGEITEM")) Then
                    item2 = ListView8.Items.Add(tmpchargeitem1)
                Else
                    item2 = ListView8.Items.Add("-")
                End If

                ' SubItems
                If Not IsDBNull(dr("DNAME")) Then item2.SubItems.Add(dr("DNAME")) Else item2.SubItems.Add("-")
                If Not IsDBNull(dr("UNIT_PACKING")) Then item2.SubItems.Add(dr("UNIT_PACKING")) Else item2.SubItems.Add("-")
                If Not IsDBNull(dr("AMOUNT_DEFAULT")) Then item2.SubItems.Add(dr("AMOUNT_DEFAULT")) Else item2.SubItems.Add("0")
                If Not IsDBNull(dr("DRUGPRICE")) Then
                    ' Price and cost fall back to 0.00 both when the value is null and when it is
                    ' an empty string, so the column never shows a blank.
                    If dr("DRUGPRICE") <> "" Then item2.SubItems.Add(dr("DRUGPRICE")) Else item2.SubItems.Add("0.00")
                Else
                    item2.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr("DRUGCOST")) Then
                    If dr("DRUGCOST") <> "" Then item2.SubItems.Add(dr("DRUGCOST")) Else item2.SubItems.Add("0.00")
                Else
                    item2.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr("DIDSTD")) Then item2.SubItems.Add(dr("DIDSTD")) Else item2.SubItems.Add("")
                If Not IsDBNull(dr("CHARGEITEM")) Then item2.SubItems.Add(dr("CHARGEITEM")) Else item2.SubItems.Add("")
                If Not IsDBNull(dr("UNIT")) Then item2.SubItems.Add(dr("UNIT")) Else item2.SubItems.Add("")

                ' Set alternate item background color.
                If item2.Index Mod 2 = 0 Then item2.BackColor = Color.Ivory
                ' STATUS "0" overrides the alternating colour. For example, a row at index 2 is
                ' first set to Ivory and then ends up LightPink.
                If dr("STATUS") = "0" Then
                    item2.BackColor = Color.LightPink
                End If

            Next

            ' Complete our configurations.
            ListView8.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Copies the drug name (subitem 1) and the DIDSTD code (subitem 6) of the selected rows into
    ''' the allergy fields. When several rows are selected, each one overwrites the last, so the
    ''' final selected row wins. checkDrug runs once afterwards.
    ''' </summary>
    Private Sub Listview8Action()
        Dim k As Integer
        For k = 0 To ListView8.SelectedItems.Count - 1
            ' for each selected item displayed in a ListView
            With ListView8.SelectedItems(k)
                txtDNAME.Text = .SubItems(1).Text
                txtDRUGALLERGY.Text = .SubItems(6).Text
            End With
        Next
        checkDrug()
    End Sub


    ''' <summary>
    ''' A click fills the fields, hides the picker and moves focus to the allergy-type field.
    ''' </summary>
    Private Sub Listview8_Click(sender As Object, e As EventArgs) Handles ListView8.Click
        Listview8Action()
        ListView8.Visible = False
        txtTYPEDX.Select()
    End Sub
    ''' <summary>
    ''' Selection changes made with the arrow keys also fill the fields, but they leave the picker
    ''' open.
    ''' </summary>
    Private Sub Listview8_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView8.ItemSelectionChanged

        Listview8Action()
    End Sub
    Private Sub Listview8_KeyDown(sender As Object, e As KeyEventArgs) Handles ListView8.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Listview8Action()
                ListView8.Visible = False
                txtTYPEDX.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Saves the remark as at most one row per person in n_drugallergy_remark. The code updates the
    ''' row if one exists for the PID and inserts it otherwise. A person must be loaded first,
    ''' because the PID is the key.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If txtPID.Text = "" Then

            MessageBox.Show("เลือกบุคคลที่ต้องการบันทึกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim ds As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_drugallergy_remark", " WHERE PID = '" & EscapeSql(txtPID.Text) & "'")

        If ds.Tables(0).Rows.Count > 0 Then

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_drugallergy_remark ", "RX_REMARK = '" & EscapeSql(txtRx_Remark.Text) & "'", "PID = '" & EscapeSql(txtPID.Text) & "'")
        Else
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_drugallergy_remark (PID,RX_REMARK)", "'" & EscapeSql(txtPID.Text) & "','" & EscapeSql(txtRx_Remark.Text) & "'")
        End If


        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)


    End Sub

    ''' <summary>
    ''' Imports allergy records from other hospital codes for people whose CID also belongs to a
    ''' person at this hospital code with DISCHARGE '9'.
    ''' </summary>
    Private Sub cmdOnline_Click(sender As Object, e As EventArgs) Handles cmdOnline.Click

        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.HOSPCODE,CID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,SYMPTOM,INFORMANT", "m_drugallergy A JOIN  m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID )", " WHERE A.HOSPCODE <> '" & vHcode & "' " & " AND CID IN(SELECT CID FROM m_person WHERE HOSPCODE = '" & vHcode & "' " & " AND DISCHARGE = '9') ORDER BY A.PID DESC")

        If ds.Tables(0).Rows.Count > 0 Then

            For i = 0 To ds.Tables(0).Rows.Count - 1
                Dim ds1 As DataSet
                ' The imported row stores CID in the PID column. A record is inserted only when no
                ' row with the same CID, hospital code and drug already exists, so running the
                ' import again adds no duplicates.
                ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "my_drugallergy", " WHERE PID = '" & EscapeSql(ds.Tables(0).Rows(i).Item("CID")) & "' AND HOSPCODE = '" & EscapeSql(ds.Tables(0).Rows(i).Item("HOSPCODE")) & "' AND DRUGALLERGY = '" & EscapeSql(ds.Tables(0).Rows(i).Item("DRUGALLERGY")) & "' ")

                If ds1.Tables(0).Rows.Count = 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_drugallergy (HOSPCODE,PID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,SYMPTOM,INFORMANT)", "'" & EscapeSql(ds.Tables(0).Rows(i).Item("HOSPCODE")) & "','" & EscapeSql(ds.Tables(0).Rows(i).Item("CID")) & "','" & EscapeSql(ds.Tables(0).Rows(i).Item("DATERECORD")) & "','" & EscapeSql(ds.Tables(0).Rows(i).Item("DRUGALLERGY")) & "','" & EscapeSql(ds.Tables(0).Rows(i).Item("DNAME")) & "','" & EscapeSql(ds.Tables(0).Rows(i).Item("TYPEDX")) & "','" & EscapeSql(ds.Tables(0).Rows(i).Item("ALEVEL")) & "','" & EscapeSql(ds.Tables(0).Rows(i).Item("SYMPTOM")) & "','" & EscapeSql(ds.Tables(0).Rows(i).Item("INFORMANT")) & "'")

                End If
            Next


            ' Counts the distinct local persons who have an imported allergy with no matching drug
            ' in their own m_drugallergy rows. That count is the number shown to the user.
            Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.PID", "my_drugallergy A JOIN m_person B ON(A.PID = B.CID) LEFT JOIN m_drugallergy C ON(B.PID = C.PID AND A.DRUGALLERGY = C.DRUGALLERGY ) ", " WHERE DISCHARGE = '9'  AND C.PID IS NULL GROUP BY B.PID ")

            If ds2.Tables(0).Rows.Count > 0 Then

                MessageBox.Show("ดึงข้อมูลจาก MyData เรียบร้อยแล้ว มีข้อมูล " & ds2.Tables(0).Rows.Count & " ราย", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else
                MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Else
            MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the other-allergy dialog modally. The form does no processing after it closes.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim frm = New frmDrugallergyOther
        frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Builds a table with twelve string columns and one row per ListView1 item. This table is the
    ''' single data source for the person drug-allergy report.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim NewTable As New DataTable, Field1 As DataColumn, Field2 As DataColumn,
            Field3 As DataColumn, Field4 As DataColumn, Field5 As DataColumn, Field6 As DataColumn,
            Field7 As DataColumn, Field8 As DataColumn, Field9 As DataColumn, Field10 As DataColumn,
            Field11 As DataColumn, Field12 As DataColumn
        Dim dr As DataRow

        NewTable.Clear()

        Field1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Field2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Field3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Field4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Field5 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Field6 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Field7 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Field8 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Field9 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        Field10 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Field11 = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Field12 = New DataColumn("FIELD12", System.Type.GetType("System.String"))


        NewTable.Columns.Add(Field1)
        NewTable.Columns.Add(Field2)
        NewTable.Columns.Add(Field3)
        NewTable.Columns.Add(Field4)
        NewTable.Columns.Add(Field5)
        NewTable.Columns.Add(Field6)
        NewTable.Columns.Add(Field7)
        NewTable.Columns.Add(Field8)
        NewTable.Columns.Add(Field9)
        NewTable.Columns.Add(Field10)
        NewTable.Columns.Add(Field11)
        NewTable.Columns.Add(Field12)


        For i = 0 To ListView1.Items.Count - 1
            dsRpt.Tables.Clear()

            dr = NewTable.NewRow 'Row

            ' The name, PID and address header is repeated on every row, and the address is
            ' fetched again for each item.
            dr("FIELD2") = "ชื่อ-นามสุล  " & txtName.Text & " " & txtLName.Text & "(" & txtPID.Text & ") " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(txtPID.Text)
            dr("FIELD3") = (i + 1).ToString
            ' Subitems 7 to 11 of ListView1 fill FIELD4 to FIELD8. FIELD1, FIELD9, FIELD11 and
            ' FIELD12 stay empty.
            dr("FIELD4") = ListView1.Items(i).SubItems(7).Text
            dr("FIELD5") = ListView1.Items(i).SubItems(8).Text
            dr("FIELD6") = ListView1.Items(i).SubItems(9).Text
            dr("FIELD7") = ListView1.Items(i).SubItems(10).Text
            dr("FIELD8") = ListView1.Items(i).SubItems(11).Text
            ' The remark is copied onto every row, following a label and a line break.
            dr("FIELD10") = "บันทึกเพิ่มเติม : " & vbCrLf & txtRx_Remark.Text
            NewTable.Rows.Add(dr)
        Next

        dsRpt.Tables.Add(NewTable)

        Dim frm As New frmReportView
        Dim R As New Microsoft.Reporting.WinForms.ReportParameter("RateId")


        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPersonDrugAllergy.rdlc"

        frm.ReportViewer1.LocalReport.DataSources.Clear()
        ' This name has to match the dataset name defined inside the rdlc file, or the report
        ' cannot bind its data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)

        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When the license test flag is "1", the report is fully prepared but never shown.
        If ClsLicense.strForTest = "1" Then Exit Sub

        frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' After the search dialog closes, pPID holds the chosen person. The lookup ignores persons
    ''' whose STATUS_AF is '8'.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(sender As Object, e As EventArgs) Handles cmdSearhFromHome.Click

        Dim frm As New frmSearchPersonFromHome
        frm.ShowDialog()

        If pPID <> "" Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSql(pPID) & "' AND STATUS_AF <> '8' ")

            ' Exactly one match sets tmpCID and reloads the screen through SearchData. More than
            ' one match is an error, and no match is a warning.
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else

        End If

    End Sub
    ''' <summary>
    ''' Passes the current PID to the person dialog through pPID. If the PID box is empty, pPID
    ''' keeps whatever value it held before.
    ''' </summary>
    Private Sub cmdDetail_Click(sender As Object, e As EventArgs) Handles cmdDetail.Click
        If txtPID.Text <> "" Then
            pPID = txtPID.Text
        End If

        Dim frm As New frmPersonAdd
        frm.ShowDialog()
    End Sub
    Private Sub txtPROVIDER_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' A provider that passes the check is selected in the combo box by value. A
                    ' failing one shows an error and selects the whole text so it can be retyped.
                    If ModEnCrypt.CheckPROVIDER(txtPROVIDER.Text) = True Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs the same validation when focus leaves, so a provider code cannot be left behind without
    ''' the check running.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(sender As Object, e As EventArgs) Handles txtPROVIDER.Leave
        If ModEnCrypt.CheckPROVIDER(txtPROVIDER.Text) = True Then
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        Else
            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.SelectAll()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted is raised only by user choices, so setting SelectedValue from the
    ''' text box handlers does not loop back into this handler.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub
End Class
