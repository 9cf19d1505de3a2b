' Builds the printable service summary for the visit whose sequence number is held in sSEQ, then
' previews or prints it. The handler first gathers every charge item for the visit (drugs,
' procedures, other services and labs) in one union query. When items exist, it writes one report
' row per item. When none exist, it writes one diagnosis-only row, which may list secondary
' diagnoses from ListView2. In both cases the patient, vital-sign, payment and appointment text is
' rebuilt on every row from the form's controls and small lookups, the rows go into dsRpt, and
' PrintView2 chooses between the preview window and Export2 plus Print_2. EscapeSqlText escapes
' each value that is concatenated into quoted SQL literals.
Imports FenvaTro.ClsBusiness
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Imaging
Imports WebCam_Capture
Imports MySql.Data.MySqlClient

Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns the current visit into a 15-column string table in dsRpt and sends it to the service
    ''' report; any exception while building rows shows an Error002 message and returns before
    ''' anything is displayed or printed.
    ''' </summary>
    Private Sub cmdPrintMoney_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintMoney.Click
        Dim oSql As ClsBusiness = ClsBusiness.Lc_Business
        Dim row As DataRow
        ' Escaped once and reused in every SEQ filter below, so each query compares against the
        ' same literal text.
        Dim seqText As String = EscapeSqlText(sSEQ)
        ' Four branches give 11 columns in the same order, and the result takes the first branch's
        ' column names, so procedure, other-service and lab rows are also read below as DIDSTD,
        ' DNAME, m_AMOUNT and DRUGPRICE. Drugs are summed per DIDSTD with price = total amount ×
        ' DRUGPRICE (3 × 12.50 = 37.50). Procedures are counted per PROCEDCODE with price = count
        ' × SERVICEPRICE. Other services and labs each count as amount 1. Labs are kept only when
        ' STATUS_AF is not '8' and LAB_TYPE is not '0'. Plain UNION merges rows that are identical
        ' in every column.
        Dim ds As DataSet = oSql.SELECT_SQL("SELECT PID,SEQ,DIDSTD,DNAME,SUM(AMOUNT) AS m_AMOUNT,UNIT,SUM(AMOUNT) * DRUGPRICE AS DRUGPRICE," &
                                            "DATE_SERV,IFNULL(DRUG_DOSE,'') AS DRUG_DOSE ,PROVIDER,'' AS LABRESULT FROM m_drug_opd " &
                                            "WHERE SEQ = '" & seqText & "' " &
                                            " GROUP BY  DIDSTD " &
                                            " UNION SELECT PID,SEQ,PROCEDCODE,DESC_THA,COUNT(*) AS m_AMOUNT,'',COUNT(*) * SERVICEPRICE,DATE_SERV,''," &
                                            "PROVIDER,'' AS LABRESULT " &
                                            " FROM m_procedure_opd A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) " &
                                            "WHERE SEQ = '" & seqText & "' " &
                                            " GROUP BY  PROCEDCODE" &
                                            " UNION SELECT PID,SEQ,A.CHARGEITEM,OTHER_DESC,1,'',PRICE,DATE_SERV,'','','' AS LABRESULT " &
                                            " FROM m_service_other A JOIN l_otherprice B ON(A.CHARGELIST = B.OTHER_CODE) " &
                                            "WHERE SEQ = '" & seqText & "' " &
                                            "UNION SELECT PID,SEQ,A.LAB_CODE,LAB_DESC,1,'',PRICE,DATE_SERV,'','',LABRESULT " &
                                            " FROM m_lab A JOIN l_labprice B ON(A.LAB_CODE = B.LAB_CODE) " &
                                            "WHERE SEQ = '" & seqText & "' AND STATUS_AF <> '8' AND A.LAB_TYPE <> '0' ")
        ' Any charge item means one report row per item; with none, the visit is described from
        ' its diagnosis record only.
        If ds.Tables(0).Rows.Count > 0 Then

            Dim coun_ As String = ""

            Dim para() As String = Nothing

            ' Every column is a string, so numbers placed in them (such as the item amount) are
            ' stored as text, and the same 15-column layout is rebuilt in the other branch.
            Dim sTable As New DataTable
            sTable.Clear()
            Dim str1 As New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim str2 As New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim str3 As New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim str4 As New DataColumn("FIELD4", Type.GetType("System.String"))
            Dim str5 As New DataColumn("FIELD5", Type.GetType("System.String"))
            Dim str6 As New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim str7 As New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim str8 As New DataColumn("FIELD8", Type.GetType("System.String"))

            Dim str9 As New DataColumn("FIELD9", Type.GetType("System.String"))
            Dim str10 As New DataColumn("FIELD10", Type.GetType("System.String"))
            Dim str11 As New DataColumn("FIELD11", Type.GetType("System.String"))
            Dim str12 As New DataColumn("FIELD12", Type.GetType("System.String"))
            Dim str13 As New DataColumn("FIELD13", Type.GetType("System.String"))
            Dim str14 As New DataColumn("FIELD14", Type.GetType("System.String"))
            Dim str15 As New DataColumn("FIELD15", Type.GetType("System.String"))

            sTable.Columns.Add(str1)
            sTable.Columns.Add(str2)
            sTable.Columns.Add(str3)
            sTable.Columns.Add(str4)
            sTable.Columns.Add(str5)
            sTable.Columns.Add(str6)
            sTable.Columns.Add(str7)
            sTable.Columns.Add(str8)
            sTable.Columns.Add(str9)
            sTable.Columns.Add(str10)
            sTable.Columns.Add(str11)
            sTable.Columns.Add(str12)
            sTable.Columns.Add(str13)
            sTable.Columns.Add(str14)
            sTable.Columns.Add(str15)

            Dim drow1 As String = ""
            Dim drow2 As String = ""
            Try
                ' Header, patient and payment text repeats on every item row, so the report gets
                ' the same visit details on each line item; coun_ is the 1-based item number.
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    coun_ = (i + 1).ToString
                    row = ds.Tables(0).Rows(i)
                    ' Empties dsRpt before sTable is added after the loop, so Tables(0) read by
                    ' the print code is this new table. Repeating it on each pass has no further
                    ' effect, because nothing is added inside the loop.
                    dsRpt.Tables.Clear()
                    Dim dr As DataRow = sTable.NewRow

                    ' The hospital name for vHcode has its short prefix replaced by the full
                    ' spelled-out wording.
                    dr("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    dr("FIELD2") = "เลขที่ " & row("SEQ")
                    ' DATE_SERV is read as an 8-character yyyyMMdd value and its year is shifted
                    ' by 543: "20240315" gives 2024 + 543 = 2567, joined to "0315" as "25670315",
                    ' which is then parsed and shown as day, month name and year. A value shorter
                    ' than 8 characters makes Substring throw and ends in the Error002 handler.
                    dr("FIELD3") = "เลขที่ทั่วไป (HN): " & row("PID") & "                      วันที่รับบริการ: " & DateTime.ParseExact(CDbl(row("DATE_SERV").ToString.Substring(0, 4)) + 543 & (row("DATE_SERV").ToString.Substring(4, 4)), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMMM yyyy") & "  เวลา : " & txtTIME_SERV.Text

                    ' Name, age and ID come from the form's text boxes, not from the query row.
                    dr("FIELD4") = "ชื่อ - สกุล: " & txtName.Text & " " & txtLName.Text & "            อายุ: " & txtAGE.Text & "          เลขที่บัตรประชาชน: " & txtCID.Text
                    dr("FIELD5") = "ที่อยู่: " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(row("PID"))

                    Dim InvestiSS As String = ""

                    InvestiSS = txtCHIEFCOMP.Text

                    ' Only the first n_service_remark row for the visit is used; its exam text
                    ' goes on a new line after the chief complaint.
                    Dim fNote As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("EXAM", "n_service_remark", " WHERE SEQ = '" & seqText & "' ")
                    If fNote.Tables(0).Rows.Count > 0 Then
                        InvestiSS &= vbNewLine & "การตรวจร่างกาย: " & fNote.Tables(0).Rows(0)("EXAM")
                    End If
                    ' The vital-sign text is copied as typed, so empty boxes leave the label
                    ' followed by only its unit.
                    dr("FIELD6") = "อาการสำคัญ: " & InvestiSS & vbNewLine &
                        "น้ำหนัก: " & txtWEIGHT.Text & " Kg   " &
                        "ส่วนสูง: " & txtHEIGHT.Text & " cm   " &
                        "อุณหภูมิ: " & txtBTEMP.Text & " C   " &
                        "ชีพจร: " & txtPR.Text & " ครั้ง/นาที   " &
                        "หายใจ: " & txtRR.Text & " ครั้ง/นาที   " &
                        "ความดัน 1: " & txtSBP.Text & "/" & txtDBP.Text & " mmHg " &
                        "ความดัน 2: " & txtSBP2.Text & "/" & txtDBP2.Text & " mmHg" & vbNewLine &
                        "การวินิจฉัย: " & txtPDxDesc.Text & " (" & txtPDx.Text & ")"

                    ' DNAME holds the drug name, procedure description, other-service description
                    ' or lab description, depending on which union branch produced the row.
                    dr("FIELD7") = coun_ & ". " & row("DNAME")
                    ' CInt rounds fractional totals to the nearest integer, with halves going to
                    ' the even value (2.5 gives 2 and 3.5 gives 4); the result is stored as text.
                    dr("FIELD8") = CInt(row("m_AMOUNT"))
                    dr("FIELD9") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(row("UNIT"))
                    ' Two decimals with thousands separators in the current culture, for example
                    ' 1234.5 becomes "1,234.50".
                    dr("FIELD10") = CDbl(row("DRUGPRICE")).ToString("#,##0.00")

                    ' Any item whose code appears in l_lab_result gets a coded lab result and lab
                    ' unit; this lookup runs for every row type, so only the code decides which
                    ' branch is taken.
                    Dim itLab As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" & EscapeSqlText(row("DIDSTD")) & "'")
                    If itLab.Tables(0).Rows.Count > 0 Then
                        dr("FIELD11") = ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(row("DIDSTD"), row("LABRESULT")) & " " & ClsBusiness.Lc_Business.SELECT_NAME_LAB_UNIT(row("DIDSTD"))
                    Else
                        ' Non-lab rows show the dose text with each run of two spaces removed,
                        ' followed by the raw LABRESULT, which is empty for drug, procedure and
                        ' other-service rows.
                        dr("FIELD11") = ClsBusiness.Lc_Business.SELECT_NAME_DRUGDOSE(row("DRUG_DOSE")).ToString.Replace("  ", "") & row("LABRESULT") & " " & ClsBusiness.Lc_Business.SELECT_NAME_LAB_UNIT(row("DIDSTD"))
                    End If
                    ' Uses each item's own provider; other-service and lab rows select an empty
                    ' PROVIDER.
                    dr("FIELD12") = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(row("PROVIDER"))

                    ' Both branches of the INSTYPE_NEW test below assign FIELD13 again, so this
                    ' value is replaced before the row is added.
                    dr("FIELD13") = "ค่าบริการทั้งหมด " & lblSumPriceAll.Text & " บาท ค่าบริการที่ต้องจ่ายเพิ่ม " & lblSumPayAll.Text & " บาท ค่าบริการที่จ่ายจริง " & txtACTUALPAY.Text & " บาท" & vbNewLine &
                        "สิทธิการรักษา: " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(txtINSTYPE_NEW.Text)

                    Dim SdateApp As String = ""
                    ' Only the first appointment row for the visit is shown, with the same +543
                    ' year conversion as the service date; with none, the label prints with an
                    ' empty date.
                    Dim itApp As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("APDATE", "m_appointment", " WHERE SEQ = '" & seqText & "'")
                    If itApp.Tables(0).Rows.Count > 0 Then
                        SdateApp = DateTime.ParseExact(CDbl(itApp.Tables(0).Rows(0).Item("APDATE").ToString.Substring(0, 4)) + 543 & (itApp.Tables(0).Rows(0).Item("APDATE").ToString.Substring(4, 4)), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMMM yyyy")
                    End If

                    ' A referral hospital is added only when the visit's TYPEOUT is '3'.
                    Dim itTypeOut As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("REFEROUTHOSP", "m_service", " WHERE SEQ = '" & seqText & "' AND TYPEOUT = '3' ")
                    Dim RefOut As String = ""
                    If itTypeOut.Tables(0).Rows.Count > 0 Then
                        RefOut = "   ส่งต่อไปที่ : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(itTypeOut.Tables(0).Rows(0)("REFEROUTHOSP"))
                    Else
                        RefOut = ""
                    End If

                    ' Insurance type "0100" adds the card number and the main and primary service
                    ' units on extra lines; other types print only the insurance name.
                    If txtINSTYPE_NEW.Text = "0100" Then
                        dr("FIELD13") = "ค่าบริการทั้งหมด " & lblSumPriceAll.Text & " บาท          ค่าบริการที่ต้องจ่ายเพิ่ม " & lblSumPayAll.Text & " บาท            ค่าบริการที่จ่ายจริง " & txtACTUALPAY.Text & " บาท" & vbNewLine &
                        "สิทธิการรักษา: " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(txtINSTYPE_NEW.Text) & "       เลขที่บัตร: " & lblINSID.Text & vbNewLine &
                         "หน่วยบริการประจำ: " & lblMAIN.Text & "      หน่วยบริการปฐมภูมิ: " & lblSUB.Text & vbNewLine &
                         "นัดหมายครั้งต่อไปวันที่ : " & SdateApp & "   " & RefOut & vbNewLine & vbNewLine &
                         "ลายมือชื่อผู้รับบริการ......................................         ผู้ให้บริการ " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & " (" & ClsBusiness.Lc_Business.SELECT_NAME_POSITION(txtPROVIDER.Text) & ")"
                    Else
                        dr("FIELD13") = "ค่าบริการทั้งหมด " & lblSumPriceAll.Text & " บาท ค่าบริการที่ต้องจ่ายเพิ่ม " & lblSumPayAll.Text & " บาท ค่าบริการที่จ่ายจริง " & txtACTUALPAY.Text & " บาท" & vbNewLine &
                         "สิทธิการรักษา: " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(txtINSTYPE_NEW.Text) & vbNewLine &
                         "นัดหมายครั้งต่อไปวันที่ : " & SdateApp & "   " & RefOut & vbNewLine & vbNewLine &
                         "ลายมือชื่อผู้รับบริการ......................................         ผู้ให้บริการ " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & " (" & ClsBusiness.Lc_Business.SELECT_NAME_POSITION(txtPROVIDER.Text) & ")"

                    End If

                    ' The row joins sTable only after every field has been built, so a failure
                    ' mid-row leaves earlier rows intact but stops the report.
                    sTable.Rows.Add(dr)
                Next

                ' The table is attached only when every row succeeded; after a failure dsRpt stays
                ' empty.
                dsRpt.Tables.Add(sTable)
            Catch ex As Exception
                ' Returns straight away, so neither the preview nor the print path runs with a
                ' partial table.
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        Else

            ' Filtering on one SEQ and grouping by SEQ yields at most one row, so this branch
            ' produces a single report row.
            ds = ClsBusiness.Lc_Business.SELECT_SQL("SELECT PID,SEQ,DATE_SERV,PROVIDER FROM m_diagnosis_opd " &
                                            "WHERE SEQ = '" & seqText & "' " &
                                            " GROUP BY  SEQ ")

            ' Same 15-column layout as the item branch, so the report can read the same columns
            ' either way.
            Dim coun_ As String = ""

            Dim para() As String = Nothing

            Dim sTable As New DataTable
            sTable.Clear()
            Dim str1 As New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim str2 As New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim str3 As New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim str4 As New DataColumn("FIELD4", Type.GetType("System.String"))
            Dim str5 As New DataColumn("FIELD5", Type.GetType("System.String"))
            Dim str6 As New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim str7 As New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim str8 As New DataColumn("FIELD8", Type.GetType("System.String"))

            Dim str9 As New DataColumn("FIELD9", Type.GetType("System.String"))
            Dim str10 As New DataColumn("FIELD10", Type.GetType("System.String"))
            Dim str11 As New DataColumn("FIELD11", Type.GetType("System.String"))
            Dim str12 As New DataColumn("FIELD12", Type.GetType("System.String"))
            Dim str13 As New DataColumn("FIELD13", Type.GetType("System.String"))
            Dim str14 As New DataColumn("FIELD14", Type.GetType("System.String"))
            Dim str15 As New DataColumn("FIELD15", Type.GetType("System.String"))

            sTable.Columns.Add(str1)
            sTable.Columns.Add(str2)
            sTable.Columns.Add(str3)
            sTable.Columns.Add(str4)
            sTable.Columns.Add(str5)
            sTable.Columns.Add(str6)
            sTable.Columns.Add(str7)
            sTable.Columns.Add(str8)
            sTable.Columns.Add(str9)
            sTable.Columns.Add(str10)
            sTable.Columns.Add(str11)
            sTable.Columns.Add(str12)
            sTable.Columns.Add(str13)
            sTable.Columns.Add(str14)
            sTable.Columns.Add(str15)

            Dim drow1 As String = ""
            Dim drow2 As String = ""
            Try
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    coun_ = (i + 1).ToString
                    row = ds.Tables(0).Rows(i)
                    ' Clears dsRpt ahead of the Add after the loop, as in the item branch.
                    dsRpt.Tables.Clear()
                    Dim dr As DataRow = sTable.NewRow

                    dr("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    dr("FIELD2") = "เลขที่ " & row("SEQ")
                    dr("FIELD3") = "เลขที่ทั่วไป (HN): " & row("PID") & "                      วันที่รับบริการ: " & DateTime.ParseExact(CDbl(row("DATE_SERV").ToString.Substring(0, 4)) + 543 & (row("DATE_SERV").ToString.Substring(4, 4)), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMMM yyyy") & "  เวลา : " & txtTIME_SERV.Text

                    dr("FIELD4") = "ชื่อ - สกุล: " & txtName.Text & " " & txtLName.Text & "            อายุ: " & txtAGE.Text & "          เลขที่บัตรประชาชน: " & txtCID.Text
                    dr("FIELD5") = "ที่อยู่: " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(row("PID"))

                    Dim InvestiSS As String = ""

                    InvestiSS = txtCHIEFCOMP.Text

                    Dim fNote As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("EXAM", "n_service_remark", " WHERE SEQ = '" & seqText & "' ")
                    If fNote.Tables(0).Rows.Count > 0 Then
                        InvestiSS &= vbNewLine & "การตรวจร่างกาย: " & fNote.Tables(0).Rows(0)("EXAM")
                    End If

                    ' vSdx "0" prints only the main diagnosis; any other value also lists
                    ' secondary diagnoses when ListView2 has entries.
                    If vSdx = "0" Then
                        dr("FIELD6") = "อาการสำคัญ: " & InvestiSS & vbNewLine &
                            "น้ำหนัก: " & txtWEIGHT.Text & " Kg   " &
                            "ส่วนสูง: " & txtHEIGHT.Text & " cm   " &
                            "อุณหภูมิ: " & txtBTEMP.Text & " C   " &
                            "ชีพจร: " & txtPR.Text & " ครั้ง/นาที   " &
                            "หายใจ: " & txtRR.Text & " ครั้ง/นาที   " &
                            "ความดัน 1: " & txtSBP.Text & "/" & txtDBP.Text & " mmHg " &
                            "ความดัน 2: " & txtSBP2.Text & "/" & txtDBP2.Text & " mmHg" & vbNewLine &
                            "การวินิจฉัย: " & txtPDxDesc.Text & " (" & txtPDx.Text & ")"
                    Else

                        ' Builds one line per ListView2 entry in the form "- description (code)",
                        ' taken from SubItems(3) and SubItems(0).
                        Dim sDX1 As String = ""
                        Dim srow As Integer = 0
                        If ListView2.Items.Count > 0 Then
                            For Each itDx As ListViewItem In ListView2.Items
                                ' Each entry begins with a line break, so the list starts on the
                                ' line after its label; the first entry assigns and later ones
                                ' append.
                                If srow = 0 Then
                                    sDX1 = vbNewLine & "- " & itDx.SubItems(3).Text & " (" & itDx.SubItems(0).Text & ")"
                                Else
                                    sDX1 &= vbNewLine & "- " & itDx.SubItems(3).Text & " (" & itDx.SubItems(0).Text & ")"
                                End If
                                srow += 1
                            Next

                            dr("FIELD6") = "อาการสำคัญ: " & InvestiSS & vbNewLine &
                             "น้ำหนัก: " & txtWEIGHT.Text & " Kg   " &
                             "ส่วนสูง: " & txtHEIGHT.Text & " cm   " &
                             "อุณหภูมิ: " & txtBTEMP.Text & " C   " &
                             "ชีพจร: " & txtPR.Text & " ครั้ง/นาที   " &
                             "หายใจ: " & txtRR.Text & " ครั้ง/นาที   " &
                             "ความดัน 1: " & txtSBP.Text & "/" & txtDBP.Text & " mmHg " &
                             "ความดัน 2: " & txtSBP2.Text & "/" & txtDBP2.Text & " mmHg" & vbNewLine &
                             "การวินิจฉัยหลัก: " & txtPDxDesc.Text & " (" & txtPDx.Text & ")" & vbNewLine &
                             "การวินิจฉัยรอง: " & sDX1
                        Else
                            ' The secondary-diagnosis setting is on but ListView2 is empty, so
                            ' only the main diagnosis is printed, under the main-diagnosis label.
                            dr("FIELD6") = "อาการสำคัญ: " & InvestiSS & vbNewLine &
                             "น้ำหนัก: " & txtWEIGHT.Text & " Kg   " &
                             "ส่วนสูง: " & txtHEIGHT.Text & " cm   " &
                             "อุณหภูมิ: " & txtBTEMP.Text & " C   " &
                             "ชีพจร: " & txtPR.Text & " ครั้ง/นาที   " &
                             "หายใจ: " & txtRR.Text & " ครั้ง/นาที   " &
                             "ความดัน 1: " & txtSBP.Text & "/" & txtDBP.Text & " mmHg " &
                             "ความดัน 2: " & txtSBP2.Text & "/" & txtDBP2.Text & " mmHg" & vbNewLine &
                             "การวินิจฉัยหลัก: " & txtPDxDesc.Text & " (" & txtPDx.Text & ")"
                        End If
                    End If
                    ' With no charge items the item columns are blank; FIELD11 is not assigned
                    ' here, so it stays null.
                    dr("FIELD7") = ""
                    dr("FIELD8") = ""
                    dr("FIELD9") = ""
                    dr("FIELD10") = ""
                    ' The provider comes from the diagnosis record, while FIELD13 uses txtPROVIDER
                    ' for the signature line.
                    dr("FIELD12") = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(row("PROVIDER"))

                    dr("FIELD13") = "ค่าบริการทั้งหมด " & lblSumPriceAll.Text & " บาท ค่าบริการที่ต้องจ่ายเพิ่ม " & lblSumPayAll.Text & " บาท ค่าบริการที่จ่ายจริง " & txtACTUALPAY.Text & " บาท" & vbNewLine &
                        "สิทธิการรักษา: " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(txtINSTYPE_NEW.Text)

                    Dim SdateApp As String = ""
                    Dim itApp As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("APDATE", "m_appointment", " WHERE SEQ = '" & seqText & "'")
                    If itApp.Tables(0).Rows.Count > 0 Then
                        SdateApp = DateTime.ParseExact(CDbl(itApp.Tables(0).Rows(0).Item("APDATE").ToString.Substring(0, 4)) + 543 & (itApp.Tables(0).Rows(0).Item("APDATE").ToString.Substring(4, 4)), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMMM yyyy")
                    End If
                    Dim itTypeOut As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("REFEROUTHOSP", "m_service", " WHERE SEQ = '" & seqText & "' AND TYPEOUT = '3' ")
                    Dim RefOut As String = ""
                    If itTypeOut.Tables(0).Rows.Count > 0 Then
                        RefOut = "   ส่งต่อไปที่ : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(itTypeOut.Tables(0).Rows(0)("REFEROUTHOSP"))
                    Else
                        RefOut = ""
                    End If

                    ' Same insurance-type split as in the item branch.
                    If txtINSTYPE_NEW.Text = "0100" Then
                        dr("FIELD13") = "ค่าบริการทั้งหมด " & lblSumPriceAll.Text & " บาท          ค่าบริการที่ต้องจ่ายเพิ่ม " & lblSumPayAll.Text & " บาท            ค่าบริการที่จ่ายจริง " & txtACTUALPAY.Text & " บาท" & vbNewLine &
                        "สิทธิการรักษา: " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(txtINSTYPE_NEW.Text) & "       เลขที่บัตร: " & lblINSID.Text & vbNewLine &
                         "หน่วยบริการประจำ: " & lblMAIN.Text & "      หน่วยบริการปฐมภูมิ: " & lblSUB.Text & vbNewLine &
                         "นัดหมายครั้งต่อไปวันที่ : " & SdateApp & "   " & RefOut & vbNewLine & vbNewLine &
                         "ลายมือชื่อผู้รับบริการ......................................         ผู้ให้บริการ " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & " (" & ClsBusiness.Lc_Business.SELECT_NAME_POSITION(txtPROVIDER.Text) & ")"
                    Else
                        dr("FIELD13") = "ค่าบริการทั้งหมด " & lblSumPriceAll.Text & " บาท ค่าบริการที่ต้องจ่ายเพิ่ม " & lblSumPayAll.Text & " บาท ค่าบริการที่จ่ายจริง " & txtACTUALPAY.Text & " บาท" & vbNewLine &
                         "สิทธิการรักษา: " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(txtINSTYPE_NEW.Text) & vbNewLine &
                         "นัดหมายครั้งต่อไปวันที่ : " & SdateApp & "   " & RefOut & vbNewLine & vbNewLine &
                         "ลายมือชื่อผู้รับบริการ......................................         ผู้ให้บริการ " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & " (" & ClsBusiness.Lc_Business.SELECT_NAME_POSITION(txtPROVIDER.Text) & ")"

                    End If
                    sTable.Rows.Add(dr)
                Next

                dsRpt.Tables.Add(sTable)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
        ' Created on both paths but displayed only in preview mode.
        Dim openRp As frmReportView = New frmReportView

        ' PrintView2 "1" opens a preview window; any other value builds a LocalReport in memory
        ' and hands it to the export and print routines.
        If PrintView2 = "1" Then
            Dim rate As ReportParameter = New ReportParameter("RateId")

            ' The report file is loaded from the Reports folder under the application's startup
            ' directory.
            openRp.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptServicePrint.rdlc"
            openRp.ReportViewer1.LocalReport.DataSources.Clear()

            ' CurrentReportDataSource is a form-level object that is renamed and re-pointed on
            ' every print; "DataSet20F" is the same name used in the non-preview path.
            Me.CurrentReportDataSource.Name = "DataSet20F"
            ' Reads Tables(0), so dsRpt must have been cleared before sTable was added.
            Me.CurrentReportDataSource.value = Me.dsRpt.Tables(0)

            openRp.ReportViewer1.LocalReport.DataSources.Add(CType(CurrentReportDataSource, ReportDataSource))
            ' When ClsLicense.strForTest is "1", the report is fully prepared but the dialog is
            ' not shown.
            If ClsLicense.strForTest = "1" Then Exit Sub

            openRp.ShowDialog()
        Else
            ' A fresh LocalReport is bound to the same table and data source name as the preview
            ' path.
            Dim localReport As New LocalReport()
            localReport.ReportPath = Application.StartupPath & "\Reports\rptServicePrint.rdlc"

            localReport.DataSources.Add(New ReportDataSource("DataSet20F", dsRpt.Tables(0)))

            ' Export2 receives the report; Print_2 runs afterwards and takes no arguments.
            Export2(localReport)
            Print_2()
        End If

    End Sub

    ''' <summary>
    ''' Converts any value to a string and escapes it with MySqlHelper.EscapeString, so it can be
    ''' placed between the single quotes of the concatenated queries; EscapeSqlText is also used for
    ''' DIDSTD values read back from query results.
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal value As Object) As String
        Return MySqlHelper.EscapeString(Convert.ToString(value))
    End Function
End Class
