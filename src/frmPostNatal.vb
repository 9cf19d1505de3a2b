' Records postnatal visits for one person's most recent labor in a Windows form and lists the
' visits already saved for it. On load, the form binds the provider list and finds the highest
' GRAVIDA in m_labor for pPID. It keeps that value and the labor's BDATE in fields, and Showdata
' fills the list from m_postnatal using them. The result code and provider inputs all go through
' CheckData, which is the only place that enables the save button. SaveData refuses a second visit
' on the same date, inserts the row with converted dates, then reloads the list.
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient

Public Class frmPostNatal
    ''' <summary>
    ''' Pregnancy number found on load. It keys every m_postnatal query and insert, so Showdata and
    ''' SaveData depend on Load having set it.
    ''' </summary>
    Dim tmpGRAVIDA As String = ""
    ''' <summary>
    ''' Labor BDATE string from m_labor, copied unchanged into each inserted visit row.
    ''' </summary>
    Dim tmpBDATE As String = ""
    ''' <summary>
    ''' Outcome of the last CheckData run; it is true only when the result code and the provider
    ''' both passed.
    ''' </summary>
    Dim chkData As Boolean = False

    Private Sub frmPostNatal_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+S runs the same path as the button, and only while CheckData has left it enabled.
        If e.KeyCode = Keys.S AndAlso e.Control = True Then
            If cmdSAVE.Enabled Then
                Call SaveData()
            End If
        End If
    End Sub

    Private Sub frmPostNatal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet
        ' Save starts disabled, and only CheckData can turn it on.
        cmdSAVE.Enabled = False

        With ListView1
            ' The zero-width ROWID and DATE_SERV columns hide the row id and raw PPCARE value.
            ' DisplayData adds subitems in this exact column order.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่เยี่ยม", 100, HorizontalAlignment.Center)
            .Columns.Add("ผลการเยี่ยม", 80, HorizontalAlignment.Center)
            .Columns.Add("ผู้เยี่ยม", 200, HorizontalAlignment.Left)
            .Columns.Add("สถานบริการที่ดูแล", 250, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' The provider combo is bound only when active providers exist. The text box is always
        ' preset to vPROVIDER_ID.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = vPROVIDER_ID
            End With
        End If
        txtPROVIDER.Text = vPROVIDER_ID

        ' MAX gives the highest pregnancy number recorded for this PID. IFNULL turns a null
        ' GRAVIDA into '0' before comparison.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(IFNULL(GRAVIDA,'0')) AS MGRAVIDA ", "m_labor", " WHERE PID = '" & SqlText(pPID) & "'")
        If ds.Tables(0).Rows.Count > 1 Then
            MessageBox.Show("มีข้อมูลหลังคลอดครรภ์เดียวมากกว่า 1 รายการ โปรดตรวจสอบข้อมูบันทึกการคลอดก่อน!!!!", vPrename, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cmdSAVE.Enabled = False
            Exit Sub
        Else
            tmpGRAVIDA = CStr(ds.Tables(0).Rows(0).Item("MGRAVIDA"))
        End If
        ' The labor row for that pregnancy supplies the displayed gravida and the BDATE that is
        ' stored with each visit.
        Dim dsLabor As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("* ", "m_labor", " WHERE PID = '" & SqlText(pPID) & "' AND GRAVIDA = '" & SqlText(tmpGRAVIDA) & "'")
        If dsLabor.Tables(0).Rows.Count > 0 Then
            lblGRAVIDA.Text = dsLabor.Tables(0).Rows(0)("GRAVIDA")
            tmpBDATE = dsLabor.Tables(0).Rows(0)("BDATE")
            ' The first four characters of the date are a year, and 543 is added to it before
            ' parsing. For example, "20230115" becomes "25660115", which is then parsed as
            ' yyyyMMdd in the current culture.
            lblBDATE.Text = DateTime.ParseExact(CDbl(tmpBDATE.Substring(0, 4)) + 543 & tmpBDATE.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

            Call Showdata()
        End If

        ' Without a service sequence, the form is view-only, and CheckData will not enable saving.
        If sSEQ = "" Then
            cmdSAVE.Enabled = False
            Exit Sub
        End If
    End Sub

    Private Sub Showdata()
        Dim ds As DataSet
        ' Newest visits come first because the rows are sorted by PPCARE descending.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_postnatal ", " WHERE PID = '" & SqlText(pPID) & "' AND GRAVIDA = '" & SqlText(tmpGRAVIDA) & "' ORDER BY PPCARE DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Builds one list row per visit. The item text is ROWID, followed by subitems for raw PPCARE,
    ''' formatted date, result label, provider name and place, matching the columns set up in Load.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim arrData() As String = Nothing

        Dim dRow As DataRow
        Dim item As ListViewItem
        Dim i As Integer
        Dim tmpTxt As String = ""

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dRow = ds.Tables(0).Rows(i)
                item = ListView1.Items.Add(dRow("ROWID"))
                If Not IsDBNull(dRow("PPCARE")) Then
                    item.SubItems.Add(dRow("PPCARE"))
                    ' Applies the same +543 year conversion as the labor date. For example,
                    ' "20240301" is shown via "25670301".
                    item.SubItems.Add(DateTime.ParseExact(CDbl(dRow("PPCARE").ToString.Substring(0, 4)) + 543 & dRow("PPCARE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                End If

                If Not IsDBNull(dRow("PPRESULT")) Then
                    ' Codes 1, 2 and 9 map to fixed labels, and any other code gets a fallback
                    ' label. A NULL result leaves the cell blank.
                    If dRow("PPRESULT") = "1" Then
                        item.SubItems.Add("ปกติ")
                    ElseIf dRow("PPRESULT") = "2" Then
                        item.SubItems.Add("ผิดปกติ")
                    ElseIf dRow("PPRESULT") = "9" Then
                        item.SubItems.Add("ไม่ทราบ")
                    Else
                        item.SubItems.Add("ไม่บันทึก")
                    End If
                Else
                    item.SubItems.Add("")
                End If

                If Not IsDBNull(dRow("PROVIDER")) Then
                    ' The provider name is looked up with a separate call for each row.
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(CStr(dRow("PROVIDER"))))
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dRow("PPPLACE")) Then
                    item.SubItems.Add(dRow("PPPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(CStr(dRow("PPPLACE"))))
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If

                ' Rows with an even index get a tinted background.
                If (item.Index Mod 2 = 0) Then
                    item.BackColor = Color.MintCream
                End If
            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Validates the result code and the provider, and marks failing boxes pink. The save button is
    ''' updated only when sSEQ is set, so a view-only form stays disabled.
    ''' </summary>
    Private Sub CheckData()

        chkData = True
        If txtPPRESULT.Text <> "1" And txtPPRESULT.Text <> "2" And txtPPRESULT.Text <> "9" Then
            chkData = False
            txtPPRESULT.BackColor = Color.LightPink
        Else
            txtPPRESULT.BackColor = Color.FromArgb(255, 255, 128)
            ' A valid typed code also checks the matching radio button, keeping the two inputs in
            ' step.
            Select Case txtPPRESULT.Text
                Case "1"
                    optPPRESULT1.Checked = True
                Case "2"
                    optPPRESULT2.Checked = True
                Case "9"
                    optPPRESULT9.Checked = True
            End Select
        End If

        ' An empty provider fails without calling CheckPROVIDER.
        If txtPROVIDER.Text <> "" Then
            If CheckPROVIDER(txtPROVIDER.Text) Then
                txtPROVIDER.BackColor = SystemColors.Window
            Else
                chkData = False
                txtPROVIDER.BackColor = Color.LightPink
            End If
        Else
            chkData = False
            txtPROVIDER.BackColor = Color.LightPink
        End If

        If sSEQ <> "" Then
            If chkData = False Then
                cmdSAVE.Enabled = False
            Else
                cmdSAVE.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtPPRESULT_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPPRESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtPROVIDER.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtPPRESULT_Leave(sender As Object, e As System.EventArgs) Handles txtPPRESULT.Leave
        CheckData()
    End Sub

    Private Sub optPPRESULT1_Click(sender As System.Object, e As System.EventArgs) Handles optPPRESULT1.Click
        ' The radio sets the code first so that CheckData sees it, then focus moves on to the
        ' provider.
        If optPPRESULT1.Checked Then txtPPRESULT.Text = "1"
        CheckData()
        txtPROVIDER.Select()
    End Sub

    Private Sub optPPRESULT2_Click(sender As System.Object, e As System.EventArgs) Handles optPPRESULT2.Click
        If optPPRESULT2.Checked Then txtPPRESULT.Text = "2"
        CheckData()
        txtPROVIDER.Select()
    End Sub

    Private Sub optPPRESULT9_Click(sender As System.Object, e As System.EventArgs) Handles optPPRESULT9.Click
        If optPPRESULT9.Checked Then txtPPRESULT.Text = "9"
        CheckData()
        txtPROVIDER.Select()
    End Sub

    Private Sub txtPROVIDER_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' A valid code selects the matching combo entry. An invalid one shows an error
                    ' and exits before CheckData, so the save button keeps its previous state.
                    If CheckPROVIDER(txtPROVIDER.Text) Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                CheckData()
                cmdSAVE.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtPROVIDER_Leave(sender As Object, e As System.EventArgs) Handles txtPROVIDER.Leave
        ' An empty box skips the lookup, but CheckData still marks it as failing.
        If txtPROVIDER.Text <> "" Then
            If CheckPROVIDER(txtPROVIDER.Text) Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER.SelectAll()
                Exit Sub
            End If
        End If
        CheckData()
    End Sub

    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' Copies the chosen code into the text box so that CheckData validates it.
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        CheckData()
    End Sub

    Private Sub SaveData()
        Dim ds As DataSet
        Dim sBDATE As String
        Dim PPRESULT As String
        Dim PROVIDER As String
        Dim D_UPDATE As String
        Dim sPPCARE As String

        ' A visit on the same date for this PID and pregnancy is rejected before anything is
        ' written.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "m_postnatal", " WHERE PID = '" & SqlText(pPID) & "' AND GRAVIDA = '" & SqlText(tmpGRAVIDA) & "' AND PPCARE = '" & DialogDate(sDATE_SERV) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        PPRESULT = SqlText(txtPPRESULT.Text)
        PROVIDER = SqlText(txtPROVIDER.Text)
        ' Subtracts 543 from the year of the database time string and keeps the next 10
        ' characters. For example, "25670301120000" becomes "20240301120000".
        D_UPDATE = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        sPPCARE = CDate(sDATE_SERV).ToString("yyyyMMdd")
        ' Reverses the display offset. For example, "25670301" becomes "2024" & "0301", which
        ' gives "20240301".
        sPPCARE = CDbl(sPPCARE.ToString.Substring(0, 4)) - 543 & sPPCARE.ToString.Substring(4, 4)
        Try
            ' PPPLACE is written with the same vHcode as HOSPCODE. Insert errors are discarded,
            ' and the list is reloaded afterwards in either case.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_postnatal (HOSPCODE,PID,SEQ,GRAVIDA,BDATE,PPCARE,PPPLACE,PPRESULT,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & SqlText(vHcode) & "','" & SqlText(sPID) & "','" & SqlText(sSEQ) & "','" & SqlText(tmpGRAVIDA) & "','" & SqlText(tmpBDATE) & "','" & SqlText(sPPCARE) & "','" & SqlText(vHcode) & "','" & PPRESULT & "','" & PROVIDER & "','" & SqlText(D_UPDATE) & "','" & SqlText(vUSERID) & "','2'")

        Catch ex As Exception
        End Try
        Call Showdata()
    End Sub

    Private Function SqlText(ByVal value As String) As String
        ' Backslashes are doubled and single quotes are doubled, so O'Neil\ becomes O''Neil\\
        ' inside a quoted SQL literal.
        Return Replace(Replace(value, "\", "\\"), "'", "''")
    End Function

    Private Sub cmdSAVE_Click(sender As System.Object, e As System.EventArgs) Handles cmdSAVE.Click
        SaveData()
    End Sub
End Class
