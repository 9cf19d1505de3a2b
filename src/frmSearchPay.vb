' Lists paid services for a chosen date or date range in a ListView and shows a count and a money
' total. On load, the form builds the list columns and then calls ShowData. ShowData picks one of
' two queries from the shared values sDATE_SERV2 and sDATE_SERV, then passes the result to
' DisplayData or clears the list. DisplayData fills one list row per data row and then appends a
' summary row holding the sum of ACTUALPAY.
Imports System.Data
Imports System.Globalization
Imports System.Windows.Forms

Public Class frmSearchPay
    Dim dsRpt As New DataSet
    Private CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Columns are added in a fixed order, and DisplayData adds subitems in that same order, so a
    ''' new or moved column must be matched there. Loading the form fills the list right away
    ''' through ShowData.
    ''' </summary>
    Private Sub frmSearchPay_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        With ListView1
            .Columns.Add("SEQ", 120, HorizontalAlignment.Center)
            .Columns.Add("PID", 80, HorizontalAlignment.Center)
            .Columns.Add("HN", 80, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("เวลา", 60, HorizontalAlignment.Center)
            .Columns.Add("สิทธิ", 150, HorizontalAlignment.Left)
            .Columns.Add("จำนวนเงิน", 100, HorizontalAlignment.Right)
            .Columns.Add("เลขที่ใบเสร็จ", 100, HorizontalAlignment.Center)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        Call ShowData()
    End Sub
    Dim ds2 As DataSet
    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor
        ' A non-empty sDATE_SERV2 selects a range: it is the lower bound and sDATE_SERV the upper
        ' bound. Both bounds are compared as text against DATE_SERV and TIME_SERV joined together.
        ' Otherwise only rows whose DATE_SERV equals sDATE_SERV are taken. Both queries drop
        ' STATUS_AF '8' and keep only rows with ACTUALPAY above zero.
        If sDATE_SERV2 <> "" Then
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_service A  JOIN m_person B ON(A.PID = B.PID) " & _
                                         "LEFT JOIN n_service_remark C ON(A.SEQ = C.SEQ) ", _
                          " WHERE ((CONCAT(A.DATE_SERV,TIME_SERV) >= '" & sDATE_SERV2 & "') AND " & _
                          " CONCAT(A.DATE_SERV,TIME_SERV) <= '" & sDATE_SERV & "') AND A.STATUS_AF <> '8'" & _
                          " AND ACTUALPAY > 0" & _
                          " ORDER BY A.DATE_SERV,TIME_SERV ")
        Else
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_service A  JOIN m_person B ON(A.PID = B.PID) " & _
                                    "LEFT JOIN n_service_remark C ON(A.SEQ = C.SEQ) ", _
                                   " WHERE (A.DATE_SERV = '" & sDATE_SERV & "' ) AND A.STATUS_AF <> '8'" & _
                                   " AND ACTUALPAY > 0" & _
                                   " ORDER BY A.DATE_SERV,TIME_SERV ")
        End If


        ' The count is formatted with a thousands separator, so 1234 rows shows as 1,234. An empty
        ' result clears any earlier rows, because DisplayData is not called then.
        If ds2.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds2)
            Label3.Text = "จำนวน " & ds2.Tables(0).Rows.Count.ToString("#,##0") & " คน"
        Else
            ListView1.Items.Clear()
            Label3.Text = "จำนวน 0 คน"
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' The first cell is SEQ and each following subitem fills the next column. Empty fields get an
    ''' empty cell so later values stay under their own headings.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As System.Data.DataSet)

        Dim parameters() As String = Nothing
        Dim nRow As DataRow
        Dim obj As ListViewItem


        Dim PID As String = ""
        Dim sPID As String = ""
        Dim sStartIcd9 As String = ""
        Dim TOTAL As Double = 0
        Try
            With ListView1
                .Items.Clear()
                .BeginUpdate()

                For I As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    nRow = ds.Tables(0).Rows(I)
                    obj = .Items.Add(nRow("SEQ"))
                    With obj

                        If nRow("PID") <> "" Then
                            .SubItems.Add(nRow("PID"))
                            sPID = CType(nRow("PID"), String)
                        Else
                            .SubItems.Add("")
                        End If
                        If nRow("HN") <> "" Then
                            .SubItems.Add(nRow("HN"))
                        Else
                            .SubItems.Add("")
                        End If

                        ' PID here holds the title text looked up from PRENAME, not a person id.
                        ' It is put directly in front of the decoded first name.
                        If Not (IsDBNull(nRow("PRENAME"))) Then
                            PID = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(nRow("PRENAME"))
                        End If

                        ' If decoding the name fails, only this cell shows an error text and the
                        ' row is still added.
                        Try
                            .SubItems.Add(PID & _
                                          Decode(nRow("NAME")) & " " & _
                                          Decode(nRow("LNAME")))

                        Catch ex As Exception
                            .SubItems.Add("มีข้อผิดพลาด!!!")

                        End Try


                        If nRow("DATE_SERV") <> "" Then
                            ' DATE_SERV is read as yyyyMMdd. The code adds 543 to its year and
                            ' joins the unchanged month and day before parsing with the current
                            ' culture. The shown year therefore depends on that culture's
                            ' calendar.
                            .SubItems.Add(Date.ParseExact(CDbl(nRow("DATE_SERV").ToString.Substring(0, 4)) + 543 & nRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        Else
                            .SubItems.Add("")
                        End If

                        If nRow("TIME_SERV") <> "" Then
                            ' TIME_SERV starts with hours and minutes, so "083015" is shown as
                            ' 08:30.
                            .SubItems.Add(nRow("TIME_SERV").ToString.Substring(0, 2) & ":" & nRow("TIME_SERV").ToString.Substring(2, 2))
                        Else
                            .SubItems.Add("")
                        End If

                        If nRow("INSTYPE") <> "" Then
                            .SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW2(nRow("INSTYPE")))
                        Else
                            .SubItems.Add("")
                        End If

                        If nRow("ACTUALPAY") <> "" Then
                            ' Amounts get two decimals and group separators, so 1500 shows as
                            ' 1,500.00.
                            .SubItems.Add(CDbl(nRow("ACTUALPAY")).ToString("#,##0.00"))
                        Else
                            .SubItems.Add("0.00")
                        End If

                        If Not (IsDBNull(nRow("BILL_BOOK"))) Then
                            If nRow("BILL_BOOK") <> "" Then
                                ' The receipt cell joins BILL_BOOK and BILL_NO with a slash. It is
                                ' filled only when BILL_BOOK is neither null nor empty.
                                .SubItems.Add(nRow("BILL_BOOK") & "/" & nRow("BILL_NO"))
                            Else
                                .SubItems.Add("")
                            End If
                        Else
                            .SubItems.Add("")
                        End If




                        ' Rows at even positions (0, 2, 4, ...) get a tinted background.
                        If obj.Index Mod 2 = 0 Then
                            obj.BackColor = Color.MintCream
                        End If
                        ' ACTUALPAY is summed for the footer. The query keeps only rows where it
                        ' is above zero.
                        TOTAL += CDbl(nRow("ACTUALPAY"))
                    End With
                Next
                .EndUpdate()
                ' The footer row is added after EndUpdate. Its six blank cells shift the label
                ' into the seventh column and the total into the amount column.
                obj = ListView1.Items.Add("")
                obj.SubItems.Add("")
                obj.SubItems.Add("")
                obj.SubItems.Add("")
                obj.SubItems.Add("")
                obj.SubItems.Add("")
                obj.SubItems.Add("รวม")
                obj.SubItems.Add(CDbl(TOTAL).ToString("#,##0.00"))

            End With

        Catch ex As Exception
            ' The message adds the last PID read, which helps locate the row that failed.
            MessageBox.Show(ex.Message & ":" & sPID & ":" & sStartIcd9, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
