' Records breast-screening results for the current person (pPID) in the m_specialpp table and
' lists that person's earlier screening records. On load the form sets up both list views and
' starts a timer whose first tick fills ListView2 with the history. The user picks a staff-exam
' result (opt1_*) and a self-exam result (opt2_*), and cmdDrugAdd turns the pair into one code,
' shown as the only pending row in ListView1. cmdSAVE inserts each pending code not already stored
' for the same person and date, then reloads the history.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing

Public Class frmBreastPP

    ''' <summary>
    ''' Holds the code SaveData picked and cmdDrugAdd displays; it keeps its previous value when no
    ''' option branch matches.
    ''' </summary>
    Dim tmpCODE1 As String = ""
    Dim tmpCODE2 As String = ""

    Private Sub frmBreastPP_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย ", 700, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' ROWID and DATE_SERV get width 0, so they are hidden but still hold values in the
            ' order DisplayData adds subitems.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("สถานที่", 80, HorizontalAlignment.Center)
            .Columns.Add("รหัสบริการ", 100, HorizontalAlignment.Left)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Defers the query until the form is shown; disabling the timer afterwards makes the load run
    ''' once.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        Call Showdata()
        Timer1.Enabled = False
    End Sub
    ''' <summary>
    ''' Doubles backslashes and single quotes so a value can sit inside a single-quoted SQL literal,
    ''' e.g. O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(Replace(value, "\", "\\"), "'", "''")
    End Function
    Private Sub Showdata()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        ' The 1B003 prefix matches all eight codes SaveData can produce; STATUS_AF '8' rows are
        ' left out and the newest service date comes first.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_specialpp ", " WHERE PID = '" & SqlText(pPID) & "' AND PPSPECIAL LIKE '1B003%' " & " AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
        Else
            ListView1.Items.Clear()

        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim DataRecord As String()
        Dim dr As DataRow
        Dim li As ListViewItem
        Dim Lst_ROWID As String = ""
        Dim i As Integer
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                li = ListView2.Items.Add(dr("ROWID"))

                If Not IsDBNull(dr("DATE_SERV")) Then
                    li.SubItems.Add(dr("DATE_SERV"))
                    ' DATE_SERV is read as yyyyMMdd, and 543 is added to the year before parsing
                    ' with the current culture, reversing the subtraction in cmdSAVE; e.g.
                    ' "20240115" is parsed as "25670115".
                    li.SubItems.Add(Date.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    li.SubItems.Add("")
                    li.SubItems.Add("")
                End If
                If Not IsDBNull(dr("SERVPLACE")) Then
                    ' "1" means inside the unit and "2" outside; any other value leaves the cell
                    ' blank, while a null shows as not recorded.
                    If dr("SERVPLACE") = "1" Then
                        li.SubItems.Add("ในหน่่วย")
                    ElseIf dr("SERVPLACE") = "2" Then
                        li.SubItems.Add("นอกหน่วย")
                    Else
                        li.SubItems.Add("")
                    End If
                Else
                    li.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr("PPSPECIAL")) Then
                    li.SubItems.Add(dr("PPSPECIAL"))
                    li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(dr("PPSPECIAL")))
                Else
                    li.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr("PROVIDER")) Then
                    li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dr("PROVIDER")))
                Else
                    li.SubItems.Add("ไม่บันทึก")
                End If

                ' Even-indexed rows get a stripe colour, but rows with STATUS_AF 0 are then
                ' overwritten with orange because that check runs second.
                If (li.Index Mod 2 = 0) Then 'เลขคู่ style Striped Rows
                    li.BackColor = Color.MintCream
                End If

                If dr("STATUS_AF") = 0 Then
                    li.BackColor = System.Drawing.Color.Orange
                End If

            Next
            ListView2.EndUpdate()
            ' Column 5 is the description column, sized to its longest text.
            ListView2.AutoResizeColumn(5, ColumnHeaderAutoResizeStyle.ColumnContent)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdDrugAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdDrugAdd.Click
        Dim li As ListViewItem
        Dim I As Integer
        ' Both option groups must have a choice, because the code depends on the pair.
        If opt1_1.Checked = False And opt1_2.Checked = False Then
            MessageBox.Show("กรุณาเลือกผลการตรวจโดยเจ้าหน้าที่ก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If opt2_1.Checked = False And opt2_2.Checked = False And opt2_3.Checked = False And opt2_4.Checked = False Then
            MessageBox.Show("กรุณาเลือกผลการตรวจด้วยตัวเองก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Clearing first keeps exactly one pending code in ListView1.
        ListView1.Items.Clear()
        Call SaveData()
        li = New ListViewItem

        ' With item styling off, each subitem's back colour must be set separately, as the loop
        ' below does.
        li.UseItemStyleForSubItems = False

        li.Text = tmpCODE1
        li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE1))

        ListView1.Items.Add(li)

        ' The only item sits at index 0, so the pending row is always painted Honeydew.
        For I = 0 To ListView1.Items.Count - 1
            If li.Index Mod 2 = 0 Then 'เลขคู่ style Striped Rows
                li.BackColor = Color.Honeydew
                li.SubItems(0).BackColor = Color.Honeydew
                li.SubItems(1).BackColor = Color.Honeydew
            End If
        Next

        ListView1.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.ColumnContent)

    End Sub
    Private Sub SaveData()
        ' Staff result 1 maps self-exam options 1–4 to 1B0030–1B0033, and staff result 2 maps them
        ' to 1B0034–1B0037; e.g. opt1_2 with opt2_3 gives 1B0036.
        If opt1_1.Checked = True Then
            If opt2_1.Checked = True Then
                tmpCODE1 = "1B0030"
            ElseIf opt2_2.Checked = True Then
                tmpCODE1 = "1B0031"
            ElseIf opt2_3.Checked = True Then
                tmpCODE1 = "1B0032"
            ElseIf opt2_4.Checked = True Then
                tmpCODE1 = "1B0033"
            End If
        End If
        If opt1_2.Checked = True Then
            If opt2_1.Checked = True Then
                tmpCODE1 = "1B0034"
            ElseIf opt2_2.Checked = True Then
                tmpCODE1 = "1B0035"
            ElseIf opt2_3.Checked = True Then
                tmpCODE1 = "1B0036"
            ElseIf opt2_4.Checked = True Then
                tmpCODE1 = "1B0037"
            End If
        End If
    End Sub
    Private Sub cmdSAVE_Click(sender As System.Object, e As System.EventArgs) Handles cmdSAVE.Click
        Dim HOSPCODE_PROVIDER, PROVIDER_DATE_SERV As String
        Dim ds As DataSet
        Dim I As Integer
        Dim xDATE_SERV As Date
        Dim tDATE_SERV As String

        ' Saving needs a provider, because it goes into the PROVIDER column.
        If vPROVIDER_ID_SEND = "" Then
            MessageBox.Show("ไม่สามารถบันทึกได้ เนื่องจากไม่มีข้อมูลผู้ให้บริการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        xDATE_SERV = sDATE_SERV
        tDATE_SERV = xDATE_SERV.ToString("yyyyMMdd")
        ' sDATE_SERV is formatted as yyyyMMdd under the current culture, and 543 is taken off the
        ' year, e.g. "25670115" becomes "20240115", matching how DisplayData reads it back.
        tDATE_SERV = CDbl(tDATE_SERV.ToString.Substring(0, 4)) - 543 & tDATE_SERV.ToString.Substring(4, 4)

        HOSPCODE_PROVIDER = vPROVIDER_ID_SEND
        ' Takes 543 off the first four characters of the server time string and appends the next
        ' ten characters unchanged, for the D_UPDATE column.
        PROVIDER_DATE_SERV = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)


        For I = 0 To ListView1.Items.Count - 1
            ' A code already stored for this person on this date, apart from STATUS_AF '8' rows,
            ' is skipped, so pressing save twice does not add a duplicate.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "m_specialpp ", " WHERE PID = '" & SqlText(pPID) & "' AND DATE_SERV = '" & tDATE_SERV & "' AND PPSPECIAL = '" & SqlText(ListView1.Items(I).SubItems(0).Text) & "' AND STATUS_AF <> '8'")
            If ds.Tables(0).Rows.Count = 0 Then
                ' New rows get STATUS_AF '2', and vHcode fills both HOSPCODE and PPSPLACE.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)" _
                  , "'" & SqlText(vHcode) & "','" & SqlText(pPID) & "','" & SqlText(sSEQ) & "','" & tDATE_SERV & "','" & SqlText(sSERVPLACE) & "','" & SqlText(ListView1.Items(I).SubItems(0).Text) & "','" & SqlText(vHcode) & "','" & SqlText(HOSPCODE_PROVIDER) & "','" & PROVIDER_DATE_SERV & "','" & SqlText(vUSERID) & "','2'")
            End If
        Next
        ' Reloads ListView2 so newly inserted rows appear.
        Call Showdata()
    End Sub
End Class
