' Builds and prints an outpatient service slip for the visit in sSEQ from the database and the
' form's controls. The click handler gathers the visit's billed items from four tables, turns each
' item into one row of a fifteen-column string table, and repeats the patient header, vital signs,
' diagnoses, charges, appointment and referral text on every row. If the visit has no billed
' items, it builds one header-only row from the diagnosis table instead. The table goes into
' dsRpt, and rptServicePrint.rdlc is then either previewed or handed to Export2 and Print_2,
' depending on PrintView2.
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Imports System.Globalization
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.IO.Ports
Imports System.Data.SqlClient

Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the visit key sSEQ, the hospital code vHcode, the settings in ModVariable, and the
    ''' text already shown in the form's controls. Nothing is written back to the database. On any
    ''' error while rows are built, it shows a message and returns without printing.
    ''' </summary>
    Private Sub cmdPrintMoney_Click(sender As Object, e As EventArgs) Handles cmdPrintMoney.Click
        Dim dt As DataSet

        Dim Acc As ClsBusiness = ClsBusiness.Lc_Business
        ' A UNION of drugs, procedures, other charges and labs for the visit, each skipping rows
        ' with STATUS_AF '8'. The result takes its column names from the first SELECT, so a
        ' procedure, charge or lab code lands in DIDSTD, its description in DNAME, and its price
        ' in DRUGPRICE. Drug amounts are summed per DIDSTD and priced as sum times unit price,
        ' while charges and labs always count 1. Labs with LAB_TYPE '0' are left out. Plain UNION
        ' also drops rows that are identical in every column.
        dt = Acc.SELECT_SQL("SELECT PID,SEQ,DIDSTD,DNAME,SUM(AMOUNT) AS m_AMOUNT,UNIT," + _
                            "SUM(AMOUNT) * DRUGPRICE AS DRUGPRICE,DATE_SERV,IFNULL(DRUG_DOSE,'') AS DRUG_DOSE ,PROVIDER,'' AS LABRESULT FROM m_drug_opd WHERE SEQ = '" & sSEQ & "'  AND STATUS_AF <> '8' GROUP BY  DIDSTD  " +
                            "UNION SELECT PID,SEQ,PROCEDCODE,DESC_THA,SUM(AMOUNT) AS m_AMOUNT,'',SERVICEPRICE,DATE_SERV,'',PROVIDER,'' AS LABRESULT  FROM m_procedure_opd A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) WHERE SEQ = '" & sSEQ & "' AND STATUS_AF <> '8'  GROUP BY  PROCEDCODE " +
                            "UNION SELECT PID,SEQ,A.CHARGEITEM,OTHER_DESC,1,'',PRICE,DATE_SERV,'','','' AS LABRESULT  FROM m_service_other A JOIN l_otherprice B ON(A.CHARGELIST = B.OTHER_CODE) WHERE SEQ = '" & sSEQ & "' AND STATUS_AF <> '8' " +
                            "UNION SELECT PID,SEQ,A.LAB_CODE,LAB_DESC,1,'',PRICE,DATE_SERV,'','',LABRESULT  FROM m_lab A JOIN l_labprice B ON(A.LAB_CODE = B.LAB_CODE) WHERE SEQ = '" & sSEQ & "' AND STATUS_AF <> '8' AND A.LAB_TYPE <> '0' ")

        ' When the visit has at least one billed item, each item becomes a report row. Otherwise
        ' the Else branch prints one header-only row from the diagnosis table.
        If dt.Tables(0).Rows.Count > 0 Then

            Dim i As Integer
            Dim vNumber As String = ""
            Dim myItems As String()
            ' dtPr uses fixed column names FIELD1 to FIELD15, all typed as strings. The report
            ' binds to these names, so renaming or dropping a column breaks the layout.
            Dim dtPr As New DataTable
            myItems = Nothing

            dtPr.Clear()
            Dim Column1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim Column2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim Column3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim Column4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
            Dim Column5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
            Dim Column6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim Column7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim Column8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim Column9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
            Dim Column10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
            Dim Column11 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
            Dim Column12 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
            Dim Column13 As DataColumn = New DataColumn("FIELD13", Type.GetType("System.String"))
            Dim Column14 As DataColumn = New DataColumn("FIELD14", Type.GetType("System.String"))
            Dim Column15 As DataColumn = New DataColumn("FIELD15", Type.GetType("System.String"))
            dtPr.Columns.Add(Column1)
            dtPr.Columns.Add(Column2)
            dtPr.Columns.Add(Column3)
            dtPr.Columns.Add(Column4)
            dtPr.Columns.Add(Column5)
            dtPr.Columns.Add(Column6)
            dtPr.Columns.Add(Column7)
            dtPr.Columns.Add(Column8)
            dtPr.Columns.Add(Column9)
            dtPr.Columns.Add(Column10)
            dtPr.Columns.Add(Column11)
            dtPr.Columns.Add(Column12)
            dtPr.Columns.Add(Column13)
            dtPr.Columns.Add(Column14)
            dtPr.Columns.Add(Column15)

            Dim sPSS As String = ""
            Dim sNAME As String = ""


            Try
                ' vNumber numbers the items from 1 in query order, and the number is prefixed to
                ' each item name in FIELD7.
                For i = 0 To dt.Tables(0).Rows.Count - 1
                    vNumber = (i + 1).ToString

                    Dim row As DataRow
                    row = dt.Tables(0).Rows(i)

                    ' Clears dsRpt before this print's table is added after the loop, so
                    ' dsRpt.Tables(0) is this table. Clearing again on later passes changes
                    ' nothing, because dtPr is only added once the loop ends.
                    dsRpt.Tables.Clear()


                    ' Header fields FIELD1 to FIELD6 and FIELD13 are rebuilt for every item and
                    ' get the same text on each row. Only FIELD7 to FIELD12 vary by item.
                    Dim newrow As DataRow = dtPr.NewRow()
                    ' Looks up the name of the hospital code and replaces the abbreviation
                    ' "รพ.สต." with its long form before printing.
                    newrow("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    newrow("FIELD2") = "เลขที่ " & row("SEQ")

                    ' The service date is read as yyyyMMdd, and 543 is added to its first four
                    ' digits before parsing. For example, "20240315" becomes 2024+543=2567, giving
                    ' "25670315", which prints as "15 March 2567" with month names from the
                    ' current culture. A DATE_SERV shorter than 8 characters or with a non-numeric
                    ' year throws, and the Catch below then stops the print.
                    newrow("FIELD3") = "เลขที่ทั่วไป (HN): " & row("PID") & "                      วันที่รับบริการ: " & DateTime.ParseExact(CDbl(row("DATE_SERV").ToString.Substring(0, 4)) + 543 & row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMMM yyyy") & "  เวลา : " & txtTIME_SERV.Text
                    newrow("FIELD4") = "ชื่อ - สกุล: " & txtName.Text & " " & txtLName.Text + "            อายุ: " & txtAGE.Text & "          เลขที่บัตรประชาชน: " & txtCID.Text
                    ' The address is looked up by the row's PID, so it comes from the database
                    ' rather than from the form.
                    newrow("FIELD5") = "ที่อยู่: " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(row("PID"))


                    Dim vCHIEFCOMP As String = ""
                    vCHIEFCOMP = txtCHIEFCOMP.Text
                    'อาการเพิ่มเติม
                    Dim dt_ as DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("EXAM,IFNULL(PI,'') AS PI", "n_service_remark", " WHERE SEQ = '" & sSEQ & "' ")
                    ' Only the first remark row for the visit is used. Because PI was selected
                    ' through IFNULL, a null PI prints as empty text.
                    If dt_.Tables(0).Rows.Count > 0 Then
                        ' The PI text goes on the same line as the chief complaint, and the
                        ' examination text starts on a new line.
                        vCHIEFCOMP = vCHIEFCOMP & " PI:" & dt_.Tables(0).Rows(0)("PI") & vbNewLine & "การตรวจร่างกาย: " & dt_.Tables(0).Rows(0)("EXAM")
                    End If

                    Dim vDX_REMARK As String = ""
                    ' The diagnosis remark line appears only when vDiagWord is "1". When it is
                    ' left empty, FIELD6 has no remark line.
                    If ModVariable.vDiagWord = "1" Then
                        vDX_REMARK = vbNewLine & "คำวินิจฉัย: " & txtDx_Remark.Text
                    End If

                    ' When vSdx is "0", only the principal diagnosis is printed. Any other value
                    ' also lists secondary diagnoses from ListView2 when it has items.
                    If ModVariable.vSdx = "0" Then
                        newrow("FIELD6") = "CC: " & vCHIEFCOMP & vbNewLine & "น้ำหนัก: " & txtWEIGHT.Text & " Kg   ส่วนสูง: " & txtHEIGHT.Text & " cm   อุณหภูมิ: " & txtBTEMP.Text & " C   ชีพจร: " & txtPR.Text & " ครั้ง/นาที   หายใจ: " & txtRR.Text & " ครั้ง/นาที   ความดัน 1: " & txtSBP.Text & "/" & txtDBP.Text & " mmHg ความดัน 2: " & txtSBP2.Text & "/" & txtDBP2.Text & " mmHg" & vDX_REMARK & vbNewLine & "การวินิจฉัย: " & txtPDxDesc.Text & " (" & txtPDx.Text & ")"
                    Else
                        Dim SDXx As String = ""
                        Dim ix As Integer = 0
                        ' Each ListView2 item adds a new line "- " with SubItems(3) followed by
                        ' SubItems(0) in parentheses. For example, two items give a newline, "- A
                        ' (X)", a newline, "- B (Y)". Both branches append the same way, because
                        ' SDXx starts empty.
                        If ListView2.Items.Count > 0 Then
                            For Each lsv As ListViewItem In ListView2.Items
                                If ix = 0 Then
                                    SDXx = vbNewLine & "- " & lsv.SubItems(3).Text & " (" & lsv.SubItems(0).Text & ")"
                                Else
                                    SDXx = SDXx + vbNewLine & "- " & lsv.SubItems(3).Text & " (" & lsv.SubItems(0).Text & ")"
                                End If
                                ix += 1
                            Next

                            ' The secondary list starts with a newline, so its entries begin under
                            ' the label instead of beside it.
                            newrow("FIELD6") = "CC: " & vCHIEFCOMP & vbNewLine & "น้ำหนัก: " & txtWEIGHT.Text & " Kg   ส่วนสูง: " & txtHEIGHT.Text & " cm   อุณหภูมิ: " & txtBTEMP.Text & " C   ชีพจร: " & txtPR.Text & " ครั้ง/นาที   หายใจ: " & txtRR.Text & " ครั้ง/นาที   ความดัน 1: " & txtSBP.Text & "/" & txtDBP.Text & " mmHg ความดัน 2: " & txtSBP2.Text & "/" & txtDBP2.Text & " mmHg" & vDX_REMARK & vbNewLine & "การวินิจฉัยหลัก: " & txtPDxDesc.Text & " (" & txtPDx.Text & ")" & vbNewLine & "การวินิจฉัยรอง: " & SDXx
                        Else
                            newrow("FIELD6") = "CC: " & vCHIEFCOMP & vbNewLine & "น้ำหนัก: " & txtWEIGHT.Text & " Kg   ส่วนสูง: " & txtHEIGHT.Text & " cm   อุณหภูมิ: " & txtBTEMP.Text & " C   ชีพจร: " & txtPR.Text & " ครั้ง/นาที   หายใจ: " & txtRR.Text & " ครั้ง/นาที   ความดัน 1: " & txtSBP.Text & "/" & txtDBP.Text & " mmHg ความดัน 2: " & txtSBP2.Text & "/" & txtDBP2.Text & " mmHg" & vDX_REMARK & vbNewLine & "การวินิจฉัยหลัก: " & txtPDxDesc.Text & " (" & txtPDx.Text & ")"
                        End If
                    End If


                    ' FIELD7 to FIELD10 hold the item line: numbered name, quantity, unit name and
                    ' price.
                    newrow("FIELD7") = vNumber & ". " & row("DNAME")
                    ' CInt rounds a fractional summed amount to the nearest whole number, with
                    ' halves going to the even number (2.5 becomes 2). The number is then stored
                    ' as text.
                    newrow("FIELD8") = CInt(row("m_AMOUNT"))
                    newrow("FIELD9") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(row("UNIT"))
                    ' The price is formatted with grouping and two decimals, so 1234.5 becomes
                    ' "1,234.50", using the current culture's separators.
                    newrow("FIELD10") = CDbl(row("DRUGPRICE")).ToString("#,##0.00")

                    ' Decides FIELD11 by whether the item code exists in l_lab_result. If it does,
                    ' the lab result is shown as a looked-up result name plus its lab unit.
                    Dim dt1 as DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" & row("DIDSTD") & "'")
                    If dt1.Tables(0).Rows.Count > 0 Then
                        newrow("FIELD11") = ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(row("DIDSTD"), row("LABRESULT")) & " " & ClsBusiness.Lc_Business.SELECT_NAME_LAB_UNIT(row("DIDSTD"))
                    Else
                        ' For all other items, the drug-dose name is used with every pair of
                        ' spaces removed (four spaces become none, three become one). LABRESULT
                        ' and the lab unit are then appended after it.
                        newrow("FIELD11") = ClsBusiness.Lc_Business.SELECT_NAME_DRUGDOSE(row("DRUG_DOSE")).ToString.Replace("  ", "") & row("LABRESULT") & " " & ClsBusiness.Lc_Business.SELECT_NAME_LAB_UNIT(row("DIDSTD"))
                    End If

                    ' The provider comes from each item row, while the signature line in FIELD13
                    ' uses the form's txtPROVIDER.
                    newrow("FIELD12") = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(row("PROVIDER"))
                    newrow("FIELD13") = "ค่าบริการทั้งหมด " & lblSumPriceAll.Text & " บาท ค่าบริการที่ต้องจ่ายเพิ่ม " & lblSumPayAll.Text & " บาท ค่าบริการที่จ่ายจริง " & txtACTUALPAY.Text & " บาท" & vbNewLine & "สิทธิการรักษา: " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(txtINSTYPE_NEW.Text)


                    Dim vAppointDate As String = ""
                    ' The appointment and referral lookups depend only on sSEQ, so every row gets
                    ' the same text. Only the first appointment row is used, and the date stays
                    ' empty when there is none.
                    Dim dt2 as DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("APDATE", "m_appointment", " WHERE SEQ = '" & sSEQ & "'")
                    If dt2.Tables(0).Rows.Count > 0 Then
                        ' Same year shift as the service date: a four-digit year plus 543, with
                        ' the month and day kept, parsed as yyyyMMdd.
                        vAppointDate = DateTime.ParseExact(CDbl(dt2.Tables(0).Rows(0)("APDATE").ToString.Substring(0, 4)) + 543 & dt2.Tables(0).Rows(0)("APDATE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMMM yyyy")
                    End If

                    ' Referral text is added only when the visit's m_service row has TYPEOUT '3'.
                    ' The hospital name is looked up from REFEROUTHOSP.
                    Dim dt3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("REFEROUTHOSP", "m_service", " WHERE SEQ = '" + sSEQ + "' AND TYPEOUT = '3' ")
                    Dim vTYPEOUT As String = ""
                    If dt3.Tables(0).Rows.Count > 0 Then
                        vTYPEOUT = "   ส่งต่อไปที่ : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dt3.Tables(0).Rows(0)("REFEROUTHOSP"))
                    Else
                        vTYPEOUT = ""
                    End If


                    ' An instype of "0100" adds the card number plus the main and primary unit
                    ' labels. The final FIELD13 is always set in one of these two branches.
                    If txtINSTYPE_NEW.Text = "0100" Then
                        newrow("FIELD13") = "ค่าบริการทั้งหมด " & lblSumPriceAll.Text & " บาท          ค่าบริการที่ต้องจ่ายเพิ่ม " & lblSumPayAll.Text & " บาท            ค่าบริการที่จ่ายจริง " & txtACTUALPAY.Text & " บาท    ค่าบริการที่เรียกเก็บเชดเชยฯ " & lblClaim.Text & " บาท" & vbNewLine & "สิทธิการรักษา: " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(txtINSTYPE_NEW.Text) & "       เลขที่บัตร: " & lblINSID.Text & vbNewLine & "หน่วยบริการประจำ: " & lblMAIN.Text & "      หน่วยบริการปฐมภูมิ: " & lblSUB.Text & vbNewLine & "นัดหมายครั้งต่อไปวันที่ : " & vAppointDate & "   " & vTYPEOUT & vbNewLine & vbNewLine & "ลายมือชื่อผู้รับบริการ......................................         ผู้ให้บริการ " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & " (" & ClsBusiness.Lc_Business.SELECT_NAME_POSITION(txtPROVIDER.Text) & ")"
                    Else
                        newrow("FIELD13") = "ค่าบริการทั้งหมด " & lblSumPriceAll.Text & " บาท ค่าบริการที่ต้องจ่ายเพิ่ม " & lblSumPayAll.Text & " บาท ค่าบริการที่จ่ายจริง " & txtACTUALPAY.Text & " บาท ค่าบริการที่เรียกเก็บเชดเชยฯ " & lblClaim.Text & " บาท" & vbNewLine & "สิทธิการรักษา: " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(txtINSTYPE_NEW.Text) & vbNewLine & "นัดหมายครั้งต่อไปวันที่ : " & vAppointDate & "   " & vTYPEOUT & vbNewLine & vbNewLine & "ลายมือชื่อผู้รับบริการ......................................         ผู้ให้บริการ " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & " (" & ClsBusiness.Lc_Business.SELECT_NAME_POSITION(txtPROVIDER.Text) & ")"
                    End If


                    ' The row is appended only after all fields are set. An exception before this
                    ' point leaves the current item out and goes to the Catch.
                    dtPr.Rows.Add(newrow)
                Next

                ' The table is attached to dsRpt only after every item succeeded. This is what the
                ' report code below reads as dsRpt.Tables(0).
                dsRpt.Tables.Add(dtPr)
            Catch ex As Exception
                ' Any failure while building rows shows its message under the title "Error PRINT
                ' OPD" and returns, so neither preview nor printing happens.
                MessageBox.Show(ex.Message, "Error PRINT OPD", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        Else

            ' With no billed items, the visit is read from m_diagnosis_opd instead, grouped to one
            ' row per SEQ. That gives a single slip row when a diagnosis exists and no rows when
            ' it does not.
            dt = ClsBusiness.Lc_Business.SELECT_SQL("SELECT PID,SEQ,DATE_SERV,PROVIDER FROM m_diagnosis_opd WHERE SEQ = '" & sSEQ & "'  GROUP BY  SEQ ")


            Dim i As Integer
            Dim vNumber As String = ""
            Dim myItems As String()
            Dim dtPr As New DataTable
            myItems = Nothing

            dtPr.Clear()
            Dim Column1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim Column2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim Column3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim Column4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
            Dim Column5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
            Dim Column6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim Column7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim Column8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim Column9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
            Dim Column10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
            Dim Column11 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
            Dim Column12 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
            Dim Column13 As DataColumn = New DataColumn("FIELD13", Type.GetType("System.String"))
            Dim Column14 As DataColumn = New DataColumn("FIELD14", Type.GetType("System.String"))
            Dim Column15 As DataColumn = New DataColumn("FIELD15", Type.GetType("System.String"))
            dtPr.Columns.Add(Column1)
            dtPr.Columns.Add(Column2)
            dtPr.Columns.Add(Column3)
            dtPr.Columns.Add(Column4)
            dtPr.Columns.Add(Column5)
            dtPr.Columns.Add(Column6)
            dtPr.Columns.Add(Column7)
            dtPr.Columns.Add(Column8)
            dtPr.Columns.Add(Column9)
            dtPr.Columns.Add(Column10)
            dtPr.Columns.Add(Column11)
            dtPr.Columns.Add(Column12)
            dtPr.Columns.Add(Column13)
            dtPr.Columns.Add(Column14)
            dtPr.Columns.Add(Column15)

            Dim sPSS As String = ""
            Dim sNAME As String = ""

            Try


                ' Builds the same header fields as the item branch, but the remark text holds only
                ' the examination and has no PI part.
                For i = 0 To dt.Tables(0).Rows.Count - 1
                    vNumber = (i + 1).ToString

                    Dim row As DataRow
                    row = dt.Tables(0).Rows(i)

                    ' Clears dsRpt so that dtPr is the only table present after the loop.
                    dsRpt.Tables.Clear()


                    Dim newrow As DataRow = dtPr.NewRow()
                    newrow("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    newrow("FIELD2") = "เลขที่ " & row("SEQ")

                    newrow("FIELD3") = "เลขที่ทั่วไป (HN): " & row("PID") & "                      วันที่รับบริการ: " & DateTime.ParseExact(CDbl(row("DATE_SERV").ToString.Substring(0, 4)) + 543 & row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMMM yyyy") & "  เวลา : " & txtTIME_SERV.Text
                    newrow("FIELD4") = "ชื่อ - สกุล: " & txtName.Text & " " & txtLName.Text + "            อายุ: " & txtAGE.Text & "          เลขที่บัตรประชาชน: " & txtCID.Text
                    newrow("FIELD5") = "ที่อยู่: " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(row("PID"))

                    Dim vCHIEFCOMP As String = ""

                    vCHIEFCOMP = txtCHIEFCOMP.Text
                    'อาการเพิ่มเติม
                    Dim dt_ as DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("EXAM", "n_service_remark", " WHERE SEQ = '" & sSEQ & "' ")
                    If dt_.Tables(0).Rows.Count > 0 Then
                        ' The examination text from the first remark row is added on a new line
                        ' after the chief complaint text.
                        vCHIEFCOMP = vCHIEFCOMP & vbNewLine & "การตรวจร่างกาย: " & dt_.Tables(0).Rows(0)("EXAM")
                    End If
                    ' Same vSdx rule as the item branch, but this branch adds no vDiagWord remark
                    ' line.
                    If ModVariable.vSdx = "0" Then
                        newrow("FIELD6") = "อาการสำคัญ: " & vCHIEFCOMP & vbNewLine & "น้ำหนัก: " & txtWEIGHT.Text & " Kg   ส่วนสูง: " & txtHEIGHT.Text & " cm   อุณหภูมิ: " & txtBTEMP.Text & " C   ชีพจร: " & txtPR.Text & " ครั้ง/นาที   หายใจ: " & txtRR.Text & " ครั้ง/นาที   ความดัน 1: " & txtSBP.Text & "/" & txtDBP.Text & " mmHg ความดัน 2: " & txtSBP2.Text & "/" & txtDBP2.Text & " mmHg" & vbNewLine & "การวินิจฉัย: " & txtPDxDesc.Text & " (" & txtPDx.Text & ")"
                    Else
                        Dim SDXx As String = ""
                        Dim ix As Integer = 0
                        If ListView2.Items.Count > 0 Then
                            For Each lsv As ListViewItem In ListView2.Items
                                If ix = 0 Then
                                    SDXx = vbNewLine & "- " & lsv.SubItems(3).Text & " (" & lsv.SubItems(0).Text & ")"
                                Else
                                    SDXx = SDXx + vbNewLine & "- " & lsv.SubItems(3).Text & " (" & lsv.SubItems(0).Text & ")"
                                End If
                                ix += 1
                            Next
                            newrow("FIELD6") = "อาการสำคัญ: " & vCHIEFCOMP & vbNewLine & "น้ำหนัก: " & txtWEIGHT.Text & " Kg   ส่วนสูง: " & txtHEIGHT.Text & " cm   อุณหภูมิ: " & txtBTEMP.Text & " C   ชีพจร: " & txtPR.Text & " ครั้ง/นาที   หายใจ: " & txtRR.Text & " ครั้ง/นาที   ความดัน 1: " & txtSBP.Text & "/" & txtDBP.Text & " mmHg ความดัน 2: " & txtSBP2.Text & "/" & txtDBP2.Text & " mmHg" & vbNewLine & "การวินิจฉัยหลัก: " & txtPDxDesc.Text & " (" & txtPDx.Text & ")" & vbNewLine & "การวินิจฉัยรอง: " & SDXx
                        Else
                            newrow("FIELD6") = "อาการสำคัญ: " & vCHIEFCOMP & vbNewLine & "น้ำหนัก: " & txtWEIGHT.Text & " Kg   ส่วนสูง: " & txtHEIGHT.Text & " cm   อุณหภูมิ: " & txtBTEMP.Text & " C   ชีพจร: " & txtPR.Text & " ครั้ง/นาที   หายใจ: " & txtRR.Text & " ครั้ง/นาที   ความดัน 1: " & txtSBP.Text & "/" & txtDBP.Text & " mmHg ความดัน 2: " & txtSBP2.Text & "/" & txtDBP2.Text & " mmHg" & vbNewLine & "การวินิจฉัยหลัก: " & txtPDxDesc.Text & " (" & txtPDx.Text & ")"
                        End If
                    End If

                    ' The item columns are set to empty strings because there are no billed items.
                    ' FIELD11 is never assigned, so it keeps the column's default value.
                    newrow("FIELD7") = ""
                    newrow("FIELD8") = ""
                    newrow("FIELD9") = ""
                    newrow("FIELD10") = ""
                    ' The provider here comes from the diagnosis row.
                    newrow("FIELD12") = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(row("PROVIDER"))
                    newrow("FIELD13") = "ค่าบริการทั้งหมด " & lblSumPriceAll.Text & " บาท ค่าบริการที่ต้องจ่ายเพิ่ม " & lblSumPayAll.Text & " บาท ค่าบริการที่จ่ายจริง " & txtACTUALPAY.Text & " บาท  ค่าบริการที่เรียกเก็บเชดเชยฯ " & lblClaim.Text & " บาท" & vbNewLine & "สิทธิการรักษา: " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(txtINSTYPE_NEW.Text)


                    Dim vAppointDate As String = ""
                    ' The appointment date is looked up and converted the same way as in the item
                    ' branch.
                    Dim dt2 as DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("APDATE", "m_appointment", " WHERE SEQ = '" & sSEQ & "'")
                    If dt2.Tables(0).Rows.Count > 0 Then
                        vAppointDate = DateTime.ParseExact(CDbl(dt2.Tables(0).Rows(0)("APDATE").ToString.Substring(0, 4)) + 543 & dt2.Tables(0).Rows(0)("APDATE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMMM yyyy")
                    End If

                    ' Referral text is added only for TYPEOUT '3', as in the item branch.
                    Dim dt3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("REFEROUTHOSP", "m_service", " WHERE SEQ = '" + sSEQ + "' AND TYPEOUT = '3' ")
                    Dim vTYPEOUT As String = ""
                    If dt3.Tables(0).Rows.Count > 0 Then
                        vTYPEOUT = "   ส่งต่อไปที่ : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dt3.Tables(0).Rows(0)("REFEROUTHOSP"))
                    Else
                        vTYPEOUT = ""
                    End If


                    ' With instype "0100", FIELD13 includes the claim amount and card details. In
                    ' the other branch here, the claim amount is left out.
                    If txtINSTYPE_NEW.Text = "0100" Then
                        newrow("FIELD13") = "ค่าบริการทั้งหมด " & lblSumPriceAll.Text & " บาท          ค่าบริการที่ต้องจ่ายเพิ่ม " & lblSumPayAll.Text & " บาท            ค่าบริการที่จ่ายจริง " & txtACTUALPAY.Text & " บาท   ค่าบริการที่เรียกเก็บเชดเชยฯ " & lblClaim.Text & " บาท" & vbNewLine & "สิทธิการรักษา: " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(txtINSTYPE_NEW.Text) & "       เลขที่บัตร: " & lblINSID.Text & vbNewLine & "หน่วยบริการประจำ: " & lblMAIN.Text & "      หน่วยบริการปฐมภูมิ: " & lblSUB.Text & vbNewLine & "นัดหมายครั้งต่อไปวันที่ : " & vAppointDate & "   " & vTYPEOUT & vbNewLine & vbNewLine & "ลายมือชื่อผู้รับบริการ......................................         ผู้ให้บริการ " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & " (" & ClsBusiness.Lc_Business.SELECT_NAME_POSITION(txtPROVIDER.Text) & ")"
                    Else
                        newrow("FIELD13") = "ค่าบริการทั้งหมด " & lblSumPriceAll.Text & " บาท ค่าบริการที่ต้องจ่ายเพิ่ม " & lblSumPayAll.Text & " บาท ค่าบริการที่จ่ายจริง " & txtACTUALPAY.Text & " บาท" & vbNewLine & "สิทธิการรักษา: " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(txtINSTYPE_NEW.Text) & vbNewLine & "นัดหมายครั้งต่อไปวันที่ : " & vAppointDate & "   " & vTYPEOUT & vbNewLine & vbNewLine & "ลายมือชื่อผู้รับบริการ......................................         ผู้ให้บริการ " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & " (" & ClsBusiness.Lc_Business.SELECT_NAME_POSITION(txtPROVIDER.Text) & ")"
                    End If

                    dtPr.Rows.Add(newrow)
                Next

                ' The single diagnosis-based table becomes dsRpt.Tables(0) for the report below.
                dsRpt.Tables.Add(dtPr)
            Catch ex As Exception
                ' A failure here shows "Error PRINT OPD2" and returns before any report is
                ' produced.
                MessageBox.Show(ex.Message, "Error PRINT OPD2", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        End If

        ' Exceptions raised while the report is set up, previewed or printed are caught with an
        ' empty handler, so the user sees no message.
        Try
            Dim frmReportPreview As New frmReportView
            ' PrintView2 "1" selects an on-screen preview. Any other value builds a LocalReport
            ' and passes it to Export2 and then Print_2, in that order.
            If PrintView2 = "1" Then
                Dim newparam As New ReportParameter("RateId")

                ' The report file is loaded from the Reports folder under the application's
                ' startup path, so it must be deployed there.
                frmReportPreview.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptServicePrint.rdlc"
                frmReportPreview.ReportViewer1.LocalReport.DataSources.Clear()
                ' "DataSet20F" must match the dataset name defined inside the rdlc, or LocalReport
                ' cannot bind the rows. The shared CurrentReportDataSource object is reused and
                ' filled with the new table each time.
                CurrentReportDataSource.Name = "DataSet20F"
                CurrentReportDataSource.Value = dsRpt.Tables(0)
                frmReportPreview.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
                ' When strForTest is "1", the preview is fully configured but never shown.
                If ClsLicense.strForTest = "1" Then
                    Exit Sub
                End If
                frmReportPreview.ShowDialog()
            Else
                ' A new LocalReport is created for each print and bound to the same file and data
                ' source name as the preview.
                Dim localReport As LocalReport = New LocalReport()
                localReport.ReportPath = Application.StartupPath & "\Reports\rptServicePrint.rdlc"
                localReport.DataSources.Add(New ReportDataSource("DataSet20F", dsRpt.Tables(0)))
                ' Export2 receives the configured report first. Print_2 takes no arguments and is
                ' called right after it.
                Export2(localReport)

                Print_2()


            End If
        Catch ex As Exception
        End Try

    End Sub

End Class
