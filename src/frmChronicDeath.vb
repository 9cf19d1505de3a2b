' Lists chronic-disease records from m_chronic whose discharge type is '03' and whose CID appears
' with status '003' in m_nhso_check, and lets the user pick one. Load builds the list columns and
' enables a timer; the first tick runs the query and then disables the timer, so the query runs
' once after Load returns. ShowDataDeath fetches the rows and passes them to DisplayData, which
' fills and colours the list. Double-clicking a row stores its first-column text in pPID and
' closes the form.
Imports System.Data
Imports System.Globalization

Public Class frmChronicDeath

    Private Sub frmChronicDeath_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The last three columns have width 0, so they are hidden from the user.
        With Me.ListView1
            .Columns.Add("PID", 80, HorizontalAlignment.Center)
            .Columns.Add("HN", 80, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("ที่อยู่", 200, HorizontalAlignment.Left)
            .Columns.Add("โรคเรื้อรัง", 200, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 120, HorizontalAlignment.Center)

            .Columns.Add("รับบริการที่", 200, HorizontalAlignment.Left)
            .Columns.Add("DX", 0, HorizontalAlignment.Left)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Left)
            .Columns.Add("hos", 0, HorizontalAlignment.Left)
        End With

        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True

        ' The query runs from the timer tick rather than here, so Load finishes before the data is
        ' fetched.
        Me.Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Setting the interval here matters only if the timer is enabled again, because the tick
        ' turns the timer off at its end.
        Me.Timer1.Interval = 100
        Cursor.Current = Cursors.WaitCursor
        ShowDataDeath()
        Cursor.Current = Cursors.Default
        Me.Timer1.Enabled = False
    End Sub

    Private Sub ShowDataDeath()
        Dim dsData As DataSet
        Dim vDate As String

        vDate = (CType(Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4), Double) - 543) & Lc_Business.MySQL_Sysdate().ToString().Substring(4, 4)

        ' The two STATUS_AF aliases separate the chronic record's status (STATUS_AF_X, used for
        ' colouring) from the person's status. LEFT JOINs keep chronic rows that have no matching
        ' person, home or disease-name row. Rows with STATUS_AF '8' are left out.
        dsData = Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_DIAG,A.CHRONIC,HOSP_DX,HOSP_RX,DATE_DISCH,A.TYPEDISCH,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_X,B.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,DESC_E,DESC_T", _
                                 "m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_chronic D ON(A.CHRONIC = D.CODE) ", _
                                 "WHERE A.STATUS_AF <> '8' AND CID IN(SELECT PERSON_ID FROM m_nhso_check WHERE STATUS = '003') AND TYPEDISCH = '03'  ORDER BY DATE_DIAG DESC,NAME,LNAME ")

        If dsData.Tables(0).Rows.Count > 0 Then
            Call DisplayData(dsData)
            ' The count is formatted with thousands separators, so 1234 rows shows as 1,234.
            Me.Label17.Text = "จำนวน " & dsData.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            Me.ListView1.Items.Clear()
            Me.Label17.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim str() As String
        Dim itmX As ListViewItem
        Dim pVn As String = ""
        Dim pRxDate As String = ""
        Dim pSmoke As String = ""
        Dim datediagX As Date = Date.ParseExact(Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Dim datedischX As Date
        Dim pDrink As String = Nothing
        Dim I As Integer
        Dim MaxRow As Integer = 0
        Dim iRows As Integer = 0
        Dim iPatients As Integer = 0
        Dim pDiagDX As String = ""
        Dim pDiagDXA As String = ""
        Dim pDateServ As String = ""
        Dim pMainHosp As String = ""
        Dim pLocatName As String = ""
        Dim pMainHospOLD As String = ""
        Dim pLocatNameOLD As String = ""
        Dim pUPDATE As String = ""

        Try
            Me.ListView1.Items.Clear()
            ' Repainting stays suspended until EndUpdate, after the loop.
            Me.ListView1.BeginUpdate()

            For I = 0 To ds.Tables(0).Rows.Count - 1
                Dim row As DataRow = ds.Tables(0).Rows(I)
                Dim vDateServ As String
                iRows = I + 1

                ' ROWID becomes the item text, so it fills the first column and is what
                ' SubItems(0) returns on double-click.
                If Not IsDBNull(row("ROWID")) Then
                    itmX = Me.ListView1.Items.Add(row("ROWID"))
                Else
                    itmX = ListView1.Items.Add("")
                End If

                '0
                If Not IsDBNull(row("PID")) Then
                    itmX.SubItems.Add(row("PID"))
                Else
                    itmX.SubItems.Add("-")
                End If

                '1
                If Not IsDBNull(row("HN")) Then
                    itmX.SubItems.Add(row("HN"))
                Else
                    itmX.SubItems.Add("-")
                End If

                '2
                If Not IsDBNull(row("DATE_DIAG")) Then
                    If row("DATE_DIAG") <> "" Then
                        ' The stored year is raised by 543 before parsing with the current
                        ' culture; for example, 20230115 becomes 25660115.
                        vDateServ = (CType(row("DATE_DIAG").ToString.Substring(0, 4), Double) + 543) & row("DATE_DIAG").ToString.Substring(4, 4)
                        datedischX = Date.ParseExact(vDateServ, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        ' CheckDate's result decides whether the formatted date or a fixed
                        ' invalid-date message goes into the cell.
                        If CheckDate(datedischX.ToString("dd/MM/yyyy")) Then
                            pDateServ = Date.ParseExact((CType(row("DATE_DIAG").ToString.Substring(0, 4), Double) + 543) & row("DATE_DIAG").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                            itmX.SubItems.Add(pDateServ)
                        Else
                            itmX.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                        End If

                    Else
                        pDateServ = ""
                        itmX.SubItems.Add("-")
                    End If
                Else
                    itmX.SubItems.Add("-")
                End If

                '3
                If Not IsDBNull(row("CHRONIC")) Then
                    ' The vICD10TH flag chooses the Thai description when it is "1" and the
                    ' English one otherwise.
                    If vICD10TH = "1" Then
                        pDiagDX = row("CHRONIC") & " (" & row("DESC_T") & ")"
                        itmX.SubItems.Add(pDiagDX)
                    Else
                        pDiagDX = row("CHRONIC") & " (" & row("DESC_E") & ")"
                        itmX.SubItems.Add(pDiagDX)
                    End If
                Else
                    pDiagDX = ""
                    itmX.SubItems.Add("")
                End If

                'Type Disch
                If Not IsDBNull(row("TYPEDISCH")) Then
                    itmX.SubItems.Add(row("TYPEDISCH"))
                Else
                    itmX.SubItems.Add("-")
                End If

                'Disch Date
                If Not IsDBNull(row("DATE_DISCH")) Then
                    If row("DATE_DISCH") <> "" Then
                        ' The raw value is parsed without the year shift for the check and then
                        ' reparsed with the 543 shift for display. Text that is not yyyyMMdd
                        ' throws here, and the outer handler then stops filling the remaining
                        ' rows.
                        datedischX = Date.ParseExact(row("DATE_DISCH"), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(datedischX.ToString("dd/MM/yyyy")) Then
                            itmX.SubItems.Add(Date.ParseExact((CType(row("DATE_DISCH").ToString.Substring(0, 4), Double) + 543) & row("DATE_DISCH").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        Else
                            itmX.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                        End If

                    Else
                        itmX.SubItems.Add("")
                    End If
                Else
                    itmX.SubItems.Add("-")
                End If

                '6
                If Not IsDBNull(row("D_UPDATE")) Then
                    Try
                        ' A value such as 20230115083000 becomes 25660115083000 before parsing. A
                        ' parse failure is caught here, so only this cell is left blank and the
                        ' loop goes on.
                        itmX.SubItems.Add(Date.ParseExact((CType(row("D_UPDATE").ToString.Substring(0, 4), Double) + 543) & row("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                    Catch ex As Exception
                        itmX.SubItems.Add("")
                    End Try

                    ' This extra blank cell is added only when D_UPDATE is present.
                    itmX.SubItems.Add("")
                Else
                    itmX.SubItems.Add("")
                End If

                ' Even-indexed rows get a light background. The checks below override it in order,
                ' so the last one that matches wins: area type 4, then a discharge type other than
                ' 03, then chronic status 0.
                If itmX.Index Mod 2 = 0 Then
                    itmX.BackColor = Color.MintCream
                End If
                If Not IsDBNull(row("TYPEAREA")) Then
                    If row("TYPEAREA") = "4" Then
                        itmX.BackColor = Color.LightPink
                    End If
                End If

                If Not IsDBNull(row("TYPEDISCH")) Then
                    If row("TYPEDISCH") <> "03" Then
                        itmX.BackColor = Color.Yellow
                    End If
                End If

                If Not IsDBNull(row("STATUS_AF_X")) Then
                    If row("STATUS_AF_X") = "0" Then
                        itmX.BackColor = Color.Orange
                    End If
                End If

            Next

            ListView1.EndUpdate()
        Catch ex As Exception
            ' Any unhandled exception in the loop, such as a failed date parse, ends the fill and
            ' shows the message under the title Error002.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        ' If several items are selected, each one overwrites pPID, so the last selected item's
        ' value is kept.
        For I As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim item As ListViewItem
            item = Me.ListView1.SelectedItems.Item(I)
            pPID = item.SubItems(0).Text
        Next
        ' The form closes even when nothing is selected, and in that case pPID keeps its earlier
        ' value.
        Me.Close()

    End Sub
End Class
