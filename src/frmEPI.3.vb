' Shows one person's vaccination records in ListView1 and loads a clicked record back into the
' edit controls for checking. DisplayData reads rows from a dataset and fills the list view. At
' the same time it builds a report table of FIELD columns, which it stores in dsRpt.
' ListView1Action reads the list view sub-items back by position into the text boxes and the tmp
' fields, then enables or locks controls depending on whether the row has a SEQ. CheckData and the
' date KeyDown handler colour each input and record the outcome in chkData. Stored dates are
' yyyyMMdd strings whose year is shifted by 543 for display.
Imports System.Data.OleDb
Imports System.Data
Imports System.Security.Cryptography


Partial Public Class frmEPI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to the no-data text when a row's BIRTH is DBNull; the age shown in the list and report
    ''' uses strResult instead.
    ''' </summary>
    Private tmpAge As String
    ''' <summary>
    ''' False after CheckData if any checked input failed; CheckData resets it to True at the start
    ''' of each run.
    ''' </summary>
    Private chkData As Boolean
    ''' <summary>
    ''' SEQ of the last row picked in ListView1Action; a non-empty value makes that method lock the
    ''' date and place fields.
    ''' </summary>
    Private tmpSEQ As String
    Private tmpDATESERV As String
    Private tmpVACCINETYPE As String
    ''' <summary>
    ''' ROWID of the picked row, copied from sub-item 10.
    ''' </summary>
    Private tmpROWID As String
    ''' <summary>
    ''' Report dataset that receives the FIELD table; it must already exist before DisplayData runs,
    ''' because the loop clears its tables.
    ''' </summary>
    Private dsRpt As DataSet

    Friend WithEvents txtBIRTH As System.Windows.Forms.TextBox
    Friend WithEvents cmdDATE_SERV As System.Windows.Forms.Button
    Friend WithEvents lblVACCINEPLACE As System.Windows.Forms.Label
    Friend WithEvents cmdHospDeath As System.Windows.Forms.Button
    Friend WithEvents txtVACCINEPLACE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtVACCINETYPE As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblLotNo As System.Windows.Forms.TextBox
    Friend WithEvents cboLot_No As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Builds one list item per row of ds.Tables(0) and one report row per record with FIELD1 to
    ''' FIELD9 filled. Sub-items are added in a fixed order: 0 raw DATE_SERV, 1 formatted date, 2
    ''' age, 3 SEQ, 4 vaccine code, 5 vaccine name, 6 provider code, 7 provider name, 8 place with
    ''' name, 9 place code, 10 ROWID, 11 LOT_NO, 12 BOTTLE, 13 CODE_ID, 14 D_UPDATE. ListView1Action
    ''' reads them by these indexes, so both methods must change together. Any exception shows
    ''' Error002, and rows added so far stay in the list.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim RowIndex As Integer
        Dim dAge As Date
        Dim pAge As String
        Dim strResult As String
        Dim dt As DataTable
        Dim COL1 As DataColumn, COL2 As DataColumn, COL3 As DataColumn, COL4 As DataColumn, COL5 As DataColumn, COL6 As DataColumn
        Dim COL7 As DataColumn, COL8 As DataColumn, COL9 As DataColumn, COL10 As DataColumn, COL11 As DataColumn, COL12 As DataColumn
        Dim COL13 As DataColumn, COL14 As DataColumn, COL15 As DataColumn, COL16 As DataColumn, COL17 As DataColumn
        Dim DR As DataRow, ND As DataRow
        Dim LvwItem As ListViewItem

        Dim agediff As TimeSpan
        Dim DateTime2, DateTime1 As Date
        Dim LsDay As Integer
        Dim LsMonth As Integer
        Dim LsYear As Integer
        Dim dateA1 As String
        Dim dateA2 As String

        strResult = ""
        dt = New DataTable
        dt.Clear()
        COL1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        COL2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        COL3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        COL4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        COL5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        COL6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        COL7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        COL8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        COL9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        COL10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        COL11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        COL12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        COL13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        COL14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        COL15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        COL16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        COL17 = New DataColumn("FIELD17", Type.GetType("System.String"))


        dt.Columns.Add(COL1)
        dt.Columns.Add(COL2)
        dt.Columns.Add(COL3)
        dt.Columns.Add(COL4)
        dt.Columns.Add(COL5)
        dt.Columns.Add(COL6)
        dt.Columns.Add(COL7)
        dt.Columns.Add(COL8)
        dt.Columns.Add(COL9)
        dt.Columns.Add(COL10)
        dt.Columns.Add(COL11)
        dt.Columns.Add(COL12)
        dt.Columns.Add(COL13)
        dt.Columns.Add(COL14)
        dt.Columns.Add(COL15)
        dt.Columns.Add(COL16)
        dt.Columns.Add(COL17)

        Try
            ListView1.Items.Clear()

            ' BeginUpdate stops the list from redrawing while items are added; EndUpdate is
            ' reached only when no exception is thrown.
            ListView1.BeginUpdate()

            For RowIndex = 0 To ds.Tables(0).Rows.Count - 1


                DR = ds.Tables(0).Rows.Item(RowIndex)
                ' Runs for every row, so dsRpt is left empty until the single Add after the loop.
                dsRpt.Tables.Clear()
                ND = dt.NewRow
                If DR.Item("DATE_SERV") <> "" Then
                    LvwItem = ListView1.Items.Add(DR.Item("DATE_SERV"))
                    ' The year digits convert to a number before the + operator: "20240115" gives
                    ' 2024+543=2567, and appending "0115" gives "25670115". That string is then
                    ' parsed as yyyyMMdd with the current culture.
                    LvwItem.SubItems.Add(Date.ParseExact((DR.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & DR.Item("DATE_SERV").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    LvwItem = ListView1.Items.Add("")
                    LvwItem.SubItems.Add("")
                End If
                ' A DBNull BIRTH leaves strResult at whatever value the previous row set, and
                ' FIELD7 copies that value.
                If IsDBNull(DR.Item("BIRTH")) Then
                    tmpAge = "ไม่มีข้อมูล"
                    LvwItem.SubItems.Add("")
                Else
                    If DR.Item("BIRTH") <> "" Then
                        ' The birth date is shifted the same way as DATE_SERV and is checked
                        ' through CheckDate in dd/MM/yyyy form before the age is computed.
                        dateA1 = (DR.Item("BIRTH").ToString.Substring(0, 4) + 543) & DR.Item("BIRTH").ToString.Substring(4, 4)
                        If CheckDate(Date.ParseExact(dateA1, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then

                            dateA2 = (DR.Item("DATE_SERV").ToString.Substring(0, 4) + 543) & DR.Item("DATE_SERV").ToString.Substring(4, 4)
                            DateTime2 = Date.ParseExact(dateA2, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                            ' Convert the date strings into a date time value
                            DateTime1 = Date.ParseExact(dateA1, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                            ' Get the date difference

                            LsYear = 0
                            LsMonth = 0
                            LsDay = 0
                            pAge = Nothing
                            ' Format the message into variables

                            If DateTime1 < DateTime2 Then
                                ' Turns the gap in ticks into a Date counted from 1 January of
                                ' year 1. A gap of 400 days gives 5 February of year 2, which
                                ' after subtracting one from each part reads "1/1/4".
                                agediff = DateTime2 - DateTime1
                                dAge = New Date(agediff.Ticks)
                                LsYear = dAge.Year - 1
                                LsMonth = dAge.Month - 1
                                LsDay = dAge.Day - 1

                                strResult = LsYear.ToString & "/" & LsMonth.ToString & "/" & LsDay.ToString

                            Else
                                ' A birth date on or after the service date gives a zero age
                                ' rather than a negative one.
                                strResult = "0/0/0"
                            End If

                            LvwItem.SubItems.Add(strResult)
                        Else

                            LvwItem.SubItems.Add("")
                            strResult = ""
                        End If

                    Else
                        strResult = "ไม่มีข้อมูล"
                        LvwItem.SubItems.Add("")
                    End If
                End If



                If Not IsDBNull(DR.Item("SEQ")) Then
                    LvwItem.SubItems.Add(DR.Item("SEQ"))
                Else
                    LvwItem.SubItems.Add("")
                End If

                If Not IsDBNull(DR.Item("VACCINETYPE")) Then
                    LvwItem.SubItems.Add(DR.Item("VACCINETYPE"))
                    ' Code and name go into separate sub-items (4 and 5), so the code can be read
                    ' back without stripping the name.
                    LvwItem.SubItems.Add(Lc_Business.SELECT_NAME_VACCINETYPE(DR.Item("VACCINETYPE")))
                Else
                    LvwItem.SubItems.Add("")
                    LvwItem.SubItems.Add("")
                End If

                If Not IsDBNull(DR.Item("PROVIDER")) Then
                    LvwItem.SubItems.Add(DR.Item("PROVIDER"))
                    LvwItem.SubItems.Add(Lc_Business.SELECT_NAME_PROVIDER(DR.Item("PROVIDER")))
                Else
                    LvwItem.SubItems.Add("")
                    LvwItem.SubItems.Add("")
                End If

                If Not IsDBNull(DR.Item("VACCINEPLACE")) Then
                    ' Sub-item 8 shows "code : hospital name" and sub-item 9 keeps the bare code;
                    ' ListView1Action reads the bare one.
                    LvwItem.SubItems.Add(DR.Item("VACCINEPLACE") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(DR.Item("VACCINEPLACE")))
                    LvwItem.SubItems.Add(DR.Item("VACCINEPLACE"))
                Else
                    LvwItem.SubItems.Add("")
                    LvwItem.SubItems.Add("")

                End If

                If Not IsDBNull(DR.Item("ROWID")) Then
                    LvwItem.SubItems.Add(DR.Item("ROWID"))
                Else
                    LvwItem.SubItems.Add("")
                End If

                If Not IsDBNull(DR.Item("LOT_NO")) Then
                    LvwItem.SubItems.Add(DR.Item("LOT_NO"))
                Else
                    LvwItem.SubItems.Add("")
                End If

                If Not IsDBNull(DR.Item("BOTTLE")) Then
                    LvwItem.SubItems.Add(DR.Item("BOTTLE"))
                Else
                    LvwItem.SubItems.Add("")
                End If

                If Not IsDBNull(DR.Item("CODE_ID")) Then
                    LvwItem.SubItems.Add(DR.Item("CODE_ID"))
                Else
                    LvwItem.SubItems.Add("")
                End If

                If Not IsDBNull(DR.Item("D_UPDATE")) Then
                    If DR.Item("D_UPDATE") <> "" Then
                        ' CheckDate tests only the first eight characters. When that passes, the
                        ' first fourteen are parsed as yyyyMMddHHmmss, so the value must be at
                        ' least fourteen characters long.
                        If CheckDate(Date.ParseExact((DR.Item("D_UPDATE").ToString.Substring(0, 4) + 543 & DR.Item("D_UPDATE").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = False Then
                            LvwItem.SubItems.Add("")
                        Else
                            LvwItem.SubItems.Add(Date.ParseExact((DR.Item("D_UPDATE").ToString.Substring(0, 4) + 543 & DR.Item("D_UPDATE").ToString.Substring(4, 10)), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))

                        End If
                    Else
                        LvwItem.SubItems.Add("")
                    End If
                Else
                    LvwItem.SubItems.Add("")
                End If

                ' Even rows get a light tint, and a STATUS_AF of "0" replaces it with orange
                ' because that assignment runs second.
                If LvwItem.Index Mod 2 = 0 Then
                    LvwItem.BackColor = Color.MintCream
                End If

                If DR.Item("STATUS_AF") = "0" Then
                    LvwItem.BackColor = Color.Orange
                End If

                ' FIELD1 to FIELD3 repeat the title, unit name and patient header on every report
                ' row. The patient header is taken from the form's current text boxes, not from
                ' the dataset.
                ND.Item("FIELD1") = "ทะเบียนประวัติการรับวัคซีน"
                ND.Item("FIELD2") = "หน่วยบริการ : " & Lc_Business.SELECT_NAME_HCODE(vHcode)
                ND.Item("FIELD3") = "ชื่อ-สกุล : " & txtName.Text & " " & txtLName.Text & "     CID : " & txtCID.Text & "      HN : " & txtHN.Text & "     วันเดิอนปีเกิด : " & txtBIRTH.Text & vbCrLf & "ที่อยู่ : " & Lc_Business.SELECT_NAME_ADDRESS_PID(txtPID.Text)
                ND.Item("FIELD4") = DR.Item("VACCINETYPE")
                ND.Item("FIELD5") = Lc_Business.SELECT_NAME_VACCINETYPE(DR.Item("VACCINETYPE"))
                ' Unlike the list view branch, this parses DATE_SERV with no empty check, so an
                ' empty value raises an exception and ends the loop.
                ND.Item("FIELD6") = Date.ParseExact((DR.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & DR.Item("DATE_SERV").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                ND.Item("FIELD7") = strResult
                ' The place is concatenated without a DBNull test, so a null place shows as " : "
                ' followed by the lookup result.
                ND.Item("FIELD8") = DR.Item("VACCINEPLACE") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(DR.Item("VACCINEPLACE"))

                If Not IsDBNull(DR.Item("PROVIDER")) Then
                    ND.Item("FIELD9") = Lc_Business.SELECT_NAME_PROVIDER(DR.Item("PROVIDER"))
                Else
                    ND.Item("FIELD9") = ""
                End If

                dt.Rows.Add(ND)

            Next

            ' The report table is added once, after every row has been built.
            dsRpt.Tables.Add(dt)

            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView1Action()
        ' Copies each selected item into the controls in turn, so with several selected the last
        ' one wins. With none selected, the fields keep their previous values.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim LvwItem As ListViewItem
            LvwItem = ListView1.SelectedItems(i)

            ' Sub-item 0 holds the raw yyyyMMdd string, which is shifted by 543 and shown as
            ' dd/MM/yyyy in the masked date box.
            txtDATE_SERV.Text = Date.ParseExact(LvwItem.SubItems(0).Text.Substring(0, 4) + 543 & LvwItem.SubItems(0).Text.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            tmpDATESERV = LvwItem.SubItems(0).Text
            txtVACCINETYPE.Text = LvwItem.SubItems(4).Text
            tmpVACCINETYPE = LvwItem.SubItems(4).Text
            tmpSEQ = LvwItem.SubItems(3).Text
            txtVACCINEPLACE.Text = LvwItem.SubItems(9).Text
            txtPROVIDER.Text = LvwItem.SubItems(6).Text
            tmpROWID = LvwItem.SubItems(10).Text

            lblLotNo.Text = LvwItem.SubItems(11).Text
            ' An empty BOTTLE leaves NumericUpDown1 at its previous value.
            If LvwItem.SubItems(12).Text <> "" Then
                NumericUpDown1.Value = LvwItem.SubItems(12).Text
            End If

            ' A place equal to vHcode locks the place input, its lookup button and CheckBox1; any
            ' other place unlocks them.
            If txtVACCINEPLACE.Text = vHcode Then
                txtVACCINEPLACE.Enabled = False
                cmdHospDeath.Enabled = False
                CheckBox1.Enabled = False
            Else
                txtVACCINEPLACE.Enabled = True
                cmdHospDeath.Enabled = True
                CheckBox1.Enabled = True
            End If
        Next

        ' A non-empty SEQ locks date and place and overrides the previous block, while lot number
        ' and bottle count become editable. An empty SEQ reverses this and resets the count to 1.
        If tmpSEQ <> "" Then
            txtDATE_SERV.Enabled = False
            cmdDATE_SERV.Enabled = False
            txtVACCINEPLACE.Enabled = False
            CheckBox1.Enabled = False
            cmdHospDeath.Enabled = False
            cboLot_No.Enabled = True
            NumericUpDown1.Enabled = True
            ShowLot()

        Else
            txtDATE_SERV.Enabled = True
            cmdDATE_SERV.Enabled = True
            txtVACCINEPLACE.Enabled = True
            CheckBox1.Enabled = True
            cmdHospDeath.Enabled = True
            cboLot_No.Enabled = False
            NumericUpDown1.Value = 1
            NumericUpDown1.Enabled = False
        End If
        ' Combo boxes follow the text box codes so that the lookups and the text stay aligned.
        cboVACCINETYPE.SelectedValue = txtVACCINETYPE.Text
        lblVACCINEPLACE.Text = Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)
        cboPROVIDER.SelectedValue = txtPROVIDER.Text

        cmdAdd.Enabled = False
        cmdDel.Enabled = True
        cmdSave.Enabled = True
        ' Recolours the loaded inputs and sets chkData for the picked record, then passes Label7's
        ' text to LoadValidateResult.
        CheckData()
        LoadValidateResult(Label7.Text)
    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub
    Private Sub CheckData()
        ' Starts as valid; each failing check below turns it False, and none of them sets it back.
        chkData = True

        ' Removing the mask's slashes and underscore prompts shows whether the user typed
        ' anything; an untouched mask counts as empty.
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") = "" Then

            chkData = False
            txtDATE_SERV.BackColor = Color.LightPink
        Else
            If CheckDate(txtDATE_SERV.Text) = False Then
                chkData = False
                txtDATE_SERV.BackColor = Color.LightPink
            Else
                txtDATE_SERV.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

        If CheckVACCINETYPE(txtVACCINETYPE.Text) = False Then
            txtVACCINETYPE.BackColor = Color.LightPink
            chkData = False
        Else
            txtVACCINETYPE.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If CheckHOSP(txtVACCINEPLACE.Text) = False Then
            txtVACCINEPLACE.BackColor = Color.LightPink
            chkData = False
        Else
            txtVACCINEPLACE.BackColor = Color.FromArgb(255, 255, 128)
        End If

        ' Provider is optional. An empty provider is neither marked nor counted as a failure, and
        ' its colour is left as it was.
        If txtPROVIDER.Text <> "" Then
            If CheckPROVIDER(txtPROVIDER.Text) = False Then
                txtPROVIDER.BackColor = Color.LightPink
                chkData = False

            Else
                txtPROVIDER.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If


    End Sub
    Private Sub txtDATE_SERV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            ' Only Enter triggers validation. A blank mask skips both date checks and goes
            ' straight to CheckData.
            If e.KeyCode = Keys.Enter Then
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_SERV.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Exit Sub
                    End If
                    Dim x1 As Date = CDate(txtDATE_SERV.Text)
                    ' The typed year is shifted back by 543 before the today check, so 15/01/2567
                    ' becomes 20240115.
                    Dim x2 As Date = x1.AddYears(-543)
                    If CheckDateToday(x2.ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Exit Sub
                    End If
                End If
                ' Recolours every field after a valid or blank date, then moves focus to the
                ' vaccine type box. Any exception in this handler is ignored.
                CheckData()

                txtVACCINETYPE.Select()

            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
