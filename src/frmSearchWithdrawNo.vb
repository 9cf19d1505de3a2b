''' <summary>
''' Lists withdrawal slips, or drug receipts, in a five-column ListView so the user can pick one,
''' with the shared flag dDrugWithdraw choosing both the list and what a click does. Load builds the
''' columns and starts Timer1, whose single tick fills the list after the form appears. Each loader
''' queries its table and passes the rows to DisplayData, which expects the columns WITHDRAW_NO,
''' PAPER_NO, TYPE_OUT, DATE_OUT, PROVIDER and STATUS_AF. A click either marks the picked slip
''' received and reloads, or stores its number in dRegisNO and closes the form.
''' </summary>
Public Class frmSearchWithdrawNo

    Private Sub frmSearchWithdrawNo_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        With ListView1
            .Columns.Add("เลขที่การเบิก", 100, HorizontalAlignment.Center)       '0
            .Columns.Add("เลขที่ใบใบเบิก", 100, HorizontalAlignment.Center)      '1
            .Columns.Add("ประเภทการเบิก", 150, HorizontalAlignment.Center)     '2
            .Columns.Add("วันที่เบิก", 100, HorizontalAlignment.Center)        '3
            .Columns.Add("ผู้เบิก", 150, HorizontalAlignment.Center)             '4
        End With
        With Me.ListView1
            .View = View.Details
            .GridLines = True
        End With
        ' The tick disables the timer, so loading runs once, after Load returns.
        Timer1.Enabled = True
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        Cursor.Current = Cursors.WaitCursor
        ' "1" lists all slips, "2" lists receipts, and any other value lists only slips with
        ' STATUS_AF '1'.
        If dDrugWithdraw = "1" Then '()จากหน้าจัดการการเบิกยา
            Call ShowData()
        ElseIf dDrugWithdraw = "2" Then '()จากหน้าบันทึกการรับยา (frmDrugInput)
            Call ShowDataIn()
        Else
            Call ShowData2()
        End If
        Cursor.Current = Cursors.Default
        Timer1.Enabled = False
    End Sub
    Private Sub ShowData()
        Dim ds As DataSet
        ' Newest date first, with ROWID breaking ties within the same date.
        ds = Lc_Business.SELECT_TABLE("*", " d_withdraw_no", "ORDER BY DATE_OUT DESC,ROWID DESC")

        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds) 'Show ลง ListView
            Me.Label14.Text = "จำนวน " + ds.Tables(0).Rows.Count.ToString("#,##0") + " รายการ"
        Else
            Me.Label14.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    Private Sub ShowData2()
        Dim ds As DataSet
        ' Only slips not yet received (STATUS_AF '1') are listed, so after ListView1_Click marks a
        ' slip '2' and calls this again, that slip leaves the list.
        ds = Lc_Business.SELECT_TABLE("*", " d_withdraw_no", " WHERE STATUS_AF = '1' ORDER BY DATE_OUT DESC,ROWID DESC")

        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds) 'Show ลง ListView
            Me.Label14.Text = "จำนวน " + ds.Tables(0).Rows.Count.ToString("#,##0") + " รายการ"
        Else
            ListView1.Items.Clear()
            Me.Label14.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    ''' <summary>
    ''' The receipts into the inner store, for frmDrugInput, newest first in the same columns: the
    ''' number, the document number, the type, the date received and the sender; a confirmed one is
    ''' green.
    ''' </summary>
    Private Sub ShowDataIn()
        Me.Text = "ค้นหาข้อมูลการรับยาและเวชภัณฑ์"
        Dim headers() As String = {"เลขที่ลงรับ", "เลขที่ใบลงรับ", "ประเภทการรับ", "วันที่รับ", "รับจาก"}
        For i As Integer = 0 To headers.Length - 1
            ListView1.Columns(i).Text = headers(i)
        Next
        ' The aliases reuse DisplayData's column names, and IFNULL makes TYPE_OUT and PROVIDER
        ' non-null for it. ELT picks the label by the largest TYPE_IN on the receipt: 2 gives the
        ' second label, and a missing or out-of-range value gives ''. STATUS_AF is '2' once STAFF
        ' is filled in, which colours the row green.
        Dim ds As DataSet = ClsDataAccess.Query(ClsDataAccess.Conn(), "SELECT A.REGIS_NO AS WITHDRAW_NO,MAX(B.PAPER_NO) AS PAPER_NO,IFNULL(ELT(MAX(B.TYPE_IN),'รับจาก CUP/ซื้อเอง','รับจากการยืม','รับจากการคืน'),'') AS TYPE_OUT," &
                                                "A.DATE_IN AS DATE_OUT,IFNULL(A.RECEIVE_FROM,'') AS PROVIDER,IF(IFNULL(A.STAFF,'') = '','1','2') AS STATUS_AF " &
                                                "FROM d_input_no A LEFT JOIN d_drug_in B ON(A.REGIS_NO = B.REGIS_NO) GROUP BY A.REGIS_NO ORDER BY DATE_OUT DESC,A.ROWID DESC")
        Call DisplayData(ds)
        Me.Label14.Text = "จำนวน " + ds.Tables(0).Rows.Count.ToString("#,##0") + " รายการ"
    End Sub
    ''' <summary>
    ''' Rebuilds the list from the first table of ds, one item per row; if a row throws, the error
    ''' is shown and any rows already added stay in the list.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Try

            Dim str() As String = Nothing
            Dim item As ListViewItem
            Dim i As Integer
            Dim index As String = ""
            Dim dr As DataRow
            ListView1.Items.Clear()
            Me.ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i) 'แถวข้อมูลที่ i
                index = (i + 1).ToString

                item = ListView1.Items.Add(dr("WITHDRAW_NO"))  'คอลัมม์ที่ 0 เลขที่การเบิก
                If Not IsDBNull(dr("PAPER_NO")) Then
                    item.SubItems.Add(dr("PAPER_NO"))   'คอลัมม์ที่ 1 เลขที่ใบเบิก
                Else
                    item.SubItems.Add("")
                End If

                ' In receipt mode, TYPE_OUT is already a label. For slips it is a code from 1 to 4
                ' that is turned into a label here.
                If dDrugWithdraw = "2" Then
                    item.SubItems.Add(dr("TYPE_OUT")) 'ประเภทการรับ
                ElseIf Not IsDBNull(dr("TYPE_OUT")) Then
                    If dr("TYPE_OUT") = "1" Then
                        item.SubItems.Add("เข้าคลังยาภายนอก") 'คอลัมม์ที่ 2 ประเภทการเบิก
                    ElseIf dr("TYPE_OUT") = "2" Then
                        item.SubItems.Add("เบิกใช้สาธารณะ") 'คอลัมม์ที่ 2 ประเภทการเบิก
                    ElseIf dr("TYPE_OUT") = "3" Then
                        item.SubItems.Add("ให้ยืม") 'คอลัมม์ที่ 2 ประเภทการเบิก
                    ElseIf dr("TYPE_OUT") = "4" Then
                        item.SubItems.Add("เบิกคืน") 'คอลัมม์ที่ 2 ประเภทการเบิก
                    End If
                Else
                    item.SubItems.Add("")
                End If

                If dr("DATE_OUT") <> "" Then
                    ' Only the first eight characters are used, with 543 added to the year first:
                    ' "20240315" becomes "25670315", which is parsed as yyyyMMdd in the current
                    ' culture and shown as "d MMM yyyy".
                    item.SubItems.Add(DateTime.ParseExact((CDbl(dr("DATE_OUT").ToString.Substring(0, 4)) + 543) & dr("DATE_OUT").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))  'คอลัมม์ที่ 3 วันที่เบิก
                Else
                    item.SubItems.Add("")
                End If

                If dDrugWithdraw = "2" Then
                    ' In receipt mode PROVIDER is shown as stored. For slips it is looked up
                    ' through SELECT_NAME_PROVIDER.
                    item.SubItems.Add(dr("PROVIDER")) 'รับจาก
                ElseIf Not IsDBNull(dr("PROVIDER")) Then
                    item.SubItems.Add(Lc_Business.SELECT_NAME_PROVIDER(dr("PROVIDER"))) 'คอลัมม์ที่ 4 ผู้เบิก
                Else
                    item.SubItems.Add("")
                End If

                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If

                ' Runs after the striping, so a received row is green even on an even index.
                If dr("STATUS_AF") = "2" Then '2 ลงรับยาแล้ว
                    item.BackColor = Color.YellowGreen
                End If

            Next
            Me.ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Dim i As Integer = 0
        If dDrugWithdraw = "" Then
            ' Opened from the menu, the list holds the withdrawals not yet received: the one picked is
            ' taken into the outer store, its slip and lines marked received (STATUS_AF '2').
            If ListView1.SelectedItems.Count > 0 AndAlso MessageBox.Show("ยืนยันการลงรับใบเบิกเลขที่ " & ListView1.SelectedItems(0).Text & " เข้าคลังยาภายนอกใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' The LEFT JOIN lets a slip with no lines in d_drug_withdraw still be marked.
                DialogExec("UPDATE d_withdraw_no A LEFT JOIN d_drug_withdraw B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) SET A.STATUS_AF = '2',B.STATUS_AF = '2' WHERE A.WITHDRAW_NO = @p0", ListView1.SelectedItems(0).Text)
            End If
            ' The list is reloaded whether or not the user confirmed.
            Call ShowData2()
            Exit Sub
        End If
        ' If several items are selected, the last one ends up in dRegisNO. If none is selected,
        ' dRegisNO is left unchanged and the form still closes.
        For i = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems.Item(i)
                dRegisNO = .SubItems(0).Text
            End With
        Next
        Me.Close()
    End Sub

End Class
