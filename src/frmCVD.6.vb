' Lists screening records that carry a five-band risk code, loads a clicked record into the edit
' fields, and flags a record as deleted. DisplayData fills ListView1 from the first table of a
' DataSet, one item per row, with ROWID in the first column. Clicking an item copies that ROWID
' into the form-level tmpROWID, reloads the full row from n_cvd and switches the buttons to edit
' mode. cmdDel_Click then uses tmpROWID to flag that row and clears it. Stored dates are yyyyMMdd
' strings: the year gets 543 added for display, and 543 is subtracted when writing.
Imports System.Data.OleDb

Partial Public Class frmCVD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cells are added in a fixed order so each SubItem index lines up with a ListView column:
    ''' ROWID, service date, age, DM, smoking, cholesterol result, SBP, risk band, provider name.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim i As Integer
        Dim dtrow As DataRow
        Dim item As ListViewItem
        Dim DATESERV As String = ""
        Dim IDCARD As String = ""

        Try
            ListView1.Items.Clear()
            ' BeginUpdate suspends repainting while the rows are added, and EndUpdate after the
            ' loop resumes it.
            ListView1.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                dtrow = ds.Tables(0).Rows(i)
                item = ListView1.Items.Add(dtrow("ROWID"))
                ' An empty DATE_SERV gives an empty cell instead of reaching the date parse.
                If dtrow("DATE_SERV") <> "" Then
                    ' The year (first four characters) gets 543 added and the MMdd part is kept
                    ' unchanged, so a stored year N is parsed as year N+543 under the current
                    ' culture and shown as "d MMM yyyy".
                    Dim dt As Date = Date.ParseExact((CDbl(dtrow("DATE_SERV").ToString.Substring(0, 4)) + 543) & dtrow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    item.SubItems.Add(dt.ToString("d MMM yyyy"))
                Else
                    item.SubItems.Add("")
                End If
                If IsDBNull(dtrow("AGE")) = False Then
                    item.SubItems.Add(dtrow("AGE"))
                Else
                    item.SubItems.Add("")
                End If

                If IsDBNull(dtrow("DM")) = False Then
                    ' A DM of "0" gives the negative label, any other non-null value gives the
                    ' positive label, and DBNull gives the unknown label; SMOKE below follows the
                    ' same three-way rule.
                    If dtrow("DM") = "0" Then
                        item.SubItems.Add("ไม่เป็น")
                    Else
                        item.SubItems.Add("เป็น")
                    End If
                Else
                    item.SubItems.Add("ไม่ทราบ")
                End If
                If IsDBNull(dtrow("SMOKE")) = False Then
                    If dtrow("SMOKE") = "0" Then
                        item.SubItems.Add("ไม่สูบ")
                    Else
                        item.SubItems.Add("สูบ")
                    End If
                Else
                    item.SubItems.Add("ไม่ทราบ")
                End If
                If IsDBNull(dtrow("CHOL_RESULT")) = False Then
                    item.SubItems.Add(dtrow("CHOL_RESULT"))
                Else
                    item.SubItems.Add("")
                End If
                If IsDBNull(dtrow("SBP")) = False Then
                    item.SubItems.Add(dtrow("SBP"))
                Else
                    item.SubItems.Add("")
                End If
                If IsDBNull(dtrow("CVD")) = False Then
                    Dim strCase As Object
                    strCase = dtrow("CVD")
                    ' Only codes "1" to "5" add a band label, running from under 10% up to over
                    ' 40%; any other non-null code adds no cell.
                    Select Case strCase
                        Case Is = "1"
                            item.SubItems.Add("<10%")
                        Case Is = "2"
                            item.SubItems.Add("10 - <20%")
                        Case Is = "3"
                            item.SubItems.Add("20 - <30%")
                        Case Is = "4"
                            item.SubItems.Add("30 - <40%")
                        Case Is = "5"
                            item.SubItems.Add(">40%")

                    End Select

                Else
                    item.SubItems.Add("")
                End If

                If IsDBNull(dtrow("PROVIDER")) = False Then
                    ' The stored provider code is turned into a display name by
                    ' SELECT_NAME_PROVIDER.
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dtrow("PROVIDER")))
                Else
                    item.SubItems.Add("")
                End If
                Dim ColorA As Object
                ColorA = dtrow("CVD")
                ' The same codes pick a row background that runs from GreenYellow for "1" to
                ' IndianRed for "5"; any other value keeps the default colour.
                Select Case ColorA
                    Case Is = "1"
                        item.BackColor = Color.GreenYellow
                    Case Is = "2"
                        item.BackColor = Color.Yellow
                    Case Is = "3"
                        item.BackColor = Color.Orange
                    Case Is = "4"
                        item.BackColor = Color.Tomato
                    Case Is = "5"
                        item.BackColor = Color.IndianRed

                End Select

            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            ' Any failure while filling the list shows the exception text in a dialog titled
            ' Error002.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click

        ' If several items are selected, the last one's ROWID wins; if none are selected, tmpROWID
        ' keeps its previous value.
        For i As Integer = 0 To Me.ListView1.SelectedItems.Count - 1
            Dim item As ListViewItem = Me.ListView1.SelectedItems(i)
            tmpROWID = item.SubItems(0).Text
        Next

        ' Backslashes and single quotes are doubled before the ROWID is placed inside the quoted
        ' WHERE literal.
        Dim Ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_cvd", " WHERE ROWID = '" & Replace(Replace(tmpROWID, "\", "\\"), "'", "''") & "' ")
        If Ds.Tables(0).Rows.Count > 0 Then
            ' This uses the same +543 year conversion as DisplayData, but the output format here
            ' is dd/MM/yyyy.
            txtDATE_SERV.Text = Date.ParseExact((Ds.Tables(0).Rows(0)("DATE_SERV").Substring(0, 4) + 543) & Ds.Tables(0).Rows(0)("DATE_SERV").Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtDM.Text = Ds.Tables(0).Rows(0)("DM")
            ' A "0" checks the 0 option and any other value checks the 1 option, while the text
            ' box keeps the raw code.
            If txtDM.Text = "0" Then
                optDm0.Checked = True
            Else
                optDm1.Checked = True
            End If

            txtSmoke.Text = Ds.Tables(0).Rows(0)("SMOKE")
            If txtSmoke.Text = "0" Then
                optSmoke0.Checked = True
            Else
                optSmoke1.Checked = True
            End If
            txtCHOL.Text = Ds.Tables(0).Rows(0)("CHOL_TEST")
            If txtCHOL.Text = "0" Then
                optCHOL0.Checked = True
            Else
                optCHOL1.Checked = True
            End If

        End If
        txtCHOL_result.Text = Ds.Tables(0).Rows(0)("CHOL_RESULT")

        ' If DATE_CHOL is empty, txtDATE_CHOL keeps whatever text it already held.
        If Ds.Tables(0).Rows(0)("DATE_CHOL") <> "" Then
            txtDATE_CHOL.Text = Date.ParseExact((Ds.Tables(0).Rows(0)("DATE_CHOL").Substring(0, 4) + 543) & Ds.Tables(0).Rows(0)("DATE_CHOL").Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        End If

        ' Two separate readings fill the four boxes, each paired with its own date (DATE_BP1,
        ' DATE_BP2), while SBP and DBP go to labels.
        txtSBP.Text = Ds.Tables(0).Rows(0)("SBP1")
        txtDBP.Text = Ds.Tables(0).Rows(0)("DBP1")
        txtSBP2.Text = Ds.Tables(0).Rows(0)("SBP2")
        txtDBP2.Text = Ds.Tables(0).Rows(0)("DBP2")

        lblSBP.Text = Ds.Tables(0).Rows(0)("SBP")
        lblDBP.Text = Ds.Tables(0).Rows(0)("DBP")
        txtBP1.Text = Date.ParseExact((Ds.Tables(0).Rows(0)("DATE_BP1").Substring(0, 4) + 543) & Ds.Tables(0).Rows(0)("DATE_BP1").Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        txtBP2.Text = Date.ParseExact((Ds.Tables(0).Rows(0)("DATE_BP2").Substring(0, 4) + 543) & Ds.Tables(0).Rows(0)("DATE_BP2").Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

        ' CheckCVD is called only after every field above has been set from this row.
        Call CheckCVD()


        ' The form is now editing the loaded row, so Add is disabled and Save and Delete act on
        ' tmpROWID.
        cmdAdd.Enabled = False
        cmdSave.Enabled = True
        cmdDel.Enabled = True
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        ' Answering No returns before anything is written or cleared.
        Dim result As DialogResult = MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If result = DialogResult.No Then
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        ' The first four characters of MySQL_Sysdate are a year, and 543 is subtracted from it.
        ' The next ten characters are then appended unchanged to form the D_UPDATE text.
        Dim D_UPDATE As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' The row is not removed. STATUS_AF is set to '8' along with the update time and user,
        ' matched by ROWID, and both the user and ROWID are escaped as in the select.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_cvd", " STATUS_AF = '8', D_UPDATE = '" & D_UPDATE & "',USER_REC = '" & Replace(Replace(vUSERID, "\", "\\"), "'", "''") & "' ", "ROWID = '" & Replace(Replace(tmpROWID, "\", "\\"), "'", "''") & "'")

        txtDM.Text = ""
        txtSmoke.Text = ""
        txtDM.Text = ""
        txtCHOL.Text = ""
        txtDATE_CHOL.Text = ""
        txtBP1.Text = ""
        txtBP2.Text = ""
        txtCHOL_result.Text = ""

        txtSBP.Text = ""
        txtDBP.Text = ""
        txtSBP2.Text = ""
        txtDBP2.Text = ""
        lblSBP.Text = ""
        lblDBP.Text = ""

        optCHOL0.Checked = False
        optCHOL1.Checked = False
        optDm0.Checked = False
        optDm1.Checked = False
        optSmoke0.Checked = False
        optSmoke1.Checked = False

        ' Clearing the fields also resets the panel colour and the result labels.
        Panel1.BackColor = Color.WhiteSmoke

        lblCVD.Text = ""
        Label24.Text = ""
        ' Emptying tmpROWID before ShowData means no later action still points at the flagged row.
        tmpROWID = ""

        Call ShowData()

        Cursor.Current = Cursors.Default
    End Sub
End Class
