' Builds a Windows Forms report of priced service visits in a chosen date range, filtered by
' insurance type and optionally by station prefix, and lists them in ListView1 with totals.
' Clicking cmdProcSearch runs ShowData, which converts the picker dates, assembles the joins and
' WHERE text, and fetches rows through LC_Business.SELECT_TABLE. DisplayData then turns each row
' into one list item, looking up display names through LC_Business, colouring rows by position and
' station, and summing the price column. The three station check boxes behave as one exclusive
' choice, and double-clicking a row passes its row id to a detail dialog through the shared
' sROWID_NB.
Imports System.Globalization
Imports FenvaTro.ModEnCrypt
Imports FenvaTro.ModMain
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ModVariable
Imports System.Drawing

Public Class frmRptClaimChi

    ''' <summary>
    ''' Insurance type code for the current search; ShowData sets it on every run, to "4200" or "1".
    ''' </summary>
    Dim tmpINSTYPE As String = ""
    ''' <summary>
    ''' load
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmRptClaimChi_Load(sender As Object, e As EventArgs) Handles MyBase.Load



        ' Column order must match the order in which DisplayData adds subitems. Columns of width 0
        ' (SEQ, HN, sex, amount paid, receipt number) still hold data but are hidden.
        With ListView1
            .Columns.Add("", 25, HorizontalAlignment.Center)
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 80, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("คำนำหน้า", 80, HorizontalAlignment.Right)
            .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 60, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("เวลา", 60, HorizontalAlignment.Center)
            .Columns.Add("ค่าบริการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ชำระเงิน", 0, HorizontalAlignment.Right)
            .Columns.Add("สิทธิ", 150, HorizontalAlignment.Center)
            .Columns.Add("เลขที่ใบเสร็จ", 0, HorizontalAlignment.Center)
            .Columns.Add("REP No.", 100, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการหลัก", 250, HorizontalAlignment.Left)
            .Columns.Add("หมายเหตุ", 250, HorizontalAlignment.Left)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub

    ''' <summary>
    ''' The only entry point for loading data; the list stays empty until the button is pressed.
    ''' </summary>
    Private Sub cmdProcSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcSearch.Click
        Call ShowData()
    End Sub

    Private Sub ShowData()

        Cursor.Current = Cursors.WaitCursor

        Dim sSql As String = ""
        Dim ds As DataSet

        Dim sYear As String
        Dim strAddBook As String = ""

        Dim DateS As String
        Dim DateL As String
        Dim sQuery As String
        Dim sFields As String
        Dim sORDER As String
        Dim sStation As String

        ' Picker values are formatted in the current culture, so the year here is the picker's
        ' year, which is 543 above the year stored in DATE_SERV.
        DateS = DateTimePicker1.Value.ToString("yyyyMMdd")
        DateL = DateTimePicker2.Value.ToString("yyyyMMdd")
        sYear = ""
        sStation = ""

        'หาว่าเลือกสิทธิอะไร
        If optSSS.Checked = True Then
            ' "4200" is later matched exactly, while "1" is matched as a prefix with LIKE, so any
            ' type beginning with 1 is included.
            tmpINSTYPE = "4200"
        Else
            tmpINSTYPE = "1"
        End If

        ' Subtracts 543 from the year part and keeps month and day. Example: "25670315" becomes
        ' "2024" & "0315" = "20240315", the form compared against A.DATE_SERV.
        DateS = DateS.ToString.Substring(0, 4) - 543 & DateS.ToString.Substring(4, 4)
        DateL = DateL.ToString.Substring(0, 4) - 543 & DateL.ToString.Substring(4, 4)

        ' The click handlers keep exactly one box checked after any click. If none is checked,
        ' sStation stays empty and no station filter applies.
        If CheckBox1.Checked = True Then
            'ทั้งหมด
            sStation = ""
        Else
            If CheckBox2.Checked = True Then
                sStation = " AND ec.STATION LIKE 'A%' "
            Else
                If CheckBox3.Checked = True Then
                    sStation = " AND ec.STATION LIKE 'C%' "

                End If
            End If
        End If


        If optSSS.Checked = True Then
            sFields = "CHI_ROWID,B.SEX,A.SEQ,A.PID,A.HN,PRENAME,NAME,LNAME,BIRTH,A.DATE_SERV,TIME_SERV,PRICE,ACTUALPAY,INSTYPE,BILL_BOOK,BILL_NO,REP,CHECKCODE,ec.STATION,ec.HMAIN"
            ' Only this branch inner-joins l_sso_station on A.MAIN, so services whose MAIN has no
            ' match there are dropped. The left join to m_chi_rep_a supplies STATION, HMAIN, REP
            ' and CHECKCODE, which may be null.
            sQuery = "m_service A " & _
                   " JOIN m_person B ON(A.PID = B.PID)" & _
                   " JOIN l_sso_station ss ON(A.MAIN = ss.HMAIN)" & _
                   " LEFT JOIN l_icd10 ON(PDX = CODE)" & _
                   " LEFT JOIN n_service_remark D ON(A.SEQ = D.SEQ)" & _
                   " LEFT JOIN m_chi_rep_a ec ON(A.SEQ = ec.INVNO)"
            ' PRICE+0 forces a numeric comparison so zero-priced visits are excluded. Rows flagged
            ' STATUS_AF '8' on either the service or the person are left out. The date bounds are
            ' inclusive string comparisons on yyyyMMdd text.
            sORDER = " WHERE A.PRICE+0 > 0 AND (A.DATE_SERV >= '" & DateS & "' AND A.DATE_SERV <= '" & DateL & "') AND (A.STATUS_AF <> '8' AND B.STATUS_AF <> '8') " & strAddBook & sSql & sStation & sYear & " AND INSTYPE = '" & tmpINSTYPE & "' "
            ds = LC_Business.SELECT_TABLE(sFields, sQuery, sORDER)
        Else
            sFields = "CHI_ROWID,B.SEX,A.SEQ,A.PID,A.HN,PRENAME,NAME,LNAME,BIRTH,A.DATE_SERV,TIME_SERV,PRICE,ACTUALPAY,INSTYPE,BILL_BOOK,BILL_NO,REP,CHECKCODE,ec.STATION,ec.HMAIN"
            sQuery = "m_service A " & _
                   " JOIN m_person B ON(A.PID = B.PID)" & _
                   " LEFT JOIN l_icd10 ON(PDX = CODE)" & _
                   " LEFT JOIN n_service_remark D ON(A.SEQ = D.SEQ)" & _
                   " LEFT JOIN m_chi_rep_a ec ON(A.SEQ = ec.INVNO)"
            sORDER = " WHERE A.PRICE+0 > 0 AND (A.DATE_SERV >= '" & DateS & "' AND A.DATE_SERV <= '" & DateL & "') AND (A.STATUS_AF <> '8' AND B.STATUS_AF <> '8') " & strAddBook & sSql & sStation & sYear & " AND INSTYPE LIKE '" & tmpINSTYPE & "%' "
            ds = LC_Business.SELECT_TABLE(sFields, sQuery, sORDER)
        End If

        ' The label shows the row count. On an empty result the old list is cleared here, because
        ' DisplayData is not called.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
        Else
            ListView1.Items.Clear()
            Label3.Text = "จำนวน 0 คน"
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Fills ListView1 from the first table of ds, one item per row, in the column order set in
    ''' Load, then totals the price column into lblSumPayAll.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim StatusName As String = ""
        Dim iNo As Integer
        Dim sTemp As String = ""
        Dim sYear As String = ""
        Dim date_serv As Date
        Dim cnvDate As String
        Dim zyear As Integer
        Dim zmonth As Integer
        Dim zday As Integer
        Dim age As String
        Dim values() As String = Nothing
        iNo = 0

        ' Image index 0 is used when SEX is "1" and index 1 otherwise, so ImageList1 needs at
        ' least two images.
        ListView1.SmallImageList = ImageList1

        Try
            Dim Item As ListViewItem
            Dim row As DataRow
            With ListView1
                .Items.Clear()
                .BeginUpdate()
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    row = ds.Tables(0).Rows(i)
                    ' The item text (SubItems(0)) is CHI_ROWID, or empty when it is null. The
                    ' double-click handler reads this value.
                    If IsDBNull(row.Item("CHI_ROWID")) = False Then
                        If row.Item("SEX") = "1" Then
                            Item = .Items.Add(row.Item("CHI_ROWID"), 0)
                        Else
                            Item = .Items.Add(row.Item("CHI_ROWID"), 1)
                        End If
                    Else
                        If row.Item("SEX") = "1" Then
                            Item = .Items.Add("", 0)
                        Else
                            Item = .Items.Add("", 1)
                        End If
                    End If
                    ' sTemp and sYear keep the last SEQ and PID seen, so the error message can
                    ' point to the row being processed.
                    If row.Item("SEQ") <> "" Then
                        Item.SubItems.Add(row.Item("SEQ"))
                        sTemp = row.Item("SEQ")
                    Else
                        'SEQ มันสำคัญ ต่อไปต้องเป็น String เสมอ ไม่ให้เป็น course !!!!!
                        Item.SubItems.Add("")
                    End If
                    If row.Item("PID") <> "" Then
                        Item.SubItems.Add(row.Item("PID"))
                        sYear = row.Item("PID")
                    Else
                        Item.SubItems.Add("")
                    End If
                    If row.Item("HN") <> "" Then
                        Item.SubItems.Add(row.Item("HN"))
                    Else
                        Item.SubItems.Add("")
                    End If
                    If IsDBNull(row.Item("PRENAME")) = False Then
                        StatusName = LC_Business.SELECT_NAME_PRENAME(row.Item("PRENAME"))


                        Item.SubItems.Add(StatusName)
                    Else
                        Item.SubItems.Add("")
                    End If

                    Try
                        ' Both name parts pass through Decode. If either call throws, a
                        ' placeholder is shown for that row and the loop continues.
                        Item.SubItems.Add(Decode(row.Item("NAME")) & " " & Decode(row.Item("LNAME")))
                    Catch ex As Exception
                        Item.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try

                    If row.Item("SEX") = "1" Then
                        Item.SubItems.Add("ชาย")
                    Else
                        Item.SubItems.Add("หญิง")
                    End If

                    If IsDBNull(row.Item("BIRTH")) = True Then
                        Item.SubItems.Add("ไม่มีข้อมูล")
                    Else
                        If row.Item("BIRTH") <> "" Then
                            ' Adds 543 to the stored year before parsing in the current culture,
                            ' the reverse of the shift in ShowData. Example: "19800101" becomes
                            ' 2523 & "0101" = "25230101".
                            cnvDate = row.Item("BIRTH").ToString.Substring(0, 4) + 543 & row.Item("BIRTH").ToString.Substring(4, 4)
                            date_serv = Date.ParseExact(cnvDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            If CheckDate(date_serv.ToString("dd/MM/yyyy")) = True Then
                                date_serv = Date.ParseExact(cnvDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                zyear = 0
                                zmonth = 0
                                zday = 0
                                age = Nothing
                                If date_serv < Date.Now Then
                                    ' Treats the elapsed ticks as a date counted from year 1, so
                                    ' Year-1 gives whole years. Example: about 10 years and 2
                                    ' months elapsed gives Year 11, so zyear is 10. Leap days make
                                    ' this approximate.
                                    Dim diff As TimeSpan = Date.Now - date_serv
                                    Dim diffDate As New DateTime(diff.Ticks)
                                    zyear = diffDate.Year - 1
                                    zmonth = diffDate.Month - 1
                                    zday = diffDate.Day - 1
                                    age = zyear.ToString & " ปี " & zmonth.ToString & " เดือน " & zday.ToString & " วัน "
                                Else
                                    age = "วันเดือนปีเกิดไม่ถูกต้อง"
                                End If
                                ' Only the whole-year figure goes into the age column. A future
                                ' birth date leaves zyear at 0.
                                Item.SubItems.Add(zyear)
                            Else
                                Item.SubItems.Add("")
                            End If
                        Else
                            Item.SubItems.Add("ไม่มีข้อมูล")
                        End If
                    End If

                    If row.Item("DATE_SERV") <> "" Then
                        ' DATE_SERV gets the same +543 year shift, then is shown as "d MMM yyyy"
                        ' in the current culture.
                        Item.SubItems.Add(Date.ParseExact(row.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & row.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        Item.SubItems.Add("")
                    End If

                    If row.Item("TIME_SERV") <> "" Then
                        ' Turns a four-digit HHmm value into HH:mm. For example, "0930" becomes
                        ' "09:30".
                        Item.SubItems.Add(row.Item("TIME_SERV").ToString.Substring(0, 2) & ":" & row.Item("TIME_SERV").ToString.Substring(2, 2))
                    Else
                        Item.SubItems.Add("")
                    End If

                    If row.Item("PRICE") <> "" Then
                        Item.SubItems.Add(CDbl(row.Item("PRICE")).ToString("#,##0.00"))
                    Else
                        Item.SubItems.Add("0.00")
                    End If
                    If row.Item("ACTUALPAY") <> "" Then
                        Item.SubItems.Add(CDbl(row.Item("ACTUALPAY")).ToString("#,##0.00"))
                    Else
                        Item.SubItems.Add("0.00")
                    End If

                    If row.Item("INSTYPE") <> "" Then
                        Item.SubItems.Add(LC_Business.SELECT_NAME_INSTYPE_NEW(row.Item("INSTYPE")))
                    Else
                        Item.SubItems.Add("")
                    End If

                    If IsDBNull(row.Item("BILL_BOOK")) = False Then
                        If row.Item("BILL_BOOK") <> "" Then
                            ' Joins book and number as "book/number", for example "12/345". With
                            ' no book, only the number is shown.
                            Item.SubItems.Add(row.Item("BILL_BOOK") & "/" & row.Item("BILL_NO"))
                        Else
                            Item.SubItems.Add(row.Item("BILL_NO"))
                        End If
                    Else
                        If IsDBNull(row.Item("BILL_NO")) = False Then
                            Item.SubItems.Add(row.Item("BILL_NO"))
                        Else
                            Item.SubItems.Add("")
                        End If
                    End If

                    If IsDBNull(row.Item("REP")) = False Then
                        Item.SubItems.Add(row.Item("REP"))
                    Else
                        Item.SubItems.Add("")
                    End If

                    If IsDBNull(row.Item("HMAIN")) = False Then
                        Item.SubItems.Add(LC_Business.SELECT_NAME_HOSPITAL(row.Item("HMAIN")))
                    Else
                        Item.SubItems.Add("")
                    End If

                    If IsDBNull(row.Item("CHECKCODE")) = False Then
                        Item.SubItems.Add(row.Item("CHECKCODE"))
                    Else
                        Item.SubItems.Add("")
                    End If

                    ' Even-indexed rows get a light stripe. The station colour below overrides it.
                    If Item.Index Mod 2 = 0 Then
                        Item.BackColor = Color.MintCream
                    End If

                    ' Only the first character of STATION is checked: "A" gives green and "C"
                    ' gives pink, matching the A% and C% filters.
                    If IsDBNull(row.Item("STATION")) = False Then
                        If row.Item("STATION").ToString.Substring(0, 1) = "A" Then
                            Item.BackColor = Color.LightGreen
                        ElseIf row.Item("STATION").ToString.Substring(0, 1) = "C" Then
                            Item.BackColor = Color.LightPink
                        End If
                    End If

                    iNo = iNo + CDbl(row.Item("ACTUALPAY"))
                Next
                .EndUpdate()
            End With
        Catch ex As Exception
            ' Shows the error with the last PID and SEQ read, then leaves before the total is
            ' calculated, so lblSumPayAll keeps its previous text.
            MessageBox.Show(ex.Message & ":" & sYear & ":" & sTemp, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        'หา sum
        lblSumPayAll.Text = "0.00"
        Dim nSumPayAll As Double
        For i As Integer = 0 To ListView1.Items.Count - 1
            ' SubItems(10) is the price column ("ค่าบริการ"), counting the item text as index 0.
            ' The formatted text is converted back to a number to build the total.
            nSumPayAll = nSumPayAll + ListView1.Items(i).SubItems(10).Text
        Next
        lblSumPayAll.Text = nSumPayAll.ToString("#,##0.00")

    End Sub

    ''' <summary>
    ''' This handler and the two below force the clicked box on and the other two off, so the boxes
    ''' act as one exclusive choice.
    ''' </summary>
    Private Sub CheckBox1_Click(sender As System.Object, e As System.EventArgs) Handles CheckBox1.Click
        CheckBox1.Checked = True
        CheckBox2.Checked = False
        CheckBox3.Checked = False

    End Sub

    Private Sub CheckBox2_Click(sender As System.Object, e As System.EventArgs) Handles CheckBox2.Click
        CheckBox1.Checked = False
        CheckBox2.Checked = True
        CheckBox3.Checked = False

    End Sub

    Private Sub CheckBox3_Click(sender As System.Object, e As System.EventArgs) Handles CheckBox3.Click
        CheckBox1.Checked = False
        CheckBox2.Checked = False
        CheckBox3.Checked = True

    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As System.EventArgs) Handles ListView1.DoubleClick

        ' If several rows are selected, the last one wins.
        For item As Integer = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems(item)
                sROWID_NB = .SubItems(0).Text
            End With
        Next
        ' Rows with a null CHI_ROWID have empty text, so no dialog opens for them.
        If sROWID_NB <> "" Then
            Dim dlg As New frmSSOPerror
            Call dlg.ShowDialog()
        End If
        ' Cleared after the dialog closes, so the shared value is only set while the dialog is
        ' open.
        sROWID_NB = ""
    End Sub

End Class
