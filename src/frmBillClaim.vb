' Prepares and prints bill and claim documents for one outpatient visit, keyed by
' ModVariable.sSEQ. On load, the form reads the visit's primary diagnosis and patient into labels
' and private fields, works out the age at the visit, and proposes a bill number. ShowData then
' fills ListView1 with one row per charged item, and every row starts checked. Each print button
' rewrites n_bill_claim from the list, with a checked row stored as CLAIM '1'. It then copies
' labels, fields and query results into a string-only DataTable in dsRpt and shows an RDLC file in
' frmReportView. Button3_Click also runs subClaim3 first, which fills dsRpt2 for a second report
' dataset; the print handlers all depend on Load having filled the labels and tmp fields.
Imports System.Globalization
Imports Microsoft.Reporting.WinForms

Public Class frmBillClaim

    ''' <summary>
    ''' Holds the single table bound to the report dataset "DataSet20F". Each print handler clears
    ''' it and adds its newly built table, so only the latest print's data is bound.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Filled only by subClaim3 with dental procedure rows. Button3_Click binds its first table as
    ''' the report dataset "DataSet1".
    ''' </summary>
    Dim dsRpt2 As New DataSet


    ''' <summary>
    ''' One data source object is reused by every print. Its Name and Value are reassigned just
    ''' before it is added to a new viewer.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource 'สำหรับเชื่อมกับ Report.rdlc
    ''' <summary>
    ''' Used only by Button3_Click, where it carries dsRpt2's table into the report under the name
    ''' "DataSet1".
    ''' </summary>
    Dim CurrentReportDataSource2 = New ReportDataSource 'สำหรับเชื่อมกับ Report.rdlc
    ''' <summary>
    ''' Holds a single character until Load replaces it with the decoded CID. Button2_Click and
    ''' Button3_Click cut it into groups up to index 12, so by then it must be at least 13
    ''' characters long, or the substring throws inside their Try blocks.
    ''' </summary>
    Dim tmpCID As String = Chr(34)
    ''' <summary>
    ''' Address text for the patient's PID, filled in Load. It is printed as the seventeenth report
    ''' field by both itemized claim reports.
    ''' </summary>
    Dim tmpAddress As String = ""
    ''' <summary>
    ''' Birth date text after the 543-year shift, formatted "d MMM yyyy". It is set in Load and
    ''' printed by both itemized claim reports.
    ''' </summary>
    Dim tmpBirth As String = ""
    ''' <summary>
    ''' Insurance type name and insurance ID, filled only by Button3_Click from m_service. They are
    ''' read in the same handler when its report rows are built.
    ''' </summary>
    Dim tmpInscl As String = ""
    Dim tmpInsclID As String = ""
    ''' <summary>
    ''' Copy of the provider position shown in Label15, kept so that rptClaim03 rows can print it
    ''' separately from the combined name-and-position text.
    ''' </summary>
    Dim tmpPROVIDER_POSITION As String = ""

    
    ''' <summary>
    ''' Runs once per form load. It fills the header labels from the visit's primary diagnosis row,
    ''' computes the age, lays out the list columns, proposes a bill number, fills the list through
    ''' ShowData, then checks every row and shows the total. All later handlers read what this
    ''' method leaves in the labels and tmp fields.
    ''' </summary>
    Private Sub frmBillClaim_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        ' Joins the OPD diagnosis with the person table for this visit. Rows with STATUS_AF '8'
        ' are skipped and only DIAGTYPE '1' is kept. Only the first returned row is ever used.
        Dim dsServiceDetail As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DIAGCODE,A.PID,PRENAME,NAME,LNAME,DATE_SERV,PROVIDER,BIRTH,CID" _
                                      , "m_diagnosis_opd A JOIN m_person B ON(A.PID = B.PID) " _
                                      , " WHERE SEQ = '" & SqlText(ModVariable.sSEQ) & "' AND A.STATUS_AF <> '8' AND DIAGTYPE = '1' ")


        ' With no matching row, the labels keep their designer text, and tmpCID, tmpAddress and
        ' tmpBirth keep their initial values.
        If dsServiceDetail.Tables(0).Rows.Count > 0 Then
            ' NAME and LNAME are stored encoded and pass through ModEnCrypt.Decode. PRENAME is a
            ' code that is turned into its title text before being prefixed.
            Label5.Text = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dsServiceDetail.Tables(0).Rows(0).Item("PRENAME").ToString()) & ModEnCrypt.Decode(dsServiceDetail.Tables(0).Rows(0).Item("NAME")).ToString & "  " & ModEnCrypt.Decode(dsServiceDetail.Tables(0).Rows(0).Item("LNAME")).ToString
            Label3.Text = dsServiceDetail.Tables(0).Rows(0).Item("PID").ToString()
            ' The same ICD-10 lookup is called twice with flags "1" and "0", and each result goes
            ' to its own label. Label7 also gets the code in parentheses in front, e.g. "(J00) "
            ' followed by the name.
            Label7.Text = "(" & dsServiceDetail.Tables(0).Rows(0).Item("DIAGCODE") & ") " & ClsBusiness.Lc_Business.SELECT_NAME_ICD10(dsServiceDetail.Tables(0).Rows(0).Item("DIAGCODE").ToString(), "1")
            Label9.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(dsServiceDetail.Tables(0).Rows(0).Item("DIAGCODE").ToString(), "0")
            ' DATE_SERV is read as yyyyMMdd text. 543 is added to its first four digits before
            ' parsing with the current culture, then the result is formatted with the era
            ' specifier "gg". For example, "20240115" becomes "25670115". The correct date comes
            ' out only if the current culture's calendar counts years 543 ahead of Gregorian, as
            ' the Thai Buddhist calendar does.
            Label2.Text = Date.ParseExact(CStr(CDbl(dsServiceDetail.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & dsServiceDetail.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMMM gg yyyy")
            Label13.Text = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dsServiceDetail.Tables(0).Rows(0).Item("PROVIDER"))
            ' Both the provider's name and the position are looked up from the same PROVIDER code.
            Label15.Text = ClsBusiness.Lc_Business.SELECT_NAME_POSITION(dsServiceDetail.Tables(0).Rows(0).Item("PROVIDER"))
            tmpPROVIDER_POSITION = Label15.Text


            ' The decoded CID is kept for the claim reports, which print it in 1-4-5-2-1 character
            ' groups.
            tmpCID = ModEnCrypt.Decode(dsServiceDetail.Tables(0).Rows(0).Item("CID"))
            tmpAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dsServiceDetail.Tables(0).Rows(0).Item("PID").ToString())
            ' In VB, & binds more loosely than +, so the four-digit year is shifted numerically
            ' before concatenation. For example, BIRTH "19800305" gives 1980 + 543 = 2523, and
            ' then "25230305".
            Dim dtBirth As String = CDbl(dsServiceDetail.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543 & dsServiceDetail.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)
            Me.tmpBirth = Date.ParseExact(dtBirth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
            '-----คำนวณอายุ
            If ModEnCrypt.CheckDate(Date.ParseExact(dtBirth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                ' The age is computed only when ModEnCrypt.CheckDate accepts the dd/MM/yyyy form
                ' of the shifted birth date. Otherwise Label16 shows the invalid-birth-date text.
                Dim vBirth As Date = Date.ParseExact(dtBirth, "yyyyMMdd", CultureInfo.CurrentCulture)
                ' The visit date, not the current date, is used as the reference, so the printed
                ' age is the age on the day of service.
                Dim dtToday As String = CDbl(dsServiceDetail.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & dsServiceDetail.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4)
                Dim vBDate As Date = Date.ParseExact(dtToday, "yyyyMMdd", CultureInfo.CurrentCulture)
                Dim Ci_year As Integer = 0
                Dim Ci_month As Integer = 0
                Dim Ci_day As Integer = 0
                ' The birth date must be strictly earlier than the visit date. An equal or later
                ' birth date falls to the invalid message.
                If vBirth < vBDate Then
                    Dim S As System.TimeSpan
                    S = vBDate - vBirth
                    ' The elapsed ticks are turned into a DateTime counted from 0001-01-01, and
                    ' one is subtracted from each of Year, Month and Day to get elapsed units. For
                    ' example, 400 days gives 0002-02-05, which is 1 year, 1 month and 4 days.
                    ' Month lengths come from year 1 onward, so the month count is approximate.
                    Dim dt As DateTime = New DateTime(S.Ticks)
                    Ci_year = dt.Year - 1
                    Ci_month = dt.Month - 1
                    Ci_day = dt.Day - 1
                    ' Only years and months are shown, in Thai, as "N ปี M เดือน".
                    Label16.Text = Ci_year.ToString & " ปี " & Ci_month.ToString & " เดือน "
                Else
                    Label16.Text = ("วันเดือนปีเกิดไม่ถูกต้อง")
                End If
            Else
                Label16.Text = ("วันเดือนปีเกิดไม่ถูกต้อง")
            End If
            '-----คำนวณอายุ

        End If
        ' The column order fixes the SubItems indexes that every print handler reads: 0 is the
        ' charge item code, 1 the category, 2 the item name, 3 the quantity, 4 the unit, 5 the
        ' formatted price and 6 the procedure code. Column 6 has width 0, so it stays hidden.
        With ListView1
            .Columns.Add("", 20, HorizontalAlignment.Left)
            .Columns.Add("หมวด", 200, HorizontalAlignment.Left)
            .Columns.Add("รายการ", 200, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Center)
            .Columns.Add("ค่าบริการ", 100, HorizontalAlignment.Right)
            .Columns.Add("CODE", 0, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True


        ' IFNULL turns a missing BILL_NO into 0, which the check below treats as "not yet
        ' numbered".
        Dim dsBill As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(BILL_NO,0) AS BILL_NO" _
                              , "n_service_remark " _
                              , " WHERE SEQ = '" & SqlText(ModVariable.sSEQ) & "' ")

        ' When n_service_remark has no row for the visit, TextBox1 keeps its designer text and no
        ' number is proposed.
        If dsBill.Tables(0).Rows.Count > 0 Then
            TextBox1.Text = dsBill.Tables(0).Rows(0).Item("BILL_NO")
            ' A stored number of "0" or empty means the visit has no bill number yet, so the next
            ' number is taken from the XML counter file.
            If dsBill.Tables(0).Rows(0).Item("BILL_NO") = "0" Or dsBill.Tables(0).Rows(0).Item("BILL_NO") = "" Then
                Try
                    Dim xmlDocument As Xml.XmlDocument = New Xml.XmlDocument
                    Dim xmlNodeList As Xml.XmlNodeList

                    'Load the XML document in XMLDocument object
                    xmlDocument.Load(ClsVariableShare.XmlBill)


                    xmlNodeList = xmlDocument.SelectNodes("/Configuration/Configurations/DBMS")
                    ' The counter is the first child of the first DBMS node under
                    ' /Configuration/Configurations, and one is added to it. For example, "125"
                    ' gives "126". A missing file, a missing node or non-integer text shows the
                    ' exception message and leaves the stored value in TextBox1.
                    TextBox1.Text = CInt(xmlNodeList(0).ChildNodes(0).InnerText.ToString) + 1
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString())
                End Try

            End If
        Else


        End If


        ' ShowData has to run before the loops below, because they check and total the rows it
        ' adds.
        ShowData()

        ' Every row starts checked, so by default every line is saved as claimed (CLAIM '1').
        For I = 0 To ListView1.Items.Count - 1
            ListView1.Items(I).Checked = True
        Next

        Dim total As Double = 0
        For I = 0 To ListView1.Items.Count - 1
            ' The price column holds "#,##0.00" text, and the implicit String-to-Double conversion
            ' uses the current culture to read the thousands separator. For example, "1,250.00"
            ' plus "30.00" gives 1280.
            total = total + ListView1.Items(I).SubItems(5).Text
        Next

        ' The total covers every row present at load time. The same number is also written out in
        ' Thai words for the receipt.
        txtSumLabPrice.Text = CStr(total.ToString("#,##0.00"))
        Label11.Text = ModEnCrypt.NumberToThaiWord(total)
    End Sub

    ''' <summary>
    ''' Builds the list rows grouped by charge item. For each distinct CHARGEITEM charged to the
    ''' visit, in code order, it appends drug rows, then procedure rows, then lab rows, then
    ''' other-service rows with that charge item. Each row's Text is the charge item code, which
    ''' becomes SubItems(0).
    ''' </summary>
    Private Sub ShowData()
        Dim I As Integer


        ' GROUP BY returns one row per distinct charge item, and the join to l_chargeitem supplies
        ' the description shown in the category column. Items without an entry in l_chargeitem are
        ' dropped by the inner join.
        Dim dsCSCD As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM,CHARGEITEM_DESC" _
                                                    , "m_charge_opd A JOIN l_chargeitem B ON(A.CHARGEITEM = B.CHARGEITEm_CODE) " _
                                                    , " WHERE SEQ = '" & SqlText(ModVariable.sSEQ) & "' AND STATUS_AF <> '8' GROUP BY A.CHARGEITEM ORDER BY A.CHARGEITEM ")

        If dsCSCD.Tables(0).Rows.Count > 0 Then
            For k As Integer = 0 To dsCSCD.Tables(0).Rows.Count - 1
                Dim cscd As String = dsCSCD.Tables(0).Rows(k).Item("CHARGEITEM")
                Dim cscdName As String = dsCSCD.Tables(0).Rows(k).Item("CHARGEITEm_DESC")
                ' The line price is computed in SQL as unit price times amount. For example, 12.5
                ' × 4 gives CLAIM1 = 50.
                Dim dsClaim As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,A.DRUGPRICE*A.AMOUNT AS CLAIM1,AMOUNT,UNIT " _
                                                , "m_drug_opd A  " _
                                                , " WHERE SEQ = '" & SqlText(ModVariable.sSEQ) & "' AND A.STATUS_AF <> '8' AND A.CHARGEITEM = '" & SqlText(cscd) & "' ")
                If dsClaim.Tables(0).Rows.Count > 0 Then
                    For I = 0 To dsClaim.Tables(0).Rows.Count - 1
                        Dim item As ListViewItem
                        item = New ListViewItem
                        ' This must be False, or the per-sub-item BackColor values set below would
                        ' be ignored in favour of the item's style.
                        item.UseItemStyleForSubItems = False
                        item.Text = cscd
                        item.SubItems.Add(cscdName)
                        item.SubItems.Add(dsClaim.Tables(0).Rows(I).Item("DNAME"))
                        item.SubItems.Add(dsClaim.Tables(0).Rows(I).Item("AMOUNT"))
                        ' UNIT holds a code, which is replaced by its unit name. That name, not
                        ' the code, is what later goes into n_bill_claim.UNIT.
                        item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(CStr(dsClaim.Tables(0).Rows(I).Item("UNIT"))))
                        ' Only positive prices are formatted, for example 1234.5 as "1,234.50".
                        ' Zero and negative prices are shown as "0.00".
                        If CDbl(dsClaim.Tables(0).Rows(I).Item("CLAIM1")) > 0 Then
                            item.SubItems.Add(CStr(CDbl(dsClaim.Tables(0).Rows(I).Item("CLAIM1")).ToString("#,##0.00")))
                        Else
                            item.SubItems.Add("0.00")
                        End If
                        ' Drug rows leave the hidden procedure-code column empty. Button3_Click
                        ' then saves an empty PROCEDCODE for them.
                        item.SubItems.Add("")
                        ListView1.Items.Add(item)


                        ' Zebra striping: each pass tests only the new item's own Index, so a row
                        ' at an even position (0, 2, 4 and so on) gets Honeydew on sub-items 0 to
                        ' 5, and odd rows keep the default colour.
                        For T = 0 To ListView1.Items.Count - 1
                            If item.Index Mod 2 = 0 Then
                                item.BackColor = Color.Honeydew
                                item.SubItems(0).BackColor = Color.Honeydew
                                item.SubItems(1).BackColor = Color.Honeydew
                                item.SubItems(2).BackColor = Color.Honeydew
                                item.SubItems(3).BackColor = Color.Honeydew
                                item.SubItems(4).BackColor = Color.Honeydew
                                item.SubItems(5).BackColor = Color.Honeydew
                            End If
                        Next
                        ListView1.Refresh()

                    Next

                End If
                '--------------------------หัตถการ-------------------------------------------------------
                Dim dsClaim2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DESC_THA AS DNAME,A.SERVICEPRICE AS CLAIM1,A.PROCEDCODE,IFNULL(CSMBS,'') AS CSMBS " _
                                                , "m_procedure_opd A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) JOIN l_procedprice C ON(A.PROCEDCODE = C.PROCEDCODE) " _
                                                                   , " WHERE SEQ = '" & SqlText(ModVariable.sSEQ) & "' AND A.STATUS_AF <> '8' AND A.CHARGEITEM = '" & SqlText(cscd) & "' ")
                ' Procedure rows: the ICD-9 table supplies the Thai description and l_procedprice
                ' must also have the code, because both are inner joins. CSMBS comes back as ""
                ' when null, because of IFNULL.
                If dsClaim2.Tables(0).Rows.Count > 0 Then
                    For bm = 0 To dsClaim2.Tables(0).Rows.Count - 1
                        Dim item3 As ListViewItem
                        item3 = New ListViewItem
                        item3.UseItemStyleForSubItems = False
                        item3.Text = cscd
                        item3.SubItems.Add(cscdName)
                        ' A non-empty CSMBS value is appended to the name in parentheses, for
                        ' example "name (X1)". Otherwise the name is shown alone.
                        If dsClaim2.Tables(0).Rows(bm).Item("CSMBS") <> "" Then
                            item3.SubItems.Add(dsClaim2.Tables(0).Rows(bm).Item("DNAME") & " (" & dsClaim2.Tables(0).Rows(bm).Item("CSMBS") & ")")
                        Else
                            item3.SubItems.Add(dsClaim2.Tables(0).Rows(bm).Item("DNAME"))
                        End If

                        ' Procedures always show quantity "1" and a blank unit. The price is
                        ' SERVICEPRICE as recorded on the visit's procedure row.
                        item3.SubItems.Add("1")
                        item3.SubItems.Add("")
                        If CDbl(dsClaim2.Tables(0).Rows(bm).Item("CLAIM1")) > 0 Then
                            item3.SubItems.Add(CStr(CDbl(dsClaim2.Tables(0).Rows(bm).Item("CLAIM1")).ToString("#,##0.00")))
                        Else
                            item3.SubItems.Add("0.00")
                        End If

                        ' The procedure code goes into the hidden seventh column. Button3_Click
                        ' saves it and later passes it to SELECT_NAME_CSMBS for rptClaim03.
                        item3.SubItems.Add(dsClaim2.Tables(0).Rows(bm).Item("PROCEDCODE"))
                        ListView1.Items.Add(item3)


                        For T = 0 To ListView1.Items.Count - 1
                            If item3.Index Mod 2 = 0 Then
                                item3.BackColor = Color.Honeydew
                                item3.SubItems(0).BackColor = Color.Honeydew
                                item3.SubItems(1).BackColor = Color.Honeydew
                                item3.SubItems(2).BackColor = Color.Honeydew
                                item3.SubItems(3).BackColor = Color.Honeydew
                                item3.SubItems(4).BackColor = Color.Honeydew
                                item3.SubItems(5).BackColor = Color.Honeydew
                            End If
                        Next
                        ListView1.Refresh()
                    Next
                End If

                '--------------------------ค่าห้องปฏิบัติการ-------------------------------------------------------
                Dim dsClaim3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LAB_DESC AS DNAME,A.PRICE AS CLAIM1 " _
                                                , "m_lab A JOIN l_labprice B ON(A.LAB_CODE = B.LAB_CODE)  " _
                                                , " WHERE SEQ = '" & SqlText(ModVariable.sSEQ) & "' AND A.STATUS_AF <> '8' AND A.CHARGEITEM = '" & SqlText(cscd) & "' ")
                ' Lab rows use the visit's recorded PRICE and the description from l_labprice,
                ' with quantity "1" and no unit or procedure code.
                If dsClaim3.Tables(0).Rows.Count > 0 Then
                    For bm = 0 To dsClaim3.Tables(0).Rows.Count - 1
                        Dim item2 As ListViewItem
                        item2 = New ListViewItem
                        item2.UseItemStyleForSubItems = False
                        ' Sub-item layout matches the drug and procedure rows, so the print
                        ' handlers can read columns by fixed index whatever the source.
                        item2.Text = cscd
                        item2.SubItems.Add(cscdName)
                        item2.SubItems.Add(dsClaim3.Tables(0).Rows(bm).Item("DNAME"))
                        item2.SubItems.Add("1")
                        item2.SubItems.Add("")
                        If CDbl(dsClaim3.Tables(0).Rows(bm).Item("CLAIM1")) > 0 Then
                            item2.SubItems.Add(CStr(CDbl(dsClaim3.Tables(0).Rows(bm).Item("CLAIM1")).ToString("#,##0.00")))
                        Else
                            item2.SubItems.Add("0.00")
                        End If

                        item2.SubItems.Add("")
                        ListView1.Items.Add(item2)


                        For T = 0 To ListView1.Items.Count - 1
                            If item2.Index Mod 2 = 0 Then
                                item2.BackColor = Color.Honeydew
                                item2.SubItems(0).BackColor = Color.Honeydew
                                item2.SubItems(1).BackColor = Color.Honeydew
                                item2.SubItems(2).BackColor = Color.Honeydew
                                item2.SubItems(3).BackColor = Color.Honeydew
                                item2.SubItems(4).BackColor = Color.Honeydew
                                item2.SubItems(5).BackColor = Color.Honeydew
                            End If
                        Next
                        ListView1.Refresh()
                    Next
                End If

                '--------------------------ค่าบริการอื่นๆ-------------------------------------------------------
                Dim dsClaim4 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("OTHER_DESC AS DNAME,A.PRICE AS CLAIM1 " _
                                                , "m_service_other A JOIN l_otherprice B ON(A.CHARGELIST = B.OTHER_CODE)  " _
                                                , " WHERE SEQ = '" & SqlText(ModVariable.sSEQ) & "' AND A.STATUS_AF <> '8' AND A.CHARGEITEM = '" & SqlText(cscd) & "' ")
                ' Other-service rows join CHARGELIST to OTHER_CODE for the description and
                ' otherwise follow the lab row layout.
                If dsClaim4.Tables(0).Rows.Count > 0 Then
                    For bm = 0 To dsClaim4.Tables(0).Rows.Count - 1
                        Dim item2 As ListViewItem
                        item2 = New ListViewItem
                        item2.UseItemStyleForSubItems = False
                        item2.Text = cscd
                        item2.SubItems.Add(cscdName)
                        item2.SubItems.Add(dsClaim4.Tables(0).Rows(bm).Item("DNAME"))
                        item2.SubItems.Add("1")
                        item2.SubItems.Add("")
                        If CDbl(dsClaim4.Tables(0).Rows(bm).Item("CLAIM1")) > 0 Then
                            item2.SubItems.Add(CStr(CDbl(dsClaim4.Tables(0).Rows(bm).Item("CLAIM1")).ToString("#,##0.00")))
                        Else
                            item2.SubItems.Add("0.00")
                        End If

                        item2.SubItems.Add("")
                        ListView1.Items.Add(item2)


                        For T = 0 To ListView1.Items.Count - 1
                            If item2.Index Mod 2 = 0 Then
                                item2.BackColor = Color.Honeydew
                                item2.SubItems(0).BackColor = Color.Honeydew
                                item2.SubItems(1).BackColor = Color.Honeydew
                                item2.SubItems(2).BackColor = Color.Honeydew
                                item2.SubItems(3).BackColor = Color.Honeydew
                                item2.SubItems(4).BackColor = Color.Honeydew
                                item2.SubItems(5).BackColor = Color.Honeydew
                            End If
                        Next
                        ListView1.Refresh()
                    Next
                End If
            Next
        End If


    End Sub
    ''' <summary>
    ''' Uses Click rather than CheckedChanged. It reads CheckBox1.Checked after the click has
    ''' toggled it and copies that state to every row, so all lines become claimed or all unclaimed.
    ''' </summary>
    Private Sub CheckBox1_Click(sender As System.Object, e As System.EventArgs) Handles CheckBox1.Click
        Dim I As Integer

        If CheckBox1.Checked = True Then
            For I = 0 To ListView1.Items.Count - 1
                ListView1.Items(I).Checked = True
            Next
        Else
            For I = 0 To ListView1.Items.Count - 1
                ListView1.Items(I).Checked = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Prints the receipt (rptBill.rdlc). It records the bill number and updates the XML counter,
    ''' rewrites n_bill_claim from the list, then prints one report row per charge item with its
    ''' claimed and unclaimed sums.
    ''' </summary>
    Private Sub Button13_Click(sender As System.Object, e As System.EventArgs) Handles Button13.Click
        ' Writes ModVariable.sBILL_NO, not TextBox1's text, into BILL_NO, and blanks BILL_BOOK for
        ' this visit.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_service_remark", "BILL_BOOK = '',BILL_NO = '" & SqlText(ModVariable.sBILL_NO) & "'" _
                        , " SEQ = '" & SqlText(ModVariable.sSEQ) & "'")

        Dim xmlDocument As Xml.XmlDocument = New Xml.XmlDocument
        Dim xmlNodeList As Xml.XmlNodeList

        'Load the XML document in XMLDocument object
        xmlDocument.Load(ClsVariableShare.XmlBill)


        xmlNodeList = xmlDocument.SelectNodes("/Configuration/Configurations/DBMS")
        ' The counter file receives TextBox1's text unchanged, so the next unnumbered visit will
        ' be offered this value plus one.
        xmlNodeList(0).ChildNodes(0).InnerText = TextBox1.Text

        xmlDocument.Save(ClsVariableShare.XmlBill)

        ' Deleting all of the visit's rows before inserting keeps n_bill_claim an exact copy of
        ' the current list, so printing again does not duplicate lines.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("n_bill_claim", " WHERE SEQ = '" & SqlText(ModVariable.sSEQ) & "'")

        For Each item As ListViewItem In ListView1.Items

            Dim Claim As String = "0"
            If item.Checked = True Then
                Claim = "1"
            End If
            ' Saved columns map to list columns: CHARGEITEM from 0, PRICE from 5 (the formatted
            ' text), CLAIM from the check state, AMOUNT from 3, UNIT from 4 (the unit name) and
            ' DNAME from 2.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_bill_claim (SEQ,CHARGEITEM,PRICE,CLAIM,AMOUNT,UNIT,DNAME)", "'" & SqlText(ModVariable.sSEQ) & "','" & SqlText(item.SubItems.Item(0).Text) & "','" & SqlText(item.SubItems.Item(5).Text) & "','" & Claim & "','" & SqlText(item.SubItems.Item(3).Text) & "','" & SqlText(item.SubItems.Item(4).Text) & "','" & SqlText(item.SubItems.Item(2).Text) & "'")

        Next

        Dim dsService As DataSet
        Dim sumClaim1 As String = ""
        Dim sumClaim2 As String = ""
        ' For each charge item, CLAIM1 sums prices of checked lines and CLAIM2 sums prices of
        ' unchecked lines. For example, a drug line of 50 checked and one of 20 unchecked give 50
        ' and 20.
        dsService = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEm_DESC,SUM(CASE WHEN CLAIM = '1' THEN PRICE ELSE 0 END) AS CLAIM1,SUM(CASE WHEN CLAIM = '0' THEN PRICE ELSE 0 END) AS CLAIM2" _
                             , "n_bill_claim A JOIN l_chargeitem B ON(A.CHARGEITEM = B.CHARGEITEm_CODE) " _
                             , " WHERE SEQ = '" & SqlText(ModVariable.sSEQ) & "' GROUP BY CHARGEITEM ")
        If dsService.Tables(0).Rows.Count > 0 Then

            Dim dsSumClaim As DataSet
            ' The same two sums taken over the whole visit, printed on every row as the overall
            ' claimed and unclaimed totals.
            dsSumClaim = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,SUM(CASE WHEN CLAIM = '1' THEN PRICE ELSE 0 END) AS CLAIM1,SUM(CASE WHEN CLAIM = '0' THEN PRICE ELSE 0 END) AS CLAIM2" _
                             , "n_bill_claim A " _
                             , " WHERE SEQ = '" & SqlText(ModVariable.sSEQ) & "' GROUP BY SEQ ")
            If dsSumClaim.Tables(0).Rows.Count > 0 Then
                sumClaim1 = dsSumClaim.Tables(0).Rows(0).Item("CLAIM1")
                sumClaim2 = dsSumClaim.Tables(0).Rows(0).Item("CLAIM2")
            End If


            Dim TheValues() As String
            Dim dtDiagnosis As New DataTable
            dtDiagnosis.Clear()


            ' Every report column is a string named FIELD1 onward. Index n in the row below fills
            ' FIELD(n+1), which must match a field in the report's DataSet20F definition.
            Dim col_FIELD1 As New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim col_FIELD2 As New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim col_FIELD3 As New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim col_FIELD4 As New DataColumn("FIELD4", Type.GetType("System.String"))
            Dim col_FIELD5 As New DataColumn("FIELD5", Type.GetType("System.String"))
            Dim col_FIELD6 As New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim col_FIELD7 As New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim col_FIELD8 As New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim col_FIELD9 As New DataColumn("FIELD9", Type.GetType("System.String"))
            Dim col_FIELD10 As New DataColumn("FIELD10", Type.GetType("System.String"))
            Dim col_FIELD11 As New DataColumn("FIELD11", Type.GetType("System.String"))
            Dim col_FIELD12 As New DataColumn("FIELD12", Type.GetType("System.String"))
            Dim col_FIELD13 As New DataColumn("FIELD13", Type.GetType("System.String"))
            Dim col_FIELD14 As New DataColumn("FIELD14", Type.GetType("System.String"))
            Dim col_FIELD15 As New DataColumn("FIELD15", Type.GetType("System.String"))
            Dim col_FIELD16 As New DataColumn("FIELD16", Type.GetType("System.String"))
            Dim col_FIELD17 As New DataColumn("FIELD17", Type.GetType("System.String"))
            Dim col_FIELD18 As New DataColumn("FIELD18", Type.GetType("System.String"))
            Dim col_FIELD19 As New DataColumn("FIELD19", Type.GetType("System.String"))

            dtDiagnosis.Columns.Add(col_FIELD1)
            dtDiagnosis.Columns.Add(col_FIELD2)
            dtDiagnosis.Columns.Add(col_FIELD3)
            dtDiagnosis.Columns.Add(col_FIELD4)
            dtDiagnosis.Columns.Add(col_FIELD5)
            dtDiagnosis.Columns.Add(col_FIELD6)
            dtDiagnosis.Columns.Add(col_FIELD7)
            dtDiagnosis.Columns.Add(col_FIELD8)
            dtDiagnosis.Columns.Add(col_FIELD9)
            dtDiagnosis.Columns.Add(col_FIELD10)
            dtDiagnosis.Columns.Add(col_FIELD11)
            dtDiagnosis.Columns.Add(col_FIELD12)
            dtDiagnosis.Columns.Add(col_FIELD13)
            dtDiagnosis.Columns.Add(col_FIELD14)
            dtDiagnosis.Columns.Add(col_FIELD15)
            dtDiagnosis.Columns.Add(col_FIELD16)
            dtDiagnosis.Columns.Add(col_FIELD17)
            dtDiagnosis.Columns.Add(col_FIELD18)
            dtDiagnosis.Columns.Add(col_FIELD19)


            Dim strCS2 As String = ""
            Dim strCS3 As String = ""


            '--------------------------------------validate Report field----------------------------------------
            Try
                ' One report row per charge item. The header values, such as facility, dates,
                ' patient and totals, are repeated on every row, so the report can print them from
                ' any row.
                For i = 0 To dsService.Tables(0).Rows.Count - 1

                    Dim row2 As DataRow = dsService.Tables(0).Rows(i)

                    ' Removes any table left in dsRpt by an earlier print. The new table is added
                    ' only after the loop.
                    dsRpt.Tables().Clear()
                    Dim r2 As DataRow
                    r2 = dtDiagnosis.NewRow
                    ' The facility name has its abbreviated prefix replaced with the full Thai
                    ' wording before printing.
                    r2(0) = ModVariable.vHname.ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    ' The facility address and the phone number are joined with a line break, so
                    ' they print as two lines.
                    r2(1) = ClsBusiness.Lc_Business.SELECT_NAME_HCODE_ADDRESS(ModVariable.vHcode) & vbNewLine & "โทร" & ModVariable.vTEL
                    r2(2) = Label2.Text
                    r2(3) = Label3.Text
                    r2(4) = Label5.Text
                    r2(5) = Label7.Text
                    r2(6) = Label9.Text
                    r2(7) = row2("CHARGEITEm_DESC")
                    r2(8) = row2("CLAIM1")
                    r2(9) = row2("CLAIM2")
                    ' The grand total and its Thai words come from the text filled at load time
                    ' and cover every listed line, checked or not.
                    r2(11) = txtSumLabPrice.Text
                    r2(12) = Label11.Text
                    r2(13) = Label13.Text & vbNewLine & Label15.Text
                    r2(14) = sumClaim1
                    r2(15) = sumClaim2
                    ' The bill number printed is TextBox1's text, which may differ from the
                    ' ModVariable.sBILL_NO value saved to the database above.
                    r2(16) = TextBox1.Text
                    dtDiagnosis.Rows.Add(r2)

                Next

                dsRpt.Tables.Add(dtDiagnosis)
            Catch ex As Exception
                ' Any failure while building rows shows the message and returns before a report
                ' window is created.
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If


        ' When the visit has no charge rows, execution still reaches this point. dsRpt.Tables(0)
        ' below then works only if an earlier print in this form left a table in dsRpt.
        Dim mrpt As New frmReportView
        Dim _ReportParameterPid As New ReportParameter("RateId")

        ' The RDLC file is loaded from the Reports folder beside the executable.
        mrpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptBill.rdlc"

        mrpt.ReportViewer1.LocalReport.DataSources.Clear()
        mrpt.ReportViewer1.LocalReport.EnableExternalImages = True
        ' The name must match the dataset name declared inside the RDLC file, or the report cannot
        ' find its data.
        CurrentReportDataSource.Name = "DataSet20F" 'Name of the report dataset in our .RDLC file
        CurrentReportDataSource.Value = (dsRpt.Tables(0))

        mrpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)


        ' When ClsLicense.strForTest is "1", everything is built but no window is shown.
        If ClsLicense.strForTest = "1" Then
        Else
            mrpt.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Prints the list of drugs under charge item '17' (rptClaim01), or warns when there are none.
    ''' It saves the list to n_bill_claim with only code, price and claim flag, but the report
    ''' itself reads m_drug_opd directly, so unchecking rows does not change what prints.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_service_remark", "BILL_BOOK = '',BILL_NO = '" & SqlText(ModVariable.sBILL_NO) & "'" _
                , " SEQ = '" & SqlText(ModVariable.sSEQ) & "'")

        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("n_bill_claim", " WHERE SEQ = '" & SqlText(ModVariable.sSEQ) & "'")

        For Each item As ListViewItem In ListView1.Items
            Dim Claim As String = "0"

            If item.Checked = True Then
                Claim = "1"
            End If

            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_bill_claim (SEQ,CHARGEITEM,PRICE,CLAIM)", "'" & SqlText(ModVariable.sSEQ) & "','" & SqlText(item.SubItems.Item(0).Text) & "','" & SqlText(item.SubItems.Item(5).Text) & "','" & Claim & "'")
        Next

        Dim dsService As DataSet
        ' Reads every drug of charge item '17' for the visit, with price computed in SQL as unit
        ' price times amount.
        dsService = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,UNIT,AMOUNT,(DRUGPRICE*AMOUNT) AS PRICE" _
                             , "m_drug_opd A " _
                             , " WHERE SEQ = '" & SqlText(ModVariable.sSEQ) & "' AND A.CHARGEITEM = '17' ")
        If dsService.Tables(0).Rows.Count > 0 Then

            Dim TheValues() As String
            Dim dtDiagnosis As New DataTable
            dtDiagnosis.Clear()


            Dim col_FIELD1 As New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim col_FIELD2 As New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim col_FIELD3 As New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim col_FIELD4 As New DataColumn("FIELD4", Type.GetType("System.String"))
            Dim col_FIELD5 As New DataColumn("FIELD5", Type.GetType("System.String"))
            Dim col_FIELD6 As New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim col_FIELD7 As New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim col_FIELD8 As New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim col_FIELD9 As New DataColumn("FIELD9", Type.GetType("System.String"))

            Dim col_FIELD10 As New DataColumn("FIELD10", Type.GetType("System.String"))
            Dim col_FIELD11 As New DataColumn("FIELD11", Type.GetType("System.String"))
            Dim col_FIELD12 As New DataColumn("FIELD12", Type.GetType("System.String"))
            Dim col_FIELD13 As New DataColumn("FIELD13", Type.GetType("System.String"))
            Dim col_FIELD14 As New DataColumn("FIELD14", Type.GetType("System.String"))
            Dim col_FIELD15 As New DataColumn("FIELD15", Type.GetType("System.String"))
            Dim col_FIELD16 As New DataColumn("FIELD16", Type.GetType("System.String"))
            Dim col_FIELD17 As New DataColumn("FIELD17", Type.GetType("System.String"))
            Dim col_FIELD18 As New DataColumn("FIELD18", Type.GetType("System.String"))
            Dim col_FIELD19 As New DataColumn("FIELD19", Type.GetType("System.String"))
            Dim col_FIELD20 As New DataColumn("FIELD20", Type.GetType("System.String"))

            dtDiagnosis.Columns.Add(col_FIELD1)
            dtDiagnosis.Columns.Add(col_FIELD2)
            dtDiagnosis.Columns.Add(col_FIELD3)
            dtDiagnosis.Columns.Add(col_FIELD4)
            dtDiagnosis.Columns.Add(col_FIELD5)
            dtDiagnosis.Columns.Add(col_FIELD6)
            dtDiagnosis.Columns.Add(col_FIELD7)
            dtDiagnosis.Columns.Add(col_FIELD8)
            dtDiagnosis.Columns.Add(col_FIELD9)
            dtDiagnosis.Columns.Add(col_FIELD10)
            dtDiagnosis.Columns.Add(col_FIELD11)
            dtDiagnosis.Columns.Add(col_FIELD12)
            dtDiagnosis.Columns.Add(col_FIELD13)
            dtDiagnosis.Columns.Add(col_FIELD14)
            dtDiagnosis.Columns.Add(col_FIELD15)
            dtDiagnosis.Columns.Add(col_FIELD16)
            dtDiagnosis.Columns.Add(col_FIELD17)
            dtDiagnosis.Columns.Add(col_FIELD18)
            dtDiagnosis.Columns.Add(col_FIELD19)
            dtDiagnosis.Columns.Add(col_FIELD20)

            Dim strCS2 As String = ""
            Dim strCS3 As String = ""


            '--------------------------------------validate Report field----------------------------------------
            Try
                ' One row per drug. Field 6 (index 5) is a running number starting at 1, followed
                ' by the drug name, amount, unit name and price.
                For i = 0 To dsService.Tables(0).Rows.Count - 1

                    Dim row2 As DataRow = dsService.Tables(0).Rows(i)

                    dsRpt.Tables().Clear()
                    Dim r2 As DataRow
                    r2 = dtDiagnosis.NewRow
                    ' The service date is printed with the Thai word for "date" in front.
                    r2(0) = "วันที่ " & Label2.Text
                    r2(1) = ModVariable.vHname.ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    r2(2) = Label5.Text
                    r2(3) = Label3.Text
                    ' Label16 holds either "N ปี M เดือน" or the invalid-birth-date text from
                    ' Load.
                    r2(4) = Label16.Text
                    r2(5) = i + 1
                    r2(6) = row2("DNAME")
                    r2(7) = row2("AMOUNT")
                    r2(8) = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(CStr(row2("UNIT")))
                    r2(9) = row2("PRICE")
                    ' The provider name is printed in parentheses in the last column, FIELD20.
                    r2(19) = "(" & Label13.Text & ")"

                    dtDiagnosis.Rows.Add(r2)
                Next

                dsRpt.Tables.Add(dtDiagnosis)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try


            Dim mrpt As New frmReportView
            Dim _ReportParameterPid As New ReportParameter("RateId")

            mrpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptClaim01.rdlc"

            mrpt.ReportViewer1.LocalReport.DataSources.Clear()
            mrpt.ReportViewer1.LocalReport.EnableExternalImages = True
            CurrentReportDataSource.Name = "DataSet20F" 'Name of the report dataset in our .RDLC file
            CurrentReportDataSource.Value = (dsRpt.Tables(0))

            mrpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

            If ClsLicense.strForTest = "1" Then
                Exit Sub
            Else
                mrpt.ShowDialog()
            End If

        Else
            ' Shown when the visit has no drug in charge item '17'. No report is built.
            MessageBox.Show("ไม่มีข้อมูลรายการยานอกบัญชี!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Prints an itemized claim (rptClaim02). It rewrites n_bill_claim from the list, reads it back
    ''' joined to the charge item descriptions and ordered by charge item, and prints each line with
    ''' its price in either the claimed or the unclaimed column.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_service_remark", "BILL_BOOK = '',BILL_NO = '" & SqlText(ModVariable.sBILL_NO) & "'" _
                        , " SEQ = '" & SqlText(ModVariable.sSEQ) & "'")

        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("n_bill_claim", " WHERE SEQ = '" & SqlText(ModVariable.sSEQ) & "'")

        For Each item As ListViewItem In ListView1.Items
            Dim Claim As String = "0"

            If item.Checked = True Then
                Claim = "1"
            End If

            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_bill_claim (SEQ,CHARGEITEM,PRICE,CLAIM,AMOUNT,UNIT,DNAME)", "'" & SqlText(ModVariable.sSEQ) & "','" & SqlText(item.SubItems.Item(0).Text) & "','" & SqlText(item.SubItems.Item(5).Text) & "','" & Claim & "','" & SqlText(item.SubItems.Item(3).Text) & "','" & SqlText(item.SubItems.Item(4).Text) & "','" & SqlText(item.SubItems.Item(2).Text) & "'")
        Next

        Dim dsService As DataSet
        ' Reading back from n_bill_claim, rather than from the list, gives the rows in charge item
        ' order with descriptions attached.
        dsService = ClsBusiness.Lc_Business.SELECT_TABLE("A.CHARGEITEM,B.CHARGEITEm_DESC,DNAME,AMOUNT,PRICE,CLAIM" _
                             , "n_bill_claim A JOIN l_chargeitem B ON(A.CHARGEITEM = B.CHARGEITEm_CODE)" _
                             , " WHERE SEQ = '" & SqlText(ModVariable.sSEQ) & "' ORDER BY A.CHARGEITEM  ")
        If dsService.Tables(0).Rows.Count > 0 Then

            Dim TheValues() As String
            Dim dtDiagnosis As New DataTable
            dtDiagnosis.Clear()


            Dim col_FIELD1 As New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim col_FIELD2 As New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim col_FIELD3 As New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim col_FIELD4 As New DataColumn("FIELD4", Type.GetType("System.String"))
            Dim col_FIELD5 As New DataColumn("FIELD5", Type.GetType("System.String"))
            Dim col_FIELD6 As New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim col_FIELD7 As New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim col_FIELD8 As New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim col_FIELD9 As New DataColumn("FIELD9", Type.GetType("System.String"))

            Dim col_FIELD10 As New DataColumn("FIELD10", Type.GetType("System.String"))
            Dim col_FIELD11 As New DataColumn("FIELD11", Type.GetType("System.String"))
            Dim col_FIELD12 As New DataColumn("FIELD12", Type.GetType("System.String"))
            Dim col_FIELD13 As New DataColumn("FIELD13", Type.GetType("System.String"))
            Dim col_FIELD14 As New DataColumn("FIELD14", Type.GetType("System.String"))
            Dim col_FIELD15 As New DataColumn("FIELD15", Type.GetType("System.String"))
            Dim col_FIELD16 As New DataColumn("FIELD16", Type.GetType("System.String"))
            Dim col_FIELD17 As New DataColumn("FIELD17", Type.GetType("System.String"))
            Dim col_FIELD18 As New DataColumn("FIELD18", Type.GetType("System.String"))
            Dim col_FIELD19 As New DataColumn("FIELD19", Type.GetType("System.String"))
            Dim col_FIELD20 As New DataColumn("FIELD20", Type.GetType("System.String"))

            dtDiagnosis.Columns.Add(col_FIELD1)
            dtDiagnosis.Columns.Add(col_FIELD2)
            dtDiagnosis.Columns.Add(col_FIELD3)
            dtDiagnosis.Columns.Add(col_FIELD4)
            dtDiagnosis.Columns.Add(col_FIELD5)
            dtDiagnosis.Columns.Add(col_FIELD6)
            dtDiagnosis.Columns.Add(col_FIELD7)
            dtDiagnosis.Columns.Add(col_FIELD8)
            dtDiagnosis.Columns.Add(col_FIELD9)
            dtDiagnosis.Columns.Add(col_FIELD10)
            dtDiagnosis.Columns.Add(col_FIELD11)
            dtDiagnosis.Columns.Add(col_FIELD12)
            dtDiagnosis.Columns.Add(col_FIELD13)
            dtDiagnosis.Columns.Add(col_FIELD14)
            dtDiagnosis.Columns.Add(col_FIELD15)
            dtDiagnosis.Columns.Add(col_FIELD16)
            dtDiagnosis.Columns.Add(col_FIELD17)
            dtDiagnosis.Columns.Add(col_FIELD18)
            dtDiagnosis.Columns.Add(col_FIELD19)
            dtDiagnosis.Columns.Add(col_FIELD20)

            Dim strCS2 As String = ""
            Dim strCS3 As String = ""
            ' C is the line number within the current charge item group. It is reset to 1 whenever
            ' the description changes.
            Dim C As Integer = 1


            '--------------------------------------validate Report field----------------------------------------
            Try
                For i = 0 To dsService.Tables(0).Rows.Count - 1

                    Dim row2 As DataRow = dsService.Tables(0).Rows(i)

                    dsRpt.Tables().Clear()
                    Dim r2 As DataRow
                    r2 = dtDiagnosis.NewRow
                    r2(0) = Label2.Text
                    r2(1) = ModVariable.vHname.ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    r2(2) = Label5.Text
                    r2(3) = Label3.Text
                    r2(4) = Label16.Text
                    r2(6) = row2("DNAME")
                    r2(7) = row2("AMOUNT")
                    r2(8) = "CSCD: " & row2("CHARGEITEM_DESC")
                    '---------------------------------
                    If strCS2 = "" Or strCS2 <> row2("CHARGEITEm_DESC") Then
                        C = 1
                        r2(5) = C
                    Else
                        r2(5) = C
                    End If
                    strCS2 = row2("CHARGEITEm_DESC")
                    ' A claimed line (CLAIM '1') puts its price in FIELD11 and "0.00" in FIELD10.
                    ' An unclaimed line does the opposite.
                    If row2("CLAIM") = "1" Then
                        r2(10) = row2("PRICE")
                        r2(9) = "0.00"
                    Else
                        r2(9) = row2("PRICE")
                        r2(10) = "0.00"
                    End If
                    ' CInt converts the stored price text with the current culture and rounds half
                    ' to even. For example, "1,250.50" gives "1250" and "13.50" gives "14".
                    r2(11) = CInt(row2("PRICE")).ToString("0")

                    r2(16) = tmpAddress
                    r2(17) = tmpBirth
                    ' Splits the 13-character CID into groups of 1, 4, 5, 2 and 1 characters. For
                    ' example, "1234567890123" becomes "1-2345-67890-12-3". A shorter value
                    ' throws, and the Catch below reports it.
                    r2(18) = tmpCID.Substring(0, 1) & "-" & tmpCID.Substring(1, 4) & "-" & tmpCID.Substring(5, 5) & "-" & tmpCID.Substring(10, 2) & "-" & tmpCID.Substring(12, 1)
                    r2(19) = "(" & Label13.Text & ")"

                    dtDiagnosis.Rows.Add(r2)
                    C = C + 1
                Next

                dsRpt.Tables.Add(dtDiagnosis)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try


            Dim mrpt As New frmReportView
            Dim _ReportParameterPid As New ReportParameter("RateId")

            mrpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptClaim02.rdlc"

            mrpt.ReportViewer1.LocalReport.DataSources.Clear()
            mrpt.ReportViewer1.LocalReport.EnableExternalImages = True
            CurrentReportDataSource.Name = "DataSet20F" 'Name of the report dataset in our .RDLC file
            CurrentReportDataSource.Value = (dsRpt.Tables(0))

            mrpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

            If ClsLicense.strForTest = "1" Then
                Exit Sub
            Else
                mrpt.ShowDialog()
            End If


        End If
    End Sub

    ''' <summary>
    ''' Saves the bill number after checking that it is a positive number. It writes
    ''' ModVariable.sBILL_NO to the visit's n_service_remark row and TextBox1's text to the XML
    ''' counter, so later loads propose the next number.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        If TextBox1.Text = "" Then
            MessageBox.Show("กรุณากำหนดเลขที่ใบเสร็จก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If Not IsNumeric(TextBox1.Text) Then
            MessageBox.Show("กรุณากำหนดเป็นตัวเลข!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Assigning the text to an Integer rounds decimals, for example "12.6" to 13. Text beyond
        ' the Integer range throws here, outside any Try.
        Dim xVar As Integer = TextBox1.Text
        ' The comparison turns the formatted text back into a number, so zero and negative values
        ' are rejected with the same warning.
        If xVar.ToString("0") <= 0 Then
            MessageBox.Show("กรุณากำหนดเป็นตัวเลข!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Exit Sub
        End If


        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_service_remark", "BILL_BOOK = '',BILL_NO = '" & SqlText(ModVariable.sBILL_NO) & "'" _
                        , " SEQ = '" & SqlText(ModVariable.sSEQ) & "'")

        Dim xmlDocument As Xml.XmlDocument = New Xml.XmlDocument
        Dim xmlNodeList As Xml.XmlNodeList

        'Load the XML document in XMLDocument object
        xmlDocument.Load(ClsVariableShare.XmlBill)


        xmlNodeList = xmlDocument.SelectNodes("/Configuration/Configurations/DBMS")
        ' The raw text box value, not xVar, is what goes into the counter file.
        xmlNodeList(0).ChildNodes(0).InnerText = TextBox1.Text

        xmlDocument.Save(ClsVariableShare.XmlBill)

    End Sub

    ''' <summary>
    ''' Prints the full claim (rptClaim03). It rewrites n_bill_claim including procedure codes,
    ''' builds the dental table through subClaim3, and reads vital signs, insurance and all
    ''' diagnoses. One report row per saved line carries all of this, with the dental rows passed as
    ''' a second dataset.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_service_remark", "BILL_BOOK = '',BILL_NO = '" & SqlText(ModVariable.sBILL_NO) & "'" _
               , " SEQ = '" & SqlText(ModVariable.sSEQ) & "'")

        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("n_bill_claim", " WHERE SEQ = '" & SqlText(ModVariable.sSEQ) & "'")

        For Each item As ListViewItem In ListView1.Items
            Dim Claim As String = "0"

            If item.Checked = True Then
                Claim = "1"
            End If

            ' Same mapping as the other handlers, plus PROCEDCODE from the hidden seventh column,
            ' which is empty for non-procedure rows.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_bill_claim (SEQ,CHARGEITEM,PRICE,CLAIM,AMOUNT,UNIT,DNAME,PROCEDCODE)" _
                                            , "'" & SqlText(ModVariable.sSEQ) & "','" & SqlText(item.SubItems.Item(0).Text) & "','" & SqlText(item.SubItems.Item(5).Text) & "','" & Claim & "','" & SqlText(item.SubItems.Item(3).Text) & "','" & SqlText(item.SubItems.Item(4).Text) & "','" & SqlText(item.SubItems.Item(2).Text) & "','" & SqlText(item.SubItems.Item(6).Text) & "'")
        Next

        ' Has to run before the report is bound, because dsRpt2.Tables(0) is read below as the
        ' "DataSet1" source.
        subClaim3()

        Dim dsService As DataSet
        Dim _WEIGHT As String = ""
        Dim _HEIGHT As String = ""
        Dim _BP As String = ""
        Dim _BTEMP As String = ""
        Dim _RR As String = ""
        Dim _PR As String = ""
        Dim _CHIEFCOMP As String = ""
        Dim _DIAG As String = ""
        ' INSTYPE and INSID come back as "" when null, because of IFNULL. Only the first returned
        ' service row is used.
        dsService = ClsBusiness.Lc_Business.SELECT_TABLE("WEIGHT,HEIGHT,BTEMP,SBP,DBP,SBP2,DBP2,PR,RR,CHIEFCOMP,IFNULL(INSTYPE,'') AS INSTYPE,TIME_SERV,IFNULL(INSID,'') AS INSID", "m_service" _
                                     , " WHERE SEQ = '" & SqlText(ModVariable.sSEQ) & "' AND STATUS_AF <> '8'  ")
        If dsService.Tables(0).Rows.Count > 0 Then
            ' A vital sign equal to its exact zero text ("0.0" for weight and temperature, "0" for
            ' height, rate and pulse) is printed blank. Any other text is printed as stored.
            If dsService.Tables(0).Rows(0).Item("WEIGHT") <> "0.0" Then
                _WEIGHT = dsService.Tables(0).Rows(0).Item("WEIGHT")
            Else
                _WEIGHT = ""
            End If

            If dsService.Tables(0).Rows(0).Item("HEIGHT") <> "0" Then
                _HEIGHT = dsService.Tables(0).Rows(0).Item("HEIGHT")
            Else
                _HEIGHT = ""
            End If

            If dsService.Tables(0).Rows(0).Item("BTEMP") <> "0.0" Then
                _BTEMP = dsService.Tables(0).Rows(0).Item("BTEMP")
            Else
                _BTEMP = ""
            End If

            If dsService.Tables(0).Rows(0).Item("RR") <> "0" Then
                _RR = dsService.Tables(0).Rows(0).Item("RR")
            Else
                _RR = ""
            End If

            If dsService.Tables(0).Rows(0).Item("PR") <> "0" Then
                _PR = dsService.Tables(0).Rows(0).Item("PR")
            Else
                _PR = ""
            End If
            _CHIEFCOMP = dsService.Tables(0).Rows(0).Item("CHIEFCOMP")

            ' A second blood pressure reading wins when SBP2 is neither "" nor "0". An empty SBP2
            ' falls back to SBP/DBP. An SBP2 of "0" leaves the blood pressure blank. For example,
            ' SBP2 "130" and DBP2 "85" print "130/85".
            If dsService.Tables(0).Rows(0).Item("SBP2") <> "" And dsService.Tables(0).Rows(0).Item("SBP2") <> "0" Then
                _BP = dsService.Tables(0).Rows(0).Item("SBP2") & "/" & dsService.Tables(0).Rows(0).Item("DBP2")
            ElseIf dsService.Tables(0).Rows(0).Item("SBP2") = "" Then
                _BP = dsService.Tables(0).Rows(0).Item("SBP") & "/" & dsService.Tables(0).Rows(0).Item("DBP")
            Else
                _BP = ""
            End If

            ' The insurance type code is turned into its name. Both values are kept in fields for
            ' the report rows built below.
            tmpInscl = ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(dsService.Tables(0).Rows(0).Item("INSTYPE"))
            tmpInsclID = dsService.Tables(0).Rows(0).Item("INSID")
        End If

        Dim dsService2 As DataSet
        ' All of the visit's active diagnoses are included, ordered by DIAGTYPE.
        dsService2 = ClsBusiness.Lc_Business.SELECT_TABLE("DIAGCODE", "m_diagnosis_opd" _
                             , " WHERE SEQ = '" & SqlText(ModVariable.sSEQ) & "' AND STATUS_AF <> '8' ORDER BY DIAGTYPE  ")
        If dsService2.Tables(0).Rows.Count > 0 Then
            For I = 0 To dsService2.Tables(0).Rows.Count - 1
                ' Diagnoses are numbered from 1 and separated by line breaks. For example, two
                ' codes give "1 (code) name", a line break, then "2 (code) name".
                If I = 0 Then
                    _DIAG = (I + 1) & " (" & dsService2.Tables(0).Rows(I).Item("DIAGCODE") & ") " & ClsBusiness.Lc_Business.SELECT_NAME_ICD10(dsService2.Tables(0).Rows(I).Item("DIAGCODE").ToString(), "1")
                Else
                    _DIAG = _DIAG & vbNewLine & (I + 1) & " (" & dsService2.Tables(0).Rows(I).Item("DIAGCODE") & ") " & ClsBusiness.Lc_Business.SELECT_NAME_ICD10(dsService2.Tables(0).Rows(I).Item("DIAGCODE").ToString(), "1")

                End If
            Next
        End If


        Dim dsService3 As DataSet
        ' Sorted by charge item and then procedure code, so numbering restarts per charge item
        ' group, as in Button2_Click.
        dsService3 = ClsBusiness.Lc_Business.SELECT_TABLE("A.CHARGEITEM,B.CHARGEITEm_DESC,DNAME,AMOUNT,PRICE,CLAIM,PROCEDCODE" _
                             , "n_bill_claim A JOIN l_chargeitem B ON(A.CHARGEITEM = B.CHARGEITEm_CODE)" _
                             , " WHERE SEQ = '" & SqlText(ModVariable.sSEQ) & "' ORDER BY A.CHARGEITEM,PROCEDCODE  ")
        If dsService3.Tables(0).Rows.Count > 0 Then

            Dim TheValues() As String
            Dim dtDiagnosis As New DataTable
            dtDiagnosis.Clear()


            ' This report uses 30 string columns, FIELD1 to FIELD30. Indexes 28 and 29 stay empty.
            Dim col_FIELD1 As New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim col_FIELD2 As New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim col_FIELD3 As New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim col_FIELD4 As New DataColumn("FIELD4", Type.GetType("System.String"))
            Dim col_FIELD5 As New DataColumn("FIELD5", Type.GetType("System.String"))
            Dim col_FIELD6 As New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim col_FIELD7 As New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim col_FIELD8 As New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim col_FIELD9 As New DataColumn("FIELD9", Type.GetType("System.String"))

            Dim col_FIELD10 As New DataColumn("FIELD10", Type.GetType("System.String"))
            Dim col_FIELD11 As New DataColumn("FIELD11", Type.GetType("System.String"))
            Dim col_FIELD12 As New DataColumn("FIELD12", Type.GetType("System.String"))
            Dim col_FIELD13 As New DataColumn("FIELD13", Type.GetType("System.String"))
            Dim col_FIELD14 As New DataColumn("FIELD14", Type.GetType("System.String"))
            Dim col_FIELD15 As New DataColumn("FIELD15", Type.GetType("System.String"))
            Dim col_FIELD16 As New DataColumn("FIELD16", Type.GetType("System.String"))
            Dim col_FIELD17 As New DataColumn("FIELD17", Type.GetType("System.String"))
            Dim col_FIELD18 As New DataColumn("FIELD18", Type.GetType("System.String"))
            Dim col_FIELD19 As New DataColumn("FIELD19", Type.GetType("System.String"))
            Dim col_FIELD20 As New DataColumn("FIELD20", Type.GetType("System.String"))
            Dim col_FIELD21 As New DataColumn("FIELD21", Type.GetType("System.String"))
            Dim col_FIELD22 As New DataColumn("FIELD22", Type.GetType("System.String"))
            Dim col_FIELD23 As New DataColumn("FIELD23", Type.GetType("System.String"))
            Dim col_FIELD24 As New DataColumn("FIELD24", Type.GetType("System.String"))
            Dim col_FIELD25 As New DataColumn("FIELD25", Type.GetType("System.String"))
            Dim col_FIELD26 As New DataColumn("FIELD26", Type.GetType("System.String"))
            Dim col_FIELD27 As New DataColumn("FIELD27", Type.GetType("System.String"))
            Dim col_FIELD28 As New DataColumn("FIELD28", Type.GetType("System.String"))
            Dim col_FIELD29 As New DataColumn("FIELD29", Type.GetType("System.String"))
            Dim col_FIELD30 As New DataColumn("FIELD30", Type.GetType("System.String"))

            dtDiagnosis.Columns.Add(col_FIELD1)
            dtDiagnosis.Columns.Add(col_FIELD2)
            dtDiagnosis.Columns.Add(col_FIELD3)
            dtDiagnosis.Columns.Add(col_FIELD4)
            dtDiagnosis.Columns.Add(col_FIELD5)
            dtDiagnosis.Columns.Add(col_FIELD6)
            dtDiagnosis.Columns.Add(col_FIELD7)
            dtDiagnosis.Columns.Add(col_FIELD8)
            dtDiagnosis.Columns.Add(col_FIELD9)
            dtDiagnosis.Columns.Add(col_FIELD10)
            dtDiagnosis.Columns.Add(col_FIELD11)
            dtDiagnosis.Columns.Add(col_FIELD12)
            dtDiagnosis.Columns.Add(col_FIELD13)
            dtDiagnosis.Columns.Add(col_FIELD14)
            dtDiagnosis.Columns.Add(col_FIELD15)
            dtDiagnosis.Columns.Add(col_FIELD16)
            dtDiagnosis.Columns.Add(col_FIELD17)
            dtDiagnosis.Columns.Add(col_FIELD18)
            dtDiagnosis.Columns.Add(col_FIELD19)
            dtDiagnosis.Columns.Add(col_FIELD20)
            dtDiagnosis.Columns.Add(col_FIELD21)
            dtDiagnosis.Columns.Add(col_FIELD22)
            dtDiagnosis.Columns.Add(col_FIELD23)
            dtDiagnosis.Columns.Add(col_FIELD24)
            dtDiagnosis.Columns.Add(col_FIELD25)
            dtDiagnosis.Columns.Add(col_FIELD26)
            dtDiagnosis.Columns.Add(col_FIELD27)
            dtDiagnosis.Columns.Add(col_FIELD28)
            dtDiagnosis.Columns.Add(col_FIELD29)
            dtDiagnosis.Columns.Add(col_FIELD30)

            Dim strCS2 As String = ""
            Dim strCS3 As String = ""
            Dim C As Integer = 1


            '--------------------------------------validate Report field----------------------------------------
            Try
                For i = 0 To dsService3.Tables(0).Rows.Count - 1

                    Dim row2 As DataRow = dsService3.Tables(0).Rows(i)

                    dsRpt.Tables().Clear()
                    Dim r2 As DataRow
                    r2 = dtDiagnosis.NewRow
                    r2(0) = Label2.Text
                    r2(1) = ModVariable.vHname.ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    r2(2) = Label5.Text
                    r2(3) = Label3.Text
                    r2(4) = Label16.Text
                    r2(6) = row2("DNAME")
                    r2(7) = row2("AMOUNT")
                    r2(8) = "CSCD: " & row2("CHARGEITEm_DESC")
                    '---------------------------------
                    If strCS2 = "" Or strCS2 <> row2("CHARGEITEm_DESC") Then
                        C = 1
                        r2(5) = C
                    Else
                        r2(5) = C
                    End If
                    strCS2 = row2("CHARGEITEm_DESC")
                    If row2("CLAIM") = "1" Then
                        r2(10) = row2("PRICE")
                        r2(9) = "0.00"
                    Else
                        r2(9) = row2("PRICE")
                        r2(10) = "0.00"
                    End If
                    r2(11) = CInt(row2("PRICE")).ToString("0")
                    r2(12) = tmpPROVIDER_POSITION
                    ' The CSMBS name is looked up per line from its procedure code. Lines saved
                    ' without a code pass an empty string.
                    r2(13) = ClsBusiness.Lc_Business.SELECT_NAME_CSMBS(CStr(row2("PROCEDCODE")))
                    r2(14) = tmpInscl
                    r2(15) = tmpInsclID
                    r2(16) = tmpAddress
                    r2(17) = tmpBirth
                    r2(18) = tmpCID.Substring(0, 1) & "-" & tmpCID.Substring(1, 4) & "-" & tmpCID.Substring(5, 5) & "-" & tmpCID.Substring(10, 2) & "-" & tmpCID.Substring(12, 1)
                    r2(19) = "(" & Label13.Text & ")"
                    r2(20) = _CHIEFCOMP
                    r2(21) = _WEIGHT
                    r2(22) = _HEIGHT
                    r2(23) = _BP
                    r2(24) = _BTEMP
                    r2(25) = _RR
                    r2(26) = _PR
                    r2(27) = _DIAG
                    dtDiagnosis.Rows.Add(r2)
                    C = C + 1
                Next

                dsRpt.Tables.Add(dtDiagnosis)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            ' This Try covers binding and showing. A failure here shows the Thai no-dental-data
            ' warning rather than the exception text.
            Dim mrpt As New frmReportView
            Try

                Dim _ReportParameterPid As New ReportParameter("RateId")

                mrpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptClaim03.rdlc"

                mrpt.ReportViewer1.LocalReport.DataSources.Clear()
                mrpt.ReportViewer1.LocalReport.EnableExternalImages = True
                CurrentReportDataSource.Name = "DataSet20F" 'Name of the report dataset in our .RDLC file
                CurrentReportDataSource.Value = (dsRpt.Tables(0))

                mrpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

                CurrentReportDataSource2.Name = "DataSet1" 'Name of the report dataset in our .RDLC file
                ' If subClaim3 found no dental rows and no earlier table remains in dsRpt2,
                ' Tables(0) throws here and the warning above is shown instead of the report.
                CurrentReportDataSource2.Value = (dsRpt2.Tables(0))
                mrpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource2)

                If ClsLicense.strForTest = "1" Then
                    Exit Sub
                Else
                    mrpt.ShowDialog()
                End If

            Catch ex As Exception
                MessageBox.Show("ไม่มีข้อมูลทางทันตกรรม!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Exit Sub
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Builds the dental table in dsRpt2: one row per procedure, tooth and tooth area recorded in
    ''' n_dental for the visit, with description, tooth counts, price and the visit's dental total.
    ''' When there are no dental rows, dsRpt2 is left untouched.
    ''' </summary>
    Private Sub subClaim3()


        Dim dttoda As DataSet
        Dim sumpay As Double = 0
        ' Joins n_dental with the visit's procedures on both SEQ and procedure code for the price,
        ' and with l_icd9 for the description. C_TOOTH and C_AREA count non-empty tooth and area
        ' values within each group.
        dttoda = ClsBusiness.Lc_Business.SELECT_TABLE( _
                                         "A.PROCEDCODE,TOOTH,C.DESC_THA,B.SERVICEPRICE,COUNT(CASE WHEN IFNULL(TOOTH,'') <> '' THEN TOOTH END) AS C_TOOTH" _
                                        & ",COUNT(CASE WHEN IFNULL(TOOTH_AREA,'') <> '' THEN TOOTH_AREA END) AS C_AREA,TOOTH" _
                                         , " n_dental A JOIN m_procedure_opd B ON(A.SEQ = B.SEQ AND A.PROCEDCODE = B.PROCEDCODE)" _
                                         & " JOIN l_icd9 C ON(A.PROCEDCODE = C.CODE)" _
                                         , " WHERE A.SEQ = '" & SqlText(ModVariable.sSEQ) & "' AND B.STATUS_AF <> '8' GROUP BY A.PID,A.SEQ,A.PROCEDCODE,A.TOOTH,A.TOOTH_AREA  ")


        Dim dtpay As DataSet
        ' The IN subquery limits the sum to procedures that also appear in n_dental, so the total
        ' covers dental work only. For example, two dental procedures at 300 and 200 give 500.
        dtpay = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(SERVICEPRICE) AS SUm_PAY" _
                                 , " m_procedure_opd  " _
                                 , " WHERE SEQ = '" & SqlText(ModVariable.sSEQ) & "' AND STATUS_AF <> '8' AND (SEQ,PROCEDCODE) IN(SELECT SEQ,PROCEDCODE FROM n_dental) GROUP BY SEQ ")
        If dtpay.Tables(0).Rows.Count > 0 Then
            ' With no dental procedure rows the total stays 0.
            sumpay = dtpay.Tables(0).Rows(0).Item("SUm_PAY")
        End If


        If dttoda.Tables(0).Rows.Count > 0 Then

            Dim TheValues() As String
            Dim db As New DataTable
            db.Clear()

            Dim col_FIELD1 As New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim col_FIELD2 As New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim col_FIELD3 As New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim col_FIELD4 As New DataColumn("FIELD4", Type.GetType("System.String"))
            ' The fifth column is named "FEILD5", so a report field reading it must use that exact
            ' name.
            Dim col_FIELD5 As New DataColumn("FEILD5", Type.GetType("System.String"))
            Dim col_FIELD6 As New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim col_FIELD7 As New DataColumn("FIELD7", Type.GetType("System.String"))


            Dim col_FIELD8 As New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim col_FIELD9 As New DataColumn("FIELD9", Type.GetType("System.String"))
            Dim col_FIELD10 As New DataColumn("FIELD10", Type.GetType("System.String"))


            db.Columns.Add(col_FIELD1)
            db.Columns.Add(col_FIELD2)
            db.Columns.Add(col_FIELD3)
            db.Columns.Add(col_FIELD4)
            db.Columns.Add(col_FIELD5)
            db.Columns.Add(col_FIELD6)
            db.Columns.Add(col_FIELD7)

            db.Columns.Add(col_FIELD8)
            db.Columns.Add(col_FIELD9)
            db.Columns.Add(col_FIELD10)

            Try
                For i = 0 To dttoda.Tables(0).Rows.Count - 1

                    Dim row As DataRow = dttoda.Tables(0).Rows(i)
                    ' Removes an earlier dental table before the new one is added after the loop.
                    dsRpt2.Tables().Clear()
                    Dim r As DataRow
                    r = db.NewRow


                    r(0) = row("DESC_THA")
                    r(1) = row("TOOTH")
                    ' Zero counts come back as "0" and are printed blank, so only areas actually
                    ' recorded show a number.
                    If row("C_TOOTH") <> "0" Then
                        r(2) = row("C_TOOTH")
                    Else
                        r(2) = ""
                    End If
                    If row("C_AREA") <> "0" Then
                        r(3) = row("C_AREA")
                    Else
                        r(3) = ""
                    End If
                    r(4) = row("SERVICEPRICE")
                    ' The same visit total and its Thai words go on every row, so the report can
                    ' print them once from any row.
                    r(5) = sumpay
                    r(6) = ModEnCrypt.NumberToThaiWord(sumpay)

                    db.Rows.Add(r)
                Next


                dsRpt2.Tables.Add(db)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' No Handles clause is attached. It only runs subClaim3, which fills dsRpt2 and shows nothing.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs)
        subClaim3()
    End Sub

    ''' <summary>
    ''' Escapes a value for use inside single-quoted SQL literals. Every value concatenated into the
    ''' queries in this form passes through here first. Backslashes are doubled first, then single
    ''' quotes. For example, O'Neil becomes O''Neil and a\b becomes a\\b. Nothing becomes an empty
    ''' string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
End Class
