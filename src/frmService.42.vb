' Event handlers on the patient service form that open a drug history dialog, print lab tube
' labels and print a medical certificate. The drug history path reads connection settings from an
' XML file into ClsDataAccess3's shared fields, opens that connection, and passes the person to
' the dialog through the shared vCID. Both print paths fill a table of string columns named
' FIELD1, FIELD2 and so on from form fields. They put it in a shared DataSet (dsRpt for labels,
' dsRpt2 for the certificate), and the report reads Tables(0) through a data source name that must
' match the one in the .rdlc file. A provider code text box and a combo box are kept in step, and
' the label text uses that code.
Imports System.Globalization
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports ZIP2UnZipByForge
Imports WebCam_Capture
Imports System.Xml
Imports System.Web
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports JCS.View

Partial Public Class frmService
   Inherits System.Windows.Forms.Form

    Private Sub cmdHxDrugOther_Click(sender As System.Object, e As System.EventArgs) Handles cmdHxDrugOther.Click
        ' An empty CID stops the handler before any config or database work.
        If txtCID.Text = "" Then
            MessageBox.Show("กำหนดข้อมูลบุคคลก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Dim DBHosxp As String = ""
        Dim DBUsername As String = ""
        Dim DBPwd As String = ""
        Dim Server1_Port As String = ""
        Dim DBMySQL As String = ""

        Dim oDoc As New System.Xml.XmlDocument
        Dim oNodeLst As System.Xml.XmlNodeList
        Try
            oDoc = New XmlDocument()
            ' If loading or reading the config throws, the catch only shows a message and
            ' execution falls through to the connection attempt, using whatever values
            ' ClsDataAccess3 already holds.
            oDoc.Load(ClsVariableShare.XmlConfigDbPath3)
            oNodeLst = oDoc.SelectNodes("/Configuration/Configurations/DBMS")
            ' Values are taken by position from ChildNodes 2 through 6 of the first DBMS node, so
            ' changing the element order in the XML would assign each value to the wrong setting.
            ' Every value passes through Decode before use.
            DBHosxp = Decode(oNodeLst(0).ChildNodes(2).InnerText.ToString)
            DBUsername = Decode(oNodeLst(0).ChildNodes(3).InnerText.ToString)
            DBPwd = Decode(oNodeLst(0).ChildNodes(4).InnerText.ToString)
            Server1_Port = Decode(oNodeLst(0).ChildNodes(5).InnerText.ToString)
            DBMySQL = Decode(oNodeLst(0).ChildNodes(6).InnerText.ToString)

            ' All five shared fields are assigned before getDB_Conn_db3 is called below.
            ClsDataAccess3.G_DBIPServer3 = DBHosxp
            ClsDataAccess3.G_DBPortServer3 = Server1_Port
            ClsDataAccess3.G_DBUserName3 = DBUsername
            ClsDataAccess3.G_DBPassword3 = DBPwd
            ClsDataAccess3.G_DBName3 = DBMySQL
        Catch ex As Exception
            MessageBox.Show("ไม่สามารถเชื่อมต่อ MyData ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() Then
                ' vCID carries the person into frmDrugOtherHx for the length of the modal dialog
                ' and is reset to empty once ShowDialog returns.
                vCID = txtCID.Text
                Dim frm As New frmDrugOtherHx
                frm.ShowDialog()
                vCID = ""
            Else
                MessageBox.Show("ไม่สามารถเชื่อมต่อ MyData ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show("ไม่สามารถเชื่อมต่อ MyData ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Both Try blocks catch their own exceptions, so this restore of the cursor is reached on
        ' every path except the early exit for an empty CID.
        Cursor.Current = Cursors.Default
    End Sub

   Private Sub checkLabAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkLabAll.Click
      ' Checking the box checks every row and enables label printing; unchecking clears every row
      ' and disables it.
      If checkLabAll.Checked Then
         For j As Integer = 0 To ListView9.Items.Count - 1
            ListView9.Items.Item(j).Checked = True
         Next
         cmdLableLab.Enabled = True
      Else
         For k As Integer = 0 To ListView9.Items.Count - 1
            ListView9.Items.Item(k).Checked = False
         Next
         cmdLableLab.Enabled = False
      End If
   End Sub

   Private Sub txtProviderLab_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtProviderLab.KeyDown
      Try
         ' Only Enter triggers validation here; other keys pass through. Any exception from the
         ' check or the combo assignment is swallowed.
         If e.KeyCode = Keys.Enter Then
            Try
               If ModEnCrypt.CheckPROVIDER(txtProviderLab.Text) Then
                  ' A valid code selects the combo entry whose value equals the typed code. An
                  ' invalid one selects the text so the user can retype it.
                  cboProviderLab.SelectedValue = txtProviderLab.Text
               Else
                  MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                  txtProviderLab.SelectAll()
                  Exit Sub
               End If
            Catch ex As Exception
            End Try
         End If
      Catch ex As Exception
      End Try
   End Sub


   Private Sub txtProviderLab_Leave(sender As Object, e As System.EventArgs) Handles txtProviderLab.Leave
      ' Runs the same check as the Enter handler whenever focus leaves the box. Focus is not held
      ' back on failure, so the message appears and the user can move on.
      If ModEnCrypt.CheckPROVIDER(txtProviderLab.Text) Then
         cboProviderLab.SelectedValue = txtProviderLab.Text
      Else
         MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
         txtProviderLab.SelectAll()
         Exit Sub
      End If
   End Sub


   Private Sub cboProviderLab_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboProviderLab.SelectionChangeCommitted
      ' Syncs in the opposite direction: choosing a provider in the combo writes its value back
      ' into the code box.
      txtProviderLab.Text = cboProviderLab.SelectedValue
   End Sub


   Private Sub PrintLabLabel()
      ' Builds dsRpt's single table for rptLabLabelTube.rdlc with one row per checked item in
      ' ListView9. Only columns FIELD1 to FIELD4 receive values; the rest stay empty.
      Dim str() As String
      Dim dtTable As New DataTable
      dtTable.Clear()
      Dim MyField As DataColumn
      Dim FIELD2 As DataColumn
      Dim FIELD3 As DataColumn
      Dim FIELD4 As DataColumn
      Dim FIELD5 As DataColumn
      Dim FIELD6 As DataColumn
      Dim FIELD7 As DataColumn
      Dim FIELD8 As DataColumn
      Dim FIELD9 As DataColumn
      Dim FIELD10 As DataColumn
      MyField = New DataColumn("FIELD1", Type.GetType("System.String"))
      FIELD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
      FIELD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
      FIELD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
      FIELD5 = New DataColumn("FEILD5", Type.GetType("System.String"))
      FIELD6 = New DataColumn("FIELD6", Type.GetType("System.String"))
      FIELD7 = New DataColumn("FIELD7", Type.GetType("System.String"))
      FIELD8 = New DataColumn("FIELD8", Type.GetType("System.String"))
      FIELD9 = New DataColumn("FIELD9", Type.GetType("System.String"))
      FIELD10 = New DataColumn("FIELD10", Type.GetType("System.String"))
      dtTable.Columns.Add(MyField)
      dtTable.Columns.Add(FIELD2)
      dtTable.Columns.Add(FIELD3)
      dtTable.Columns.Add(FIELD4)
      dtTable.Columns.Add(FIELD5)
      dtTable.Columns.Add(FIELD6)
      dtTable.Columns.Add(FIELD7)
      dtTable.Columns.Add(FIELD8)
      dtTable.Columns.Add(FIELD9)
      dtTable.Columns.Add(FIELD10)

      Dim drTable As DataRow
      Dim nLot_Before As String = ""
      Dim nQty As String = ""
      Dim i As Integer
      Try
         For i = 0 To ListView9.Items.Count - 1
            ' This clear runs on every iteration, so dsRpt holds no tables until the finished
            ' table is added once after the loop.
            dsRpt.Tables.Clear()
            If ListView9.Items(i).Checked = True Then
               drTable = dtTable.NewRow()
               ' chkNoName leaves a dotted blank in place of the name for handwriting, and
               ' CheckBox2 chooses CID over HN as the identifier. For example, with chkNoName off
               ' and CheckBox2 on, FIELD1 has four lines: vHname, name and age, "CID" with the
               ' number and the service date as "d MMM yy", then the collector's name looked up
               ' from txtProviderLab.
               If chkNoName.Checked Then
                  If CheckBox2.Checked Then
                     drTable("FIELD1") = vHname & vbCrLf & "ชื่อ-นามสกุล....................   อายุ " & tmpAge & " ปี" & vbCrLf & "CID " & txtCID.Text & " วันที่ " & CDate(txtDATE_SERV.Text).ToString("d MMM yy") & " เวลา............" & vbCrLf & "เก็บตัวอย่างโดย " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtProviderLab.Text)
                  Else
                     drTable("FIELD1") = vHname & vbCrLf & "ชื่อ-นามสกุล....................   อายุ " & tmpAge & " ปี" & vbCrLf & "HN " & txtHN.Text & " วันที่ " & CDate(txtDATE_SERV.Text).ToString("d MMM yy") & " เวลา............" & vbCrLf & "เก็บตัวอย่างโดย " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtProviderLab.Text)
                  End If
               Else
                  If CheckBox2.Checked Then
                     drTable("FIELD1") = vHname & vbCrLf & txtName.Text & " " & txtLName.Text & " อายุ " & tmpAge & " ปี" & vbCrLf & "CID " & txtCID.Text & " วันที่ " & CDate(txtDATE_SERV.Text).ToString("d MMM yy") & " เวลา............" & vbCrLf & "เก็บตัวอย่างโดย " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtProviderLab.Text)
                  Else
                     drTable("FIELD1") = vHname & vbCrLf & txtName.Text & " " & txtLName.Text & " อายุ " & tmpAge & " ปี" & vbCrLf & "HN " & txtHN.Text & " วันที่ " & CDate(txtDATE_SERV.Text).ToString("d MMM yy") & " เวลา............" & vbCrLf & "เก็บตัวอย่างโดย " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtProviderLab.Text)
                  End If
               End If
               ' FIELD2 to FIELD4 repeat the label as separate pieces and always use HN, whatever
               ' CheckBox2 says. CDate parses txtDATE_SERV with the current culture, and an
               ' unparsable date lands in the catch below.
               drTable("FIELD2") = txtName.Text & " " & txtLName.Text & " อายุ" & tmpAge & " ปี"
               drTable("FIELD3") = "HN " & txtHN.Text & " วันที่ " & CDate(txtDATE_SERV.Text).ToString("d MMM yy") & " เวลา"
               drTable("FIELD4") = "เก็บตัวอย่างโดย " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtProviderLab.Text)
               dtTable.Rows.Add(drTable)
            End If
         Next i
         ' The table is attached only if every row was built; an exception in any row skips this
         ' line.
         dsRpt.Tables.Add(dtTable)
      Catch ex As Exception
         MessageBox.Show(ex.Message, "Error PRINT4", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

   Private Sub cmdLableLab_Click(sender As System.Object, e As System.EventArgs) Handles cmdLableLab.Click
      Dim frm As New frmReportView 'รายงาน Dynamic Text

      ' The label table must be built first because both branches read dsRpt.Tables(0).
      PrintLabLabel()

      ' PrintView1 "1" shows a preview in the viewer form; any other value goes straight to Export
      ' and Print without showing a form.
      If PrintView1 = "1" Then
         Dim rp1 As New ReportParameter("RateId")
         frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptLabLabelTube.rdlc"
         frm.ReportViewer1.LocalReport.DataSources.Clear()
         frm.ReportViewer1.LocalReport.EnableExternalImages = True
         ' "DataSet10F" must match the dataset name declared in rptLabLabelTube.rdlc, or the
         ' report cannot bind its fields.
         CurrentReportDataSource.Name = "DataSet10F"
         CurrentReportDataSource.value = dsRpt.Tables(0)
         frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
         ' When strForTest is "1" the viewer is fully configured but never displayed.
         If ClsLicense.strForTest = "1" Then Exit Sub
         frm.ShowDialog()
      Else
         ' Builds a standalone LocalReport with the same report file and data source name, and
         ' hands it to Export before calling Print.
         Dim rp1 As New LocalReport

         rp1.EnableExternalImages = True
         rp1.ReportPath = Application.StartupPath & "\Reports\rptLabLabelTube.rdlc"
         rp1.DataSources.Add(New ReportDataSource("DataSet10F", dsRpt.Tables(0)))
         Export(rp1)

         Print()    'พิมพ์
      End If

   End Sub

   Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
      ' sSEQ identifies the saved service visit; without it there are no diagnoses to certify.
      If sSEQ = "" Then
         MessageBox.Show("กรุณาบันทึกข้อมูลการรับบริการก่อน!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
         Exit Sub
      End If
      ' Backslashes and single quotes in sSEQ are doubled before it is concatenated into the SQL
      ' literal, so O'1 becomes 'O''1'. The join to l_icd10 keeps only diagnoses whose code exists
      ' there.
      Dim tSeq As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("SELECT PID,SEQ,DATE_SERV,DIAGCODE,DESC_THAI,PROVIDER FROM m_diagnosis_opd A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) WHERE SEQ = '" & sSEQ.Replace("\", "\\").Replace("'", "''") & "' ")
      If tSeq.Tables(0).Rows.Count > 0 Then
         Dim lotNumber As String = ""
         Dim tmpdz() As String

         Dim drTable As DataRow
         Dim dtTable As New DataTable
         dtTable.Clear()
         Dim MyField As DataColumn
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
         MyField = New DataColumn("FIELD1", Type.GetType("System.String"))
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
         dtTable.Columns.Add(MyField)
         dtTable.Columns.Add(FIELD2)
         dtTable.Columns.Add(FIELD3)
         dtTable.Columns.Add(FIELD4)
         dtTable.Columns.Add(FIELD5)
         dtTable.Columns.Add(FIELD6)
         dtTable.Columns.Add(FIELD7)
         dtTable.Columns.Add(FIELD8)
         dtTable.Columns.Add(FIELD9)
         dtTable.Columns.Add(FIELD10)
         dtTable.Columns.Add(FIELD11)
         dtTable.Columns.Add(FIELD12)
         dtTable.Columns.Add(FIELD13)
         dtTable.Columns.Add(FIELD14)
         dtTable.Columns.Add(FIELD15)
         Dim LabCost As String = ""
         Dim LabFund As String = ""
         Try
            Dim dr As DataRow
            ' Adds one certificate row per diagnosis row of the visit. Every row carries the same
            ' patient and provider text and differs only in the date read from that row.
            For ii As Integer = 0 To tSeq.Tables(0).Rows.Count - 1

               lotNumber = (ii + 1).ToString
               dr = tSeq.Tables(0).Rows(ii)

               ' Cleared on each pass, like dsRpt in PrintLabLabel; the table is added once after
               ' the loop.
               dsRpt2.Tables.Clear()

               drTable = dtTable.NewRow()

               ' The short form "รพ.สต." in the facility name is replaced by its full wording so
               ' the certificate header spells it out.
               drTable("FIELD1") = "สถานพยาบาล " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
               ' FIELD2 holds a file path, not image data; EnableExternalImages set below lets the
               ' report load the logo from that path.
               drTable("FIELD2") = Application.StartupPath & "\Reports\logo.png"

               ' DATE_SERV is read as yyyyMMdd text, and the Gregorian year gets 543 added to
               ' become the Buddhist Era year. Because + binds tighter than &, "20240315" gives
               ' 2024 + 543 = 2567 and then "25670315". That is parsed and formatted as "d MMMM gg
               ' yyyy" with the current culture, so the printed era and year depend on that
               ' culture's calendar.
               drTable("FIELD3") = Date.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMMM gg yyyy")
               ' FIELD4 is the full certificate body. It holds the examining provider from
               ' txtPROVIDER with the number from SELECT_NAME_POSITION_ID, the hospital from
               ' vHmain, the patient's name and the converted date, with dotted lines left for
               ' handwritten findings and signatures.
               drTable("FIELD4") = "                      ข้าพเจ้า                " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & "            แพทย์ปริญญา (ก) " & vbCrLf & "เป็นแพทย์ซึ่งได้ขึ้นทะเบียนรับอนุญาตให้เป็นผู้ประกอบอาชีพเวชกรรม เลขที่ " & ClsBusiness.Lc_Business.SELECT_NAME_POSITION_ID(txtPROVIDER.Text) & vbCrLf & "ตำแหน่งหน้าที่ หรือหน้าที่ประจำ          " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(vHmain) & "          ได้ทำการตรวจร่างกาย" & vbCrLf & "ของ        " & txtName.Text & "  " & txtLName.Text & "         เมื่อวันที่       " & Date.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMMM gg yyyy") & "      แล้ว" & vbCrLf &
                  "ปรากกฏว่า (ข)............................................................................................................................................." & vbCrLf &
                  "....................................................................................................................................................................." & vbCrLf &
                  "ไม่เป็นผู้ทุพพลภาพ ไร้ความสามารถ จิตฟั่นเฟือน ไม่สมประกอบและปราศจากโรคเหล่านี้ " & vbCrLf &
                  "         1. โรคเรื้อน " & vbCrLf &
                  "         2. วัณโรคระยะอันตราย " & vbCrLf &
                  "         3. โรคเท้าช้าง ในระยะที่ปรากฏอาการเป็นที่รังเกียจแก่สังคม " & vbCrLf &
                  "         4. โรคติดยาเสพติดให้โทษอย่างแรง " & vbCrLf &
                  "         5. โรคพิษสุราเรื้อรัง " & vbCrLf &
                  "เห็นว่า (ค)....................................................................................................................................................." & vbCrLf &
                  "....................................................................................................................................................................." & vbCrLf &
                  vbCrLf &
                  vbCrLf &
                  "...........................................                                              ......................................................" & vbCrLf &
                  "    (ลายมือผู้รับการตรวจ)                                                           (แพทย์ผู้ตรวจ)" & vbCrLf &
                  vbCrLf &
                  "หมายเหตุ " & vbCrLf &
                  "         (ก) เป็นแพทย์ที่ได้ขึ้นทะเบียนรับใบอนุญาตประกอบโรคศิลปะแผนปัจจุบันชั้นหนึ่ง สาขาเวชกรรม " & vbCrLf &
                  "         (ข) แสดงให้เห็นว่าเป็นผู้ที่มีความแข็งแรงเพียงใด หรือหายจากโรคที่เป็นเหตุที่ต้องออกจากราชการ (ถ้ามี)" & vbCrLf &
                  "         (ค) แสดงให้เห็นว่าร่างกายเหมาะสมกับหน้าที่ราชการ " & vbCrLf &
                  vbCrLf &
                  "ใบรับรองแพทย์ที่สมบูรณ์ ต้องมีลายชื่อแพทย์ผู้ตรวจและตราประทับสถานพยาบาลเท่านั้น"

               drTable("FIELD5") = "ใบรับรองแพทย์ตรวจสุขภาพ"
               dtTable.Rows.Add(drTable)
            Next
            ' A failure in any row shows the error and leaves the handler before the viewer is
            ' opened.
            dsRpt2.Tables.Add(dtTable)
         Catch ex As Exception
            MessageBox.Show(ex.Message, "Error PRINT5", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
         End Try
      End If

      Dim frm As New frmReportView 'รายงาน Dynamic Text

      Dim rp1 As New ReportParameter("RateId")
      frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptMedCer2.rdlc"
      frm.ReportViewer1.LocalReport.DataSources.Clear()
      frm.ReportViewer1.LocalReport.EnableExternalImages = True
      ' "DataSet20F" must match the dataset name inside rptMedCer2.rdlc; the viewer reads the
      ' first table of dsRpt2.
      CurrentReportDataSource.Name = "DataSet20F"
      CurrentReportDataSource.value = dsRpt2.Tables(0)
      frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
      ' As with the lab labels, strForTest "1" prepares the report without showing it.
      If ClsLicense.strForTest = "1" Then Exit Sub
      frm.ShowDialog()

    End Sub

End Class
