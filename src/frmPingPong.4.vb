' Summarises screening records from r_pingpong into per-village counts and lists the people
' screened, for this Windows form. SuumaryData rebuilds r_pingpong_sum from the raw rows. ShowData
' reads that table back, grouped by the chosen options, fills the date labels and passes the
' DataSet to DisplayData1 and Print1. ShowData2 builds a WHERE clause from the screen-type boxes,
' the village choice, the disease-group option and CheckBox1, then passes the matching rows to
' DisplayData2 and Print2. ShowData reads only r_pingpong_sum, so its figures reflect the last
' SuumaryData run. Dates are stored with the picker's year lowered by 543 and raised by 543 again
' for display.
Imports System.Data.OleDb
Imports System.Globalization


Partial Public Class frmPingPong
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills ListView1 with one row per grouped record and adds a totals row at the end. Each row
    ''' holds the tambon code, the village, a place label, a sex column only when optSex is checked,
    ''' seven type counts and the overall count.
    ''' </summary>
    Private Sub DisplayData1(ByVal ds As DataSet)
        Dim dr As DataRow
        Dim objlistviewitem As ListViewItem
        Dim subitem1() As String = Nothing
        ' Running totals for the closing row. They add the same CInt values that are shown, so the
        ' totals row always equals the column sums; for example, TYPE1 values 3 and 5 give 8.
        Dim sumtype1, sumtype2, sumtype3, sumtype4, sumtype5, sumtype6, sumtype7, sumall As Integer
        Dim i As Integer

        sumtype1 = 0
        sumtype2 = 0
        sumtype3 = 0
        sumtype4 = 0
        sumtype5 = 0
        sumtype6 = 0
        sumtype7 = 0
        sumall = 0

        Try
            ' Cleared first so that a repeated call replaces the list instead of appending to it.
            ListView1.Items.Clear()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                objlistviewitem = ListView1.Items.Add(dr("TAMBON"))

                objlistviewitem.SubItems.Add(dr("VILLAGE"))

                'หมู่บ้าน ตำบล

                If dr("TAMBON") <> "000000" Then
                    ' '000000' is the code SuumaryData writes for people without a home, so it
                    ' gets a fixed label instead of a lookup. Other codes are shown with their
                    ' tambon name and the village number; CInt drops the leading zero, so '03'
                    ' becomes 3.
                    objlistviewitem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " หมู่ " & CInt(dr("VILLAGE")).ToString("0"))
                Else
                    objlistviewitem.SubItems.Add("นอกเขตฯ")
                End If

                ' This column appears only when ShowData also grouped by SEX. A value of '1' gets
                ' one label and any other value gets the other.
                If optSex.Checked Then
                    If dr("SEX") = "1" Then
                        objlistviewitem.SubItems.Add("ชาย")
                    Else
                        objlistviewitem.SubItems.Add("หญิง")
                    End If
                End If

                ' "#,##0" adds group separators, so 1234 is shown as "1,234".
                objlistviewitem.SubItems.Add(CInt(dr("TYPE1")).ToString("#,##0"))
                objlistviewitem.SubItems.Add(CInt(dr("TYPE2")).ToString("#,##0"))
                objlistviewitem.SubItems.Add(CInt(dr("TYPE3")).ToString("#,##0"))
                objlistviewitem.SubItems.Add(CInt(dr("TYPE4")).ToString("#,##0"))
                objlistviewitem.SubItems.Add(CInt(dr("TYPE5")).ToString("#,##0"))
                objlistviewitem.SubItems.Add(CInt(dr("TYPE6")).ToString("#,##0"))
                objlistviewitem.SubItems.Add(CInt(dr("TYPE7")).ToString("#,##0"))
                objlistviewitem.SubItems.Add(CInt(dr("SUm_ALL")).ToString("#,##0"))

                ' Shades even indexes (0, 2, 4…) so that alternate rows stand out.
                If objlistviewitem.Index Mod 2 = 0 Then objlistviewitem.BackColor = Color.MintCream

                sumtype1 = sumtype1 + CInt(dr("TYPE1"))
                sumtype2 = sumtype2 + CInt(dr("TYPE2"))
                sumtype3 = sumtype3 + CInt(dr("TYPE3"))
                sumtype4 = sumtype4 + CInt(dr("TYPE4"))
                sumtype5 = sumtype5 + CInt(dr("TYPE5"))
                sumtype6 = sumtype6 + CInt(dr("TYPE6"))
                sumtype7 = sumtype7 + CInt(dr("TYPE7"))
                sumall = sumall + CInt(dr("SUm_ALL"))
            Next

            ' The totals row puts its label in the third column when optAll is checked and in the
            ' fourth otherwise. The seven sums follow that label.
            If optAll.Checked = True Then
                objlistviewitem = ListView1.Items.Add("")
                objlistviewitem.SubItems.Add("")
                objlistviewitem.SubItems.Add("รวม")

            Else
                objlistviewitem = ListView1.Items.Add("")
                objlistviewitem.SubItems.Add("")
                objlistviewitem.SubItems.Add("")
                objlistviewitem.SubItems.Add("รวม")
            End If

            objlistviewitem.SubItems.Add(sumtype1.ToString("#,##0"))
            objlistviewitem.SubItems.Add(sumtype2.ToString("#,##0"))
            objlistviewitem.SubItems.Add(sumtype3.ToString("#,##0"))
            objlistviewitem.SubItems.Add(sumtype4.ToString("#,##0"))
            objlistviewitem.SubItems.Add(sumtype5.ToString("#,##0"))
            objlistviewitem.SubItems.Add(sumtype6.ToString("#,##0"))
            objlistviewitem.SubItems.Add(sumtype7.ToString("#,##0"))
            objlistviewitem.SubItems.Add(sumall.ToString("#,##0"))
        Catch ex As Exception
            ' A failure in any row, such as a conversion error, is reported here. Rows added
            ' before the failure stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds r_pingpong_sum from r_pingpong: per village, sex and disease group (DMHT '1' diabetes
    ''' only, '2' hypertension only, '3' both, '0' neither) the number in each SCREEN_TYPE and in all,
    ''' with the processed dates. A person with no home counts under TAMBON '000000', VILLAGE '00'.
    ''' </summary>
    Private Sub SuumaryData()
        ' Emptied first so that the INSERT…SELECT replaces the earlier results instead of adding
        ' to them.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_pingpong_sum")
        ' The trailing arguments are vHcode and the two picker dates, in the order @p0, @p1, @p2.
        ' Each date keeps its MMdd part and has 543 subtracted from its year part; for example,
        ' "25670315" becomes "20240315". SUM(SCREEN_TYPE = 'n') counts rows because each
        ' comparison gives 1 or 0. The LEFT JOINs keep screening rows that have no matching person
        ' or home.
        DialogExec("INSERT INTO r_pingpong_sum (HOSPCODE,VILLAGE,TAMBON,SEX,TYPE1,TYPE2,TYPE3,TYPE4,TYPE5,TYPE6,TYPE7,SUM_ALL,START_DATE,END_DATE,DMHT) " & _
                   "SELECT @p0,IFNULL(C.VILLAGE,'00') AS VILL,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),'000000') AS TAM,B.SEX," & _
                   "SUM(SCREEN_TYPE = '1'),SUM(SCREEN_TYPE = '2'),SUM(SCREEN_TYPE = '3'),SUM(SCREEN_TYPE = '4'),SUM(SCREEN_TYPE = '5'),SUM(SCREEN_TYPE = '6'),SUM(SCREEN_TYPE = '7'),COUNT(*),@p1,@p2," & _
                   "CASE WHEN A.DM = '1' AND A.HT = '1' THEN '3' WHEN A.DM = '1' THEN '1' WHEN A.HT = '1' THEN '2' ELSE '0' END AS GRP " & _
                   "FROM r_pingpong A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) GROUP BY VILL,TAM,B.SEX,GRP", _
                   vHcode, DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4), _
                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4))
    End Sub

    ''' <summary>
    ''' Shows the summary in r_pingpong_sum for the chosen disease group, per village (and sex when
    ''' optSex is on), with its processed dates, and readies report 1 and the name list.
    ''' </summary>
    Private Sub ShowData()
        ' The same field list drives SELECT, GROUP BY and ORDER BY. Rows therefore come out sorted
        ' by tambon, then village, then sex.
        Dim byField As String = "TAMBON,VILLAGE"
        If optSex.Checked Then byField = "TAMBON,VILLAGE,SEX"
        Dim where As String = ""
        ' When none of the three group options is checked, no WHERE is added and every DMHT group,
        ' including '0', is summed together.
        If optDM.Checked Then
            where = " WHERE DMHT = '1'"
        ElseIf optHT.Checked Then
            where = " WHERE DMHT = '2'"
        ElseIf optDMHT.Checked Then
            where = " WHERE DMHT = '3'"
        End If
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(byField & ",SUM(TYPE1) AS TYPE1,SUM(TYPE2) AS TYPE2,SUM(TYPE3) AS TYPE3,SUM(TYPE4) AS TYPE4,SUM(TYPE5) AS TYPE5,SUM(TYPE6) AS TYPE6,SUM(TYPE7) AS TYPE7,SUM(SUM_ALL) AS SUm_ALL", _
                                                                 "r_pingpong_sum", where & " GROUP BY " & byField & " ORDER BY " & byField)
        ' Takes the earliest START_DATE and the latest END_DATE over the whole table. IFNULL turns
        ' an empty table into '', and the test below then leaves both labels blank.
        Dim dsDate As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(MIN(START_DATE),'') AS START_DATE,IFNULL(MAX(END_DATE),'') AS END_DATE", "r_pingpong_sum", "")
        Label4.Text = ""
        Label5.Text = ""
        If dsDate.Tables(0).Rows(0)("START_DATE") <> "" Then
            ' Reverses the shift made in SuumaryData by adding 543 to the year before parsing as
            ' yyyyMMdd. For example, "20240315" becomes "25670315" and is shown as "d MMM yyyy".
            Label4.Text = Date.ParseExact(CDbl(dsDate.Tables(0).Rows(0)("START_DATE").ToString.Substring(0, 4)) + 543 & dsDate.Tables(0).Rows(0)("START_DATE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
            Label5.Text = Date.ParseExact(CDbl(dsDate.Tables(0).Rows(0)("END_DATE").ToString.Substring(0, 4)) + 543 & dsDate.Tables(0).Rows(0)("END_DATE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
        End If
        DisplayData1(ds)
        Print1(ds)
        ' Adding is allowed only when at least one group was found.
        cmdAdd.Enabled = ds.Tables(0).Rows.Count > 0
    End Sub

    ''' <summary>
    ''' Lists individual screening rows that match the screen-type, place, disease-group and VHVID
    ''' filters, shows the count, and prepares report 2.
    ''' </summary>
    Private Sub ShowData2()
        Dim ds As DataSet
        Dim COND1, COND2, pType1, pType2, pType3, pType4, pType5, pType6, pType7 As String

        Cursor.Current = Cursors.WaitCursor
        COND1 = ""
        COND2 = ""

        pType1 = ""
        pType2 = ""
        pType3 = ""
        pType4 = ""
        pType5 = ""
        pType6 = ""
        pType7 = ""

        ' An unchecked type becomes '0' so the IN list always has seven entries. For example, with
        ' only types 2 and 5 checked, the list is IN ('0','2','0','0','5','0','0').
        If chkType1.Checked = True Then
            pType1 = "1"
        Else
            pType1 = "0"
        End If

        If chkType2.Checked = True Then
            pType2 = "2"
        Else
            pType2 = "0"
        End If

        If chkType3.Checked = True Then
            pType3 = "3"
        Else
            pType3 = "0"
        End If

        If chkType4.Checked = True Then
            pType4 = "4"
        Else
            pType4 = "0"
        End If

        If chkType5.Checked = True Then
            pType5 = "5"
        Else
            pType5 = "0"
        End If

        If chkType6.Checked = True Then
            pType6 = "6"
        Else
            pType6 = "0"
        End If

        If chkType7.Checked = True Then
            pType7 = "7"
        Else
            pType7 = "0"
        End If


        If optTYPEALL.Checked Then
            COND1 = "WHERE SCREEN_TYPE IN ('1','2','3','4','5','6','7')"
        Else
            COND1 = "WHERE SCREEN_TYPE IN ('" & pType1 & "','" & pType2 & "','" & pType3 & "','" & pType4 & "','" & _
                      pType5 & "','" & pType6 & "','" & pType7 & "')"
        End If

        ' The combined changwat, ampur, tambon and village codes, with any missing part replaced
        ' by '00', must equal the selected combo value. Otherwise tmpVillage and tmpTambon limit
        ' the rows to one village; an empty value or the total label means no place filter.
        If chkVill.Checked = True Then
            COND2 = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & _
                              cboVillage.SelectedValue & "'"
        Else
            If tmpVillage = "" Or tmpVillage = "รวม" Then
                COND2 = ""
            Else
                COND2 = " AND C.VILLAGE = '" & tmpVillage & "' AND CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) = '" & tmpTambon & "'"
            End If
        End If
        '--------------------------ประเภทผู้ป่วย------------------------------------------------------
        Dim SQL_TYPE As String
        SQL_TYPE = ""

        ' These branches match the DMHT groups built in SuumaryData: diabetes only, hypertension
        ' only, or both. IFNULL counts a missing flag as not '1'. If no option is checked, no
        ' disease filter is applied.
        If optNCDall.Checked = True Then
            SQL_TYPE = " "
        Else
            If optDM.Checked = True Then
                SQL_TYPE = " AND (DM = '1' AND IFNULL(HT,0) <> '1') "
            Else
                If optHT.Checked = True Then
                    SQL_TYPE = " AND (HT = '1' AND IFNULL(DM,0) <> '1')"
                Else
                    If optDMHT.Checked = True Then
                        SQL_TYPE = " AND (HT = '1' AND DM = '1') "
                    End If
                End If
            End If

        End If
        '---------------------------------------------------------------------------------------------

        Dim SQL_VHID As String

        SQL_VHID = ""

        ' When checked, only persons whose VHVID is '1' are kept.
        If CheckBox1.Checked Then
            SQL_VHID = " AND IFNULL(B.VHVID,'') = '1' "
        Else
            SQL_VHID = ""

        End If


        ' COND1 always supplies the WHERE, so every later piece starts with AND. Rows are sorted
        ' by screen type descending, then by village, then by house number as a number (via
        ' HOUSE+1), then by CID.
        ds = ClsBusiness.Lc_Business.SELECT_DATA("r_pingpong A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)", "" & COND1 & COND2 & SQL_TYPE & SQL_VHID & " ORDER BY SCREEN_TYPE DESC,C.VILLAGE,C.HOUSE+1,CID ")
        ' Printing report 2 is enabled only when at least one row was found.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label7.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Print2(ds)
            cmdPrintReport2.Enabled = True
        Else
            ListView1.Enabled = True
            Label7.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView2 with one row per person. Each row has an icon for the screen type, then
    ''' identity, name, sex, birth date and age, address, service date and the four measurements.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim objlistviewitem As ListViewItem
        Dim subitem1() As String = Nothing
        Dim dr As DataRow
        Dim pID As String = ""
        Dim DATE1 As Date
        Dim DATE1string As String
        Dim Tpre_fix As String = ""
        Dim tmpSex As String = ""

        DATE1 = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", CultureInfo.CurrentCulture)

        DATE1string = ""

        ' The image list is set before any items are added so that the icon indexes resolve.
        ListView2.SmallImageList = ImageList1
        Try
            ListView2.Items.Clear()
            ' BeginUpdate suspends redrawing while rows are added; EndUpdate after the loop
            ' redraws once.
            ListView2.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                ' The icon index is the screen type minus one; for example, '7' uses image 6.
                If dr("SCREEN_TYPE") = "7" Then
                    objlistviewitem = ListView2.Items.Add("", 6)
                ElseIf dr("SCREEN_TYPE") = "6" Then
                    objlistviewitem = ListView2.Items.Add("", 5)
                ElseIf dr("SCREEN_TYPE") = "5" Then
                    objlistviewitem = ListView2.Items.Add("", 4)
                ElseIf dr("SCREEN_TYPE") = "4" Then
                    objlistviewitem = ListView2.Items.Add("", 3)
                ElseIf dr("SCREEN_TYPE") = "3" Then
                    objlistviewitem = ListView2.Items.Add("", 2)
                ElseIf dr("SCREEN_TYPE") = "2" Then
                    objlistviewitem = ListView2.Items.Add("", 1)
                ElseIf dr("SCREEN_TYPE") = "1" Then
                    objlistviewitem = ListView2.Items.Add("", 0)
                End If

                If IsDBNull(dr("PID")) = False Then
                    objlistviewitem.SubItems.Add(dr("PID"))
                    ' Kept so that the error message below can name the row being processed.
                    pID = dr("PID")
                Else
                    objlistviewitem.SubItems.Add("-")
                End If

                If IsDBNull(dr("HN")) = False Then
                    objlistviewitem.SubItems.Add(dr("HN"))
                Else
                    objlistviewitem.SubItems.Add("-")
                End If

                If IsDBNull(dr("CID")) = False Then
                    Try
                        ' Decoding is wrapped per cell, so one bad value shows error text in that
                        ' cell instead of stopping the whole list.
                        objlistviewitem.SubItems.Add(Decode(dr("CID")))
                    Catch ex As Exception
                        objlistviewitem.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    objlistviewitem.SubItems.Add("-")

                End If

                If IsDBNull(dr("PRENAME")) = False Then
                    Tpre_fix = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                Else

                End If

                Try
                    objlistviewitem.SubItems.Add(Tpre_fix & Decode(dr("NAME")) & " " & Decode(dr("LNAME")))
                Catch ex As Exception
                    objlistviewitem.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                If dr("SEX") = "1" Then
                    objlistviewitem.SubItems.Add("ชาย")
                Else
                    objlistviewitem.SubItems.Add("หญิง")
                End If

                If IsDBNull(dr("BIRTH")) Then
                    objlistviewitem.SubItems.Add("")
                Else
                    Dim DATEBIRTH As String
                    ' The birth year is raised by 543 before parsing, just like the summary dates.
                    ' CheckDate then vets the resulting day before the age is worked out.
                    DATEBIRTH = CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543 & dr("BIRTH").ToString.Substring(4, 4)
                    If CheckDate(Date.ParseExact(DATEBIRTH, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then
                        Dim DATE_BIRTH As Date
                        Dim age As Integer = Nothing
                        Dim age_month As Integer = Nothing
                        Dim age_day As Integer = Nothing
                        Dim tmpDate As String = Nothing

                        DATE_BIRTH = Date.ParseExact(DATEBIRTH, "yyyyMMdd", CultureInfo.CurrentCulture)
                        ' A birth date that is not earlier than now gets a message in place of an
                        ' age.
                        If DATE_BIRTH < Date.Now = True Then
                            Dim tspan As TimeSpan
                            Dim today As Date
                            tspan = Date.Now - DATE_BIRTH

                            ' The elapsed time is turned into a Date counted from 1 January of
                            ' year 1, so subtracting 1 from the year, month and day gives the
                            ' parts elapsed. For example, 400 days becomes 5 February of year 2,
                            ' which reads as 1 year 1 month 4 days.
                            today = New Date(tspan.Ticks)
                            age = today.Year - 1
                            age_month = today.Month - 1
                            age_day = today.Day - 1
                            tmpDate = age.ToString & " ปี " & age_month.ToString & " เดือน " & age_day.ToString & " วัน "
                        Else
                            tmpDate = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        objlistviewitem.SubItems.Add(Date.ParseExact(DATEBIRTH, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        objlistviewitem.SubItems.Add(tmpDate)
                    Else
                        objlistviewitem.SubItems.Add("")
                        objlistviewitem.SubItems.Add("")
                    End If
                End If

                ' A null HOUSE1 gets a fixed label. Otherwise the cell shows the house, the
                ' village number and the tambon name looked up from the joined codes.
                If IsDBNull(dr("HOUSE1")) = True Then
                    objlistviewitem.SubItems.Add("นอกเขตรับผิดชอบฯ")
                Else
                    objlistviewitem.SubItems.Add(dr("HOUSE1") & " หมู่ " & CInt(dr("VILLAGE1")).ToString("0") & _
                                                 ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("CHANGWAT1") & dr("AMPUR1") & dr("TAMBON1")))
                End If

                If IsDBNull(dr("DATE_SERV")) = False Then
                    If dr("DATE_SERV") <> "" Then
                        ' The service date goes through the same +543 shift as the other dates. A
                        ' null or empty value leaves the cell blank.
                        objlistviewitem.SubItems.Add(Date.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        objlistviewitem.SubItems.Add("")
                    End If
                Else
                    objlistviewitem.SubItems.Add("")
                End If

                ' Each measurement gets a cell even when it is null, so every row keeps the same
                ' column count.
                If IsDBNull(dr("SBP")) = False Then
                    objlistviewitem.SubItems.Add(dr("SBP"))
                Else
                    objlistviewitem.SubItems.Add("")
                End If

                If IsDBNull(dr("DBP")) = False Then
                    objlistviewitem.SubItems.Add(dr("DBP"))
                Else
                    objlistviewitem.SubItems.Add("")
                End If

                If IsDBNull(dr("FBS")) = False Then
                    objlistviewitem.SubItems.Add(dr("FBS"))
                Else
                    objlistviewitem.SubItems.Add("")
                End If

                If IsDBNull(dr("HA1C")) = False Then
                    objlistviewitem.SubItems.Add(dr("HA1C"))
                Else
                    objlistviewitem.SubItems.Add("")
                End If

                If objlistviewitem.Index Mod 2 = 0 Then objlistviewitem.BackColor = Color.MintCream
            Next i
            ListView2.EndUpdate()
        Catch ex As Exception
            ' The message adds the last non-null PID read, to help locate the row that failed.
            MessageBox.Show(ex.Message & "PID = " & pID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
