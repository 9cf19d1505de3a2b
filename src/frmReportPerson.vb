' Lists registered people who match the chosen filters and prints them through a local RDLC
' report. ShowDataName turns the checkboxes, radio buttons and combos into a MySQL WHERE fragment
' and sends it to ClsBusiness.Lc_Business.SELECT_TABLE. It passes the rows to DisplayData2, which
' fills ListView2 and builds the string table held in dsRpt. cmdPrintReport1 binds that table to
' the report, so a search has to run before printing; the print button is enabled only after a
' search that returned rows. Choosing a village reloads cboVHID, and the PID in that combo can
' then narrow the search.
Imports Microsoft.Reporting.WinForms
Imports System.Data.DataTable
Imports System.Data.Sql
Imports System.Data.SqlClient

Public Class frmReportPerson
    ''' <summary>
    ''' Age bounds copied as text from txtAge1 and txtAge2 on each search, then pasted straight into
    ''' the age filter SQL.
    ''' </summary>
    Dim tmpAge1 As String = ""
    Dim tmpAge2 As String = ""
    Dim ds As DataSet
    ''' <summary>
    ''' Receives the report table from DisplayData2; cmdPrintReport1 reads Tables(0) from it.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    Dim dsRpt3 As New DataSet
    ''' <summary>
    ''' Declared as Object, so the Name and Value assignments in cmdPrintReport1 are late-bound; the
    ''' same instance is reused on every print.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource
    Dim tmpUpdate As String = ""
    Dim tmpDiagCODE As String = ""

    ''' <summary>
    ''' Prepares a value for a single-quoted SQL literal: Nothing becomes an empty string, each
    ''' backslash is doubled and then each quote is doubled, e.g. O'Ne\x becomes O''Ne\\x. The
    ''' backslash must be handled first, or the escapes added for quotes would change too.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(Replace(CStr(value & ""), "\", "\\"), "'", "''")
    End Function

    Private Sub frmReportPerson_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With ListView2
            ' The zero-width ROWID column is the item's own text, so later columns are SubItems 1
            ' onward; ListView2_DoubleClick relies on PID being SubItems(1).
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 250, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' The TV value joins TAMBOL_ID and VILLAGE with no separator, matching the
        ' CONCAT(C.TAMBON,C.VILLAGE) comparisons in ShowDataName and
        ' cboVillage_SelectionChangeCommitted.
        Dim dsx As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        ' With no area rows the combo stays unbound, and its SelectedValue is then Nothing in
        ' later filters.
        If dsx.Tables(0).Rows.Count > 0 Then
            With Me.cboVillage
                .DataSource = dsx.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

    End Sub
    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
        Call ShowDataName()
    End Sub
    ''' <summary>
    ''' Builds one WHERE fragment per filter group, runs a single query over m_person joined to
    ''' m_home, and either shows the rows or clears the list and disables printing.
    ''' </summary>
    Private Sub ShowDataName()
        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet
        Dim cYear As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim tmp1 As String = ""
        Dim tmp2 As String = ""
        Dim tmp3 As String = ""
        Dim tmp4 As String = ""
        Dim tmp5 As String = ""
        Dim tmp6 As String = ""
        Dim tmp7 As String = ""
        Dim tmp8 As String = ""

        tmpAge1 = Me.txtAge1.Value.ToString
        tmpAge2 = Me.txtAge2.Value.ToString

        Dim strMstatus1 As String = ""
        Dim strMstatus2 As String = ""
        Dim strMstatus3 As String = ""
        Dim strMstatus4 As String = ""
        Dim strMstatus5 As String = ""
        Dim strMstatus6 As String = ""
        Dim strMstatus9 As String = ""
        Dim strDischarge1 As String = ""
        Dim strDischarge2 As String = ""
        Dim strDischarge3 As String = ""
        Dim strDischarge9 As String = ""
        Dim strTypeArea1 As String = ""
        Dim strTypeArea2 As String = ""
        Dim strTypeArea3 As String = ""
        Dim strTypeArea5 As String = ""

        ' An unchecked box still fills its slot with '0', so the IN list always has seven entries;
        ' with only 1 and 3 checked it reads IN('1','0','3','0','0','0','0').
        If chkMstatus1.Checked = True Then strMstatus1 = "1" Else strMstatus1 = "0"
        If chkMstatus2.Checked = True Then strMstatus2 = "2" Else strMstatus2 = "0"
        If chkMstatus3.Checked = True Then strMstatus3 = "3" Else strMstatus3 = "0"
        If chkMstatus4.Checked = True Then strMstatus4 = "4" Else strMstatus4 = "0"
        If chkMstatus5.Checked = True Then strMstatus5 = "5" Else strMstatus5 = "0"
        If chkMstatus6.Checked = True Then strMstatus6 = "6" Else strMstatus6 = "0"
        If chkMstatus9.Checked = True Then strMstatus9 = "9" Else strMstatus9 = "0"
        tmp1 = "AND MSTATUS IN('" & strMstatus1 & "','" & strMstatus2 & "','" & strMstatus3 & "','" & strMstatus4 & "','" & strMstatus5 & "','" & strMstatus6 & "','" & strMstatus9 & "')"

        If chkDischarge1.Checked = True Then strDischarge1 = "1" Else strDischarge1 = "0"
        If Me.chkDischarge2.Checked = True Then strDischarge2 = "2" Else strDischarge2 = "0"
        If Me.chkDischarge3.Checked = True Then strDischarge3 = "3" Else strDischarge3 = "0"
        If Me.chkDischarge9.Checked = True Then strDischarge9 = "9" Else strDischarge9 = "0"
        tmp2 = "AND DISCHARGE IN ('" & strDischarge1 & "','" & strDischarge2 & "','" & strDischarge3 & "','" & strDischarge9 & "')"

        If Me.chkTypeArea1.Checked = True Then strTypeArea1 = "1" Else strTypeArea1 = "0"
        If Me.chkTypeArea2.Checked = True Then strTypeArea2 = "2" Else strTypeArea2 = "0"
        If Me.chkTypeArea3.Checked = True Then strTypeArea3 = "3" Else strTypeArea3 = "0"
        If Me.chkTypeArea5.Checked = True Then strTypeArea5 = "5" Else strTypeArea5 = "0"
        tmp3 = "AND TYPEAREA IN ('" & strTypeArea1 & "','" & strTypeArea2 & "','" & strTypeArea3 & "','" & strTypeArea5 & "')"

        ' The combo value is compared with the same tambon-plus-village join used to build the
        ' combo in the Load handler.
        If chkVill.Checked = True Then
            tmp4 = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & SqlText(cboVillage.SelectedValue) & "'"
            tmp8 = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & SqlText(cboVillage.SelectedValue) & "'"
        Else
            tmp4 = ""
        End If


        'ตัวกรองอายุ
        If chkAge.Checked = True Then
            tmp5 = " "
        ElseIf optYear.Checked = True Then
            ' Computes whole years from DateTimePicker2's date, less 543 on the four-digit year (a
            ' picker string 25670315 becomes 20240315). It subtracts one more year when that
            ' month-day comes before the birth month-day. The range is inclusive at tmpAge1 and
            ' exclusive at tmpAge2, so 15 to 60 keeps ages 15 through 59.
            tmp5 = " AND ((DATE_FORMAT(" & ((DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & ((DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND " & " (DATE_FORMAT(" & ((DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & ((DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < " & tmpAge2 & ")  "
        Else
            ' The month mode uses TIMESTAMPDIFF in whole months against the same shifted reference
            ' date, and unlike the year mode it includes the upper bound.
            tmp5 = " AND (TIMESTAMPDIFF(MONTH, DATE_FORMAT(BIRTH,'%Y-%m-%d'),DATE_FORMAT(" & ((DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y-%m-%d')) >= " & tmpAge1 & " AND " & " TIMESTAMPDIFF(MONTH, DATE_FORMAT(BIRTH,'%Y-%m-%d'),DATE_FORMAT(" & ((DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y-%m-%d')) <= " & tmpAge2 & ")  "
        End If
        Dim tmpFSTATUS As String = ""
        If chkFSTATUS.Checked = True Then
            tmpFSTATUS = " AND FSTATUS = '1'"
        Else
            tmpFSTATUS = ""
        End If

        ' When none of the three sex options is checked, tmp6 stays empty and no sex filter is
        ' added.
        If optSexAll.Checked = True Then
            tmp6 = ""
        ElseIf optSexMale.Checked = True Then
            tmp6 = " AND SEX = '1'"
        ElseIf optSexFemale.Checked = True Then
            tmp6 = " AND SEX = '2'"
        End If

        If chkVHID.Checked = True Then
            ' cboVHID's value is a person's PID, loaded in cboVillage_SelectionChangeCommitted, so
            ' this keeps homes whose VHVID points to that person.
            tmp7 = " AND C.VHVID = '" & SqlText(cboVHID.SelectedValue) & "'"
        Else
            tmp7 = ""
        End If
        ' STATUS_AF '8' rows are always left out. GROUP BY keeps one row per PID, HOSPCODE, tambon
        ' and village, and C.HOUSE+0 makes MySQL sort house numbers by number, so 2 comes before
        ' 10.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,C.HOUSE,C.VILLAGE,NATION", "m_person A JOIN m_home C ON(A.HID = C.HID)", "WHERE (A.STATUS_AF <> '8')  " & tmp5 & tmp1 & tmp2 & tmp3 & tmp7 & tmp6 & tmp4 & tmpFSTATUS & "  GROUP BY A.PID,A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds) 'ข้อมูลผู้ป่วย
            ' The count is written with group separators, e.g. 1234 rows shows as 1,234.
            Me.Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport1.Enabled = True
        Else
            ListView2.Items.Clear()
            Me.Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False

        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Walks the query rows once, adding a ListView2 item and a report row for each. Names and CID
    ''' are decoded through ModEnCrypt, and a failed decode shows an error text for that cell
    ''' instead of stopping the loop. Only FIELD1 to FIELD10 of the 14 columns are filled.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim tmpdiag() As String = Nothing
        Dim tmp1, tmp2 As String

        Dim newCol1 As DataColumn
        Dim newCol2 As DataColumn
        Dim newCol3 As DataColumn
        Dim newCol4 As DataColumn
        Dim newCol5 As DataColumn
        Dim newCol6 As DataColumn
        Dim newCol7 As DataColumn
        Dim newCol8 As DataColumn
        Dim newCol9 As DataColumn
        Dim newCol10 As DataColumn
        Dim newCol11 As DataColumn
        Dim newCol12 As DataColumn
        Dim newCol13 As DataColumn
        Dim newCol14 As DataColumn
        Dim NewRow As DataRow
        Dim myTable As DataTable
        Dim lvt As ListViewItem
        Dim tmpName, tmpLname, tmpBirth, tmpHouse, tmpDate, tmpBirth2, tmpAbo As String
        Dim tmpSex As String = ""
        Dim tmpAge As String = ""
        Dim tmpFullAddress As String = ""
        Dim tmpPID As String = ""
        myTable = New DataTable
        myTable.Clear()
        newCol1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        newCol2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        newCol3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        newCol4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        newCol5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        newCol6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        newCol7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        newCol8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        newCol9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        newCol10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        newCol11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        newCol12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        newCol13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        newCol14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        myTable.Columns.Add(newCol1)
        myTable.Columns.Add(newCol2)
        myTable.Columns.Add(newCol3)
        myTable.Columns.Add(newCol4)
        myTable.Columns.Add(newCol5)
        myTable.Columns.Add(newCol6)
        myTable.Columns.Add(newCol7)
        myTable.Columns.Add(newCol8)
        myTable.Columns.Add(newCol9)
        myTable.Columns.Add(newCol10)
        myTable.Columns.Add(newCol11)
        myTable.Columns.Add(newCol12)
        myTable.Columns.Add(newCol13)
        myTable.Columns.Add(newCol14)
        Dim tmpDisease As String = ""
        Dim tmpBD As String = ""
        Dim tmpN As String = ""
        Dim tmpDate2 As String = ""
        Dim tmpDate3 As String = ""
        Dim tmpPID2 As String = ""
        Try 'Report1
            ListView2.Items.Clear()
            ' BeginUpdate/EndUpdate stop the list from repainting for every row; an exception
            ' jumps to the Catch and skips EndUpdate.
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    ' Clearing inside the loop leaves dsRpt empty until myTable is added after the
                    ' last row.
                    dsRpt.Tables.Clear()
                    NewRow = myTable.NewRow
                    If Not IsDBNull(.Item("ROWID")) Then
                        lvt = ListView2.Items.Add(.Item("ROWID"))
                    Else
                        lvt = ListView2.Items.Add("")
                    End If
                    If Not IsDBNull(.Item("PID")) Then
                        lvt.SubItems.Add(.Item("PID"))
                        ' tmpPID2 keeps the last PID read, so the error box below names the person
                        ' whose row was being processed.
                        tmpPID2 = .Item("PID")
                    Else
                        lvt.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("HN")) Then
                        lvt.SubItems.Add(.Item("HN"))
                    Else
                        lvt.SubItems.Add("-")
                    End If

                    If Not IsDBNull(.Item("CID")) Then
                        Try
                            lvt.SubItems.Add(ModEnCrypt.Decode(.Item("CID")))
                            ' tmp1 and tmp2 hold the decoded values again for the report row,
                            ' since the ListView cell alone is not copied into myTable.
                            tmp1 = ModEnCrypt.Decode(.Item("CID"))
                        Catch ex As Exception
                            lvt.SubItems.Add("ข้อมูลผิดพลาด")
                            tmp1 = ""
                        End Try
                    Else
                        lvt.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("PRENAME")) Then

                        tmpName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))
                    End If
                    Try
                        lvt.SubItems.Add(tmpName & ModEnCrypt.Decode(.Item("NAME")) & " " & ModEnCrypt.Decode(.Item("LNAME")))
                        tmp2 = tmpName & ModEnCrypt.Decode(.Item("NAME")) & " " & ModEnCrypt.Decode(.Item("LNAME"))
                    Catch ex As Exception
                        lvt.SubItems.Add("ข้อมูลผิดพลาด")
                        tmp2 = ""
                    End Try

                    If IsDBNull(.Item("BIRTH")) Then

                        lvt.SubItems.Add("")
                    Else
                        ' Adds 543 to the first four characters of BIRTH and keeps the next four
                        ' as month and day, e.g. 20000115 becomes 25430115, which is then parsed
                        ' with the yyyyMMdd pattern in the current culture.
                        tmpBirth = (.Item("BIRTH").ToString.Substring(0, 4) + 543) & .Item("BIRTH").ToString.Substring(4, 4)
                        tmpPID = Date.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                        tmpBirth2 = Date.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

                        ' The birth-date and age columns are filled only when ModEnCrypt.CheckDate
                        ' accepts the dd/MM/yyyy text; otherwise both cells are blank.
                        If ModEnCrypt.CheckDate(tmpBirth2) = True Then

                            Dim myBirth As DateTime = Date.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim myYear2 As Integer = 0
                            Dim myMonth2 As Integer = 0
                            Dim myDay2 As Integer = 0
                            Dim myStr2 As String = Nothing
                            If myBirth < DateTime.Now Then

                                Dim yourAge As TimeSpan = DateTime.Now - myBirth

                                ' Treats the elapsed ticks as a date counted from 1 January of
                                ' year 1, so each part minus one gives years, months and days. A
                                ' span of 400 days becomes 5 February of year 2, shown as 1 year,
                                ' 1 month and 4 days.
                                Dim yourAgeDate As New DateTime(yourAge.Ticks)

                                myYear2 = yourAgeDate.Year - 1
                                myMonth2 = yourAgeDate.Month - 1
                                myDay2 = yourAgeDate.Day - 1
                                myStr2 = myYear2.ToString & " ปี " & myMonth2.ToString & " เดือน " & myDay2.ToString & " วัน "
                                tmpDate2 = myYear2.ToString

                            Else

                                myStr2 = "วันเดือนปีเกิดไม่ถูกต้อง"
                                tmpDate2 = "วันเดือนปีเกิดไม่ถูกต้อง"

                            End If


                            lvt.SubItems.Add(Date.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            lvt.SubItems.Add(myStr2)
                            tmpDate3 = myStr2
                        Else
                            lvt.SubItems.Add("")
                            lvt.SubItems.Add("")
                            tmpDate3 = ""
                        End If
                    End If

                    If Not IsDBNull(.Item("HOUSE")) Then

                        ' VILLAGE is converted to an integer, so a stored 03 is shown as 3 after
                        ' the house number.
                        lvt.SubItems.Add(.Item("HOUSE") & " หมู่ " & CInt(.Item("VILLAGE")).ToString("0"))
                        tmpFullAddress = .Item("HOUSE") & " หมู่ " & CInt(.Item("VILLAGE")).ToString("0")
                    Else
                        lvt.SubItems.Add("ไม่บันทึก")
                        tmpFullAddress = ""
                    End If
                    ' Every even-indexed row is tinted to give alternating row colours.
                    If lvt.Index Mod 2 = 0 Then
                        lvt.BackColor = Color.MintCream
                    End If

                    ' The report title gets the chosen person's name from TextBox1 only when the
                    ' cboVHID filter is on.
                    If chkVHID.Checked = False Then
                        NewRow.Item("FIELD1") = "ตารางแสดงรายชื่อประชากรในเขตรับผิดชอบ"
                    Else
                        NewRow.Item("FIELD1") = "ตารางแสดงรายชื่อประชากรในเขตรับผิดชอบ ของ อสม. (" & TextBox1.Text & ")"
                    End If

                    ' Swaps the short facility prefix in vHname for the long form before it goes
                    ' into the report header.
                    NewRow.Item("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    NewRow.Item("FIELD3") = .Item("PID")
                    NewRow.Item("FIELD4") = .Item("HN")
                    NewRow.Item("FIELD5") = tmp1
                    NewRow.Item("FIELD6") = tmp2
                    NewRow.Item("FIELD7") = tmpDate3
                    NewRow.Item("FIELD8") = tmpFullAddress
                    NewRow.Item("FIELD9") = ClsBusiness.Lc_Business.SELECT_NAME_NATION(.Item("NATION"))
                    ' FIELD10 carries the birth date formatted as d MMM yyyy, not a PID, despite
                    ' the variable used to hold it.
                    NewRow.Item("FIELD10") = tmpPID

                    myTable.Rows.Add(NewRow)
                End With
            Next
            ListView2.EndUpdate()
            dsRpt.Tables.Add(myTable)

        Catch ex As Exception
            ' All row errors land here and end the fill; the caption shows the PID of the row
            ' being processed.
            MessageBox.Show(ex.Message, "Error002-PID = " & tmpPID2, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub


    Private Sub chkMstatusAll_Click(sender As Object, e As EventArgs) Handles chkMstatusAll.Click
        'สถานะภาพ
        If chkMstatusAll.Checked = True Then
            chkMstatus1.Checked = True
            chkMstatus2.Checked = True
            chkMstatus3.Checked = True
            chkMstatus4.Checked = True
            chkMstatus5.Checked = True
            chkMstatus6.Checked = True
            chkMstatus9.Checked = True
        End If
    End Sub

    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim rptF As New frmReportView
        Dim myparam_Rate As New ReportParameter("RateId")

        ' The report file is loaded from a Reports folder beside the executable, and its dataset
        ' must be named DataSet20F for the binding below to match.
        rptF.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPersonTypeName.rdlc"
        rptF.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        ' Binds the table built by the last DisplayData2 run, so the printout matches what
        ' ListView2 showed.
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        rptF.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When this flag is "1" the report is prepared but the dialog is never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        rptF.ShowDialog()
    End Sub

    ''' <summary>
    ''' Rebuilds the cboVHID list from the people in the chosen village who have VSTATUS '2' or
    ''' VHVID '1'. Each entry shows the decoded full name and carries the PID as its value, which
    ''' ShowDataName compares with m_home.VHVID.
    ''' </summary>
    Private Sub cboVillage_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboVillage.SelectionChangeCommitted

        ' The LEFT JOIN counts the homes whose VHVID equals each person's PID into m_COUNT; people
        ' with none are still listed.
        Dim dsD As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,CID,PRENAME,NAME,LNAME,A.HID,SEX,BIRTH,COUNT(B.HID) AS m_COUNT ", "m_person A LEFT JOIN m_home B ON(A.PID = B.VHVID)", "WHERE (A.VSTATUS = '2' OR A.VHVID = '1') AND A.HID IN(SELECT HID FROM m_home WHERE CONCAT(TAMBON,VILLAGE) = '" & SqlText(cboVillage.SelectedValue) & "') GROUP BY PID ORDER BY NAME, LNAME ")

        Dim tmpPID As String = ""
        Dim myTable2 As DataTable
        Dim newCol1 As DataColumn
        Dim newCol2 As DataColumn
        Dim NewRow As DataRow

        myTable2 = New DataTable
        myTable2.Clear()

        newCol1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        newCol2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        myTable2.Columns.Add(newCol1)
        myTable2.Columns.Add(newCol2)
        ' An empty result still binds the empty table, leaving cboVHID with no items and no
        ' selection.
        If dsD.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsD.Tables(0).Rows.Count - 1
                With dsD.Tables(0).Rows(i)
                    NewRow = myTable2.NewRow
                    NewRow.Item("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME")) & ModEnCrypt.Decode(.Item("NAME")) & " " & ModEnCrypt.Decode(.Item("LNAME"))
                    NewRow.Item("FIELD2") = .Item("PID")
                    myTable2.Rows.Add(NewRow)
                End With
            Next
            dsRpt3.Tables.Add(myTable2)
        End If

        With cboVHID
            ' Binding and selecting index 0 raises SelectedValueChanged, which copies the first
            ' name into TextBox1 for the report title.
            .DataSource = myTable2
            .DisplayMember = "FIELD1"
            .ValueMember = "FIELD2"
            If myTable2.Rows.Count > 0 Then .SelectedIndex = 0
        End With
    End Sub

    Private Sub cboVHID_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboVHID.SelectedValueChanged
        ' TextBox1 mirrors the displayed name, and DisplayData2 puts it in the report title.
        TextBox1.Text = cboVHID.Text
    End Sub

    Private Sub cboVHID_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboVHID.SelectionChangeCommitted
        TextBox1.Text = cboVHID.Text
    End Sub

    ''' <summary>
    ''' Sets both unit labels to years so the age boxes read as years while the year mode is active.
    ''' </summary>
    Private Sub optYear_Click(sender As Object, e As EventArgs) Handles optYear.Click
        Label1.Text = "ปี"
        Label21.Text = "ปี"
    End Sub

    Private Sub optMonth_Click(sender As Object, e As EventArgs) Handles optMonth.Click
        Label1.Text = "เดือน"
        Label21.Text = "เดือน"
    End Sub

    Private Sub ListView2_DoubleClick(sender As Object, e As EventArgs) Handles ListView2.DoubleClick

        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            With ListView2.SelectedItems(i)
                ' With several items selected, the last selected item's PID is kept.
                pPID = .SubItems(1).Text ' รหัส PID
            End With
        Next
        Dim fAdd As New frmPersonAdd()
        fAdd.ShowDialog()
        ' pPID is reset once the modal frmPersonAdd closes, so it holds a value only while that
        ' dialog is open.
        pPID = ""
    End Sub


End Class
