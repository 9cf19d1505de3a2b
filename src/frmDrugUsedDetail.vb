''' <summary>
''' Lists the patient services that dispensed one drug, either within a date range or for one lot
''' and withdrawal number, and totals the dispensed amounts. Load builds the grid columns and calls
''' ShowData, which picks one of two queries from dDate1, dD_ID, dLotNo and dWithdrawNo and passes
''' the rows to DisplayData. DisplayData fills one grid row per record, adds a closing total row and
''' accumulates the amounts in sumAll. When a withdrawal number is set, cmdProcess writes that total
''' back to the withdrawal record, so it relies on ShowData having run during Load.
''' </summary>
Public Class frmDrugUsedDetail

    Private Sub frmDrugUsedDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = Me.Text & " : " & dDNAME

        With ListView1
            ' ROWID and DATE_SERV get width 0 so they stay hidden; this column order must match
            ' the order in which DisplayData adds subitems, because subitems are placed by
            ' position.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 150, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        ShowData()

        cmdProcess.Visible = False

        ' The save button appears only with a withdrawal number, the same value that the lot-based
        ' query and the update in cmdProcess_Click filter on.
        If dWithdrawNo <> "" Then
            cmdProcess.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Prepares a value for a single-quoted SQL literal by doubling backslashes and single quotes,
    ''' so O'Neil becomes O''Neil; Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub ShowData()

        Dim ds As DataSet

        ' A non-empty dDate1 selects the date-range query, which keeps only rows with a lot number
        ' and sorts by AMOUNT+0 so amounts order as numbers; otherwise rows are matched by drug,
        ' lot and withdrawal number and sorted by service date and time.
        If dDate1 <> "" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,B.HN,CID,PRENAME,NAME,LNAME,A.DATE_SERV,A.SEQ,INSID,PDX,DESC_THAI,DIDSTD,DNAME,AMOUNT",
                                     "m_service A JOIN m_person B ON(A.PID = B.PID) JOIN m_drug_opd C ON(A.SEQ = C.SEQ) LEFT JOIN l_icd10 ON(PDX = CODE) ",
                                     "WHERE (A.STATUS_AF <> '8' AND C.STATUS_AF = '1') AND (A.DATE_SERV >= " & dDate1 & " AND A.DATE_SERV <= " & dDate2 & ") AND DIDSTD = '" & SqlText(dD_ID) & "' AND IFNULL(LOT_NO,'') <> ''  ORDER BY AMOUNT+0,DATE_SERV,CID ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,B.HN,CID,PRENAME,NAME,LNAME,A.DATE_SERV,A.SEQ,INSID,PDX,DESC_THAI,DIDSTD,DNAME,AMOUNT",
                                     "m_service A JOIN m_person B ON(A.PID = B.PID) JOIN m_drug_opd C ON(A.SEQ = C.SEQ) LEFT JOIN l_icd10 ON(PDX = CODE) ",
                                     "WHERE (A.STATUS_AF <> '8' AND C.STATUS_AF = '1') AND DIDSTD = '" & SqlText(dD_ID) & "' AND LOT_NO =  '" & SqlText(dLotNo) & "' AND WITHDRAW_NO = '" & SqlText(dWithdrawNo) & "'  ORDER BY DATE_SERV,TIME_SERV ")
        End If

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' The count is the number of query rows, so the total row that DisplayData appends is
            ' not counted.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If

    End Sub

    ''' <summary>
    ''' Running total of AMOUNT, built by DisplayData and saved as USED by cmdProcess_Click.
    ''' </summary>
    Dim sumAll As Integer

    Private Sub DisplayData(ByVal ds As DataSet)

        Dim strAry() As String = Nothing
        Dim dr As DataRow
        Dim strAns As String = ""
        Dim strA As String = ""
        Dim FULLNAME As String = ""
        Dim outstring As String = ""
        Dim dt As DataTable
        Dim lvItem As ListViewItem
        Dim FDATE As Date
        Dim strG As String = ""
        Dim strST As String = ""
        Dim CID As String = ""
        Dim HN As String = ""
        Dim DATE_SERV As String = ""

        dt = New DataTable
        dt.Clear()

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                If Not IsDBNull(dr("ROWID")) Then
                    lvItem = ListView1.Items.Add(dr("ROWID"))
                Else
                    lvItem = ListView1.Items.Add("")
                End If

                If Not IsDBNull(dr("PID")) Then
                    lvItem.SubItems.Add(dr("PID"))
                Else
                    lvItem.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("HN")) Then
                    lvItem.SubItems.Add(dr("HN"))
                Else
                    lvItem.SubItems.Add("-")
                End If

                ' If Decode throws, the cell shows an error text and the row is still added, so
                ' one bad record does not abort the list.
                If Not IsDBNull(dr("CID")) Then
                    Try
                        lvItem.SubItems.Add(Decode(dr("CID")))
                        CID = Decode(dr("CID"))
                    Catch ex As Exception
                        lvItem.SubItems.Add("ข้อมูลผิดพลาด")
                        CID = ""
                    End Try
                Else
                    lvItem.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("PRENAME")) Then
                    strAns = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                Try
                    lvItem.SubItems.Add(strAns & Decode(dr("NAME")) & " " & Decode(dr("LNAME")))
                    FULLNAME = strAns & Decode(dr("NAME")) & " " & Decode(dr("LNAME"))
                Catch ex As Exception
                    lvItem.SubItems.Add("ข้อมูลผิดพลาด")
                    FULLNAME = ""
                End Try

                If Not IsDBNull(dr("DATE_SERV")) Then
                    lvItem.SubItems.Add(dr("DATE_SERV"))
                    ' Converts the year to the Buddhist era before parsing: the + turns the
                    ' four-character year into a number, so 20230115 gives 2566 & "0115" =
                    ' "25660115", which is parsed as yyyyMMdd and shown as d MMM yyyy in the
                    ' current culture.
                    lvItem.SubItems.Add(Date.ParseExact((dr("DATE_SERV").ToString.Substring(0, 4) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    DATE_SERV = Date.ParseExact((dr("DATE_SERV").ToString.Substring(0, 4) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    lvItem.SubItems.Add("")
                    lvItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr("AMOUNT")) Then
                    lvItem.SubItems.Add(dr("AMOUNT"))
                Else
                    lvItem.SubItems.Add("0")
                End If

                sumAll = sumAll + CInt(dr("AMOUNT"))

            Next
            ListView1.EndUpdate()

            ' The first six cells are blank, so "รวม" falls under the visible service-date column
            ' and the formatted sum falls under the amount column.
            lvItem = ListView1.Items.Add("")
            lvItem.SubItems.Add("")
            lvItem.SubItems.Add("")
            lvItem.SubItems.Add("")
            lvItem.SubItems.Add("")
            lvItem.SubItems.Add("")
            lvItem.SubItems.Add("รวม")
            lvItem.SubItems.Add(sumAll.ToString("#,##0"))

        Catch ex As Exception
            ' Any failure in the loop shows the message titled Error002 and leaves the rows
            ' already added in the grid.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click

        ' Stores sumAll as USED on the withdrawal row for this drug, lot and withdrawal number.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = '" & sumAll & "'", " DRUG_ID = '" & SqlText(dD_ID) & "' AND LOT_NO = '" & SqlText(dLotNo) & "' AND WITHDRAW_NO = '" & SqlText(dWithdrawNo) & "'")

        MessageBox.Show("ปรับปรุงข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
End Class
