' Fills this visit-entry form from a service-queue record and checks vital signs as they are
' typed. SearchQueue loads the queue row chosen by qSEQ, sets tmpPID, copies non-empty values into
' the text boxes and combos, and then calls the lookups that read tmpPID, including NCDSearch and
' SearchHI. Every query goes through ClsBusiness.Lc_Business.SELECT_TABLE with a column list, a
' table expression and WHERE text. Quoted values pass through EscapeSqlText first. The
' chief-complaint box drives the ListView14 suggestion list, refreshed on each key release. The
' vital-sign boxes reformat and range-check their numbers on Enter and on Leave, and Enter also
' moves focus to the next box.
Partial Public Class frmPersonIllness
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles backslashes and single quotes so a value can sit inside a quoted SQL literal. For
    ''' example, O'Brien becomes O''Brien and a\b becomes a\\b. Neither replacement adds the other's
    ''' character, so the two steps can run in either order.
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal value As String) As String
        Return Replace(Replace(value, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Sets Label88 to a reminder of the person's latest nutrition measurement or latest
    ''' diabetes/hypertension screening. Which one is shown depends on whether a matching m_chronic
    ''' row exists, on tmpAge (15 and over or under 15) and on tmpTypeArea. When tmpTypeArea is "4"
    ''' the label is always cleared.
    ''' </summary>
    Private Sub NCDSearch()
        ' Looks for a chronic-condition row for this person with TYPEDISCH '03' and DMHT 'Y',
        ' leaving out rows whose STATUS_AF is '8'.
        Dim DtNCD As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " m_chronic A JOIN l_chronic B ON(A.CHRONIC = B.CODE) ", " WHERE PID = '" & EscapeSqlText(tmpPID) & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' AND DMHT = 'Y'")
        If DtNCD.Tables(0).Rows.Count > 0 Then

            ' With such a row, adults get no reminder. Under-15s fall through to the nutrition
            ' reminder.
            If tmpAge >= 15 Then
                Label88.Text = ""
            Else

                Dim Dt As DataSet
                ' MAX combined with GROUP BY DATE_SERV, DESC order and LIMIT 1 returns a single
                ' row holding the latest DATE_SERV. If the person has no rows, the result is
                ' empty.
                Dt = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(DATE_SERV) AS DATE_SERV", " m_nutrition ", "WHERE PID = '" & EscapeSqlText(tmpPID) & "' AND STATUS_AF <> '8' GROUP BY DATE_SERV ORDER BY DATE_SERV DESC LIMIT 1 ")
                If Dt.Tables(0).Rows.Count > 0 Then

                    If tmpTypeArea <> "4" Then
                        ' The first four characters of DATE_SERV are read as a number and 543 is
                        ' added, so a value starting 2000 becomes one starting 2543. The next four
                        ' characters (month and day) are appended, and the result is parsed as
                        ' yyyyMMdd under the current culture and shown as d MMM yyyy. DATE_SERV
                        ' needs at least eight characters for Substring(4, 4) to work.
                        Label88.Text = "ชั่งน้ำหนักวัดส่วนสูง (ภาวะโภชนาการ) ครั้งสุดท้ายเมื่อ " & Date.ParseExact(CDbl((Dt.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4))) + 543 & Dt.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Else
                        Label88.Text = ""
                    End If

                Else
                    If tmpTypeArea = "4" Then
                        Label88.Text = ""
                    Else
                        Label88.Text = "ยังไม่เคยมีการชั่งน้ำหนักวัดส่วนสูง (ภาวะโภชนาการ) "
                    End If

                End If
            End If

        Else

            ' Without a chronic row, the latest diabetes/hypertension screening in m_ncdscreen is
            ' used instead, picked the same way as the latest nutrition row.
            Dim DtNCD1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(DATE_SERV) AS DATE_SERV", " m_ncdscreen ", "WHERE PID = '" & EscapeSqlText(tmpPID) & "' AND STATUS_AF <> '8'  GROUP BY DATE_SERV ORDER BY DATE_SERV DESC LIMIT 1 ")
            If DtNCD1.Tables(0).Rows.Count > 0 Then

                If tmpTypeArea <> "4" Then
                    Label88.Text = "คัดกรองเบาหวานและความดันฯ ครั้งสุดท้ายเมื่อ " & Date.ParseExact(CDbl((DtNCD1.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4))) + 543 & DtNCD1.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    Label88.Text = ""
                End If

            Else

                ' With no screening on record, adults get a never-screened message. Under-15s get
                ' the same nutrition check as the chronic branch above.
                If tmpAge >= 15 Then
                    If tmpTypeArea = "4" Then
                        Label88.Text = ""
                    Else
                        Label88.Text = "ยังไม่เคยมีการตัดกรองเบาหวานและความดันฯ"
                    End If

                Else

                    Dim Dt As DataSet
                    Dt = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(DATE_SERV) AS DATE_SERV", " m_nutrition ", "WHERE PID = '" & EscapeSqlText(tmpPID) & "' AND STATUS_AF <> '8' GROUP BY DATE_SERV ORDER BY DATE_SERV DESC LIMIT 1 ")
                    If Dt.Tables(0).Rows.Count > 0 Then

                        If tmpTypeArea <> "4" Then
                            Label88.Text = "ชั่งน้ำหนักวัดส่วนสูง (ภาวะโภชนาการ) ครั้งสุดท้ายเมื่อ " & Date.ParseExact(CDbl((Dt.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4))) + 543 & Dt.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                        Else
                            Label88.Text = ""
                        End If

                    Else
                        If tmpTypeArea = "4" Then
                            Label88.Text = ""
                        Else
                            Label88.Text = "ยังไม่เคยมีการชั่งน้ำหนักวัดส่วนสูง (ภาวะโภชนาการ) "
                        End If

                    End If
                End If
            End If
        End If

    End Sub
    Private Sub SearchHI()
        ' IFNULL turns NULL PI or OPER into empty strings, so the Text assignments below never
        ' receive DBNull. Only the first row is used.
        Dim DtQueue As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(PI,'') AS PI,IFNULL(OPER,'') AS OPER", "n_person_health", " WHERE PID = '" & EscapeSqlText(tmpPID) & "'")
        If DtQueue.Tables(0).Rows.Count > 0 Then
            txtHI.Text = DtQueue.Tables(0).Rows(0)("PI")
            txtOPER.Text = DtQueue.Tables(0).Rows(0)("OPER")
        End If
    End Sub
    ''' <summary>
    ''' Loads one queue row by qSEQ and fills the form from it. If no row matches, nothing changes
    ''' and tmpUpdate is left as it was.
    ''' </summary>
    Private Sub SearchQueue()
        Dim DtQueue As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_service_queue", " WHERE SEQ = '" & EscapeSqlText(qSEQ) & "'")
        If DtQueue.Tables(0).Rows.Count > 0 Then
            tmpUpdate = True
            ' tmpPID must be set before CardSearch and the lookups called at the end, since
            ' NCDSearch and SearchHI build their queries from it.
            tmpPID = DtQueue.Tables(0).Rows(0)("PID")
            CardSearch()
            qDATESERV = DtQueue.Tables(0).Rows(0)("DATE_SERV")
            ' A non-empty REFERINHOSP marks a referred-in visit. It shows the refer button and
            ' copies the three referral fields into the shared s-variables used by the refer
            ' dialog.
            If DtQueue.Tables(0).Rows(0)("REFERINHOSP") <> "" Then
                chkREFERIN.Checked = True
                editRefer.Visible = True
                sREFERINHOSP = DtQueue.Tables(0).Rows(0)("REFERINHOSP")
                sCAUSEIN = DtQueue.Tables(0).Rows(0)("CAUSEIN")
                sREFERNO = DtQueue.Tables(0).Rows(0)("REFERNO")
            End If
            If DtQueue.Tables(0).Rows(0)("CHIEFCOMP") <> "" Then
                txtCHIEFCOMP.Text = DtQueue.Tables(0).Rows(0)("CHIEFCOMP")
            End If
            If DtQueue.Tables(0).Rows(0)("BTEMP") <> "" Then
                txtBTEMP.Text = DtQueue.Tables(0).Rows(0)("BTEMP")
            End If
            If DtQueue.Tables(0).Rows(0)("SBP") <> "" Then
                txtSBP.Text = DtQueue.Tables(0).Rows(0)("SBP")
            End If
            If DtQueue.Tables(0).Rows(0)("DBP") <> "" Then
                txtDBP.Text = DtQueue.Tables(0).Rows(0)("DBP")
            End If
            If DtQueue.Tables(0).Rows(0)("SBP2") <> "" Then
                txtSBP2.Text = DtQueue.Tables(0).Rows(0)("SBP2")
            End If
            If DtQueue.Tables(0).Rows(0)("DBP2") <> "" Then
                txtDBP2.Text = DtQueue.Tables(0).Rows(0)("DBP2")
            End If

            If DtQueue.Tables(0).Rows(0)("PR") <> "" Then
                txtPR.Text = DtQueue.Tables(0).Rows(0)("PR")
            End If
            If DtQueue.Tables(0).Rows(0)("RR") <> "" Then
                txtRR.Text = DtQueue.Tables(0).Rows(0)("RR")
            End If

            If DtQueue.Tables(0).Rows(0)("WEIGHT") <> "" Then
                txtWEIGHT.Text = DtQueue.Tables(0).Rows(0)("WEIGHT")
            End If
            If DtQueue.Tables(0).Rows(0)("HEIGHT") <> "" Then
                txtHEIGHT.Text = DtQueue.Tables(0).Rows(0)("HEIGHT")
            End If
            If DtQueue.Tables(0).Rows(0)("WAIST_CM") <> "" Then
                txtWAIST_CM.Text = DtQueue.Tables(0).Rows(0)("WAIST_CM")
            End If
            If DtQueue.Tables(0).Rows(0)("HEADCIRCUM") <> "" Then
                txtHEADCIRCUM.Text = DtQueue.Tables(0).Rows(0)("HEADCIRCUM")
            End If
            ' The text box and the combo are kept in step: the combo is selected by the same code
            ' that is written into the text box.
            If DtQueue.Tables(0).Rows(0)("TYPEIN") <> "" Then
                txtTYPEIN.Text = DtQueue.Tables(0).Rows(0)("TYPEIN")
                cboTYPEIN.SelectedValue = txtTYPEIN.Text
            End If

            ' These columns are checked with IsDBNull before use, unlike the plain <> "" checks
            ' above. LOCATION "1" ticks CheckBox1, and any other value leaves it unchanged.
            If Not IsDBNull(DtQueue.Tables(0).Rows(0)("LOCATION")) Then
                If DtQueue.Tables(0).Rows(0)("LOCATION") = "1" Then
                    CheckBox1.Checked = True
                End If
            End If
            If Not IsDBNull(DtQueue.Tables(0).Rows(0)("INSTYPE")) Then
                txtINSTYPE_NEW.Text = DtQueue.Tables(0).Rows(0)("INSTYPE")
                cboINSTYPE_NEW.SelectedValue = DtQueue.Tables(0).Rows(0)("INSTYPE")
            End If
            ' A NULL or empty PROVIDER resets both the text box and the combo to its first entry,
            ' so no provider from an earlier record stays selected.
            If Not IsDBNull(DtQueue.Tables(0).Rows(0)("PROVIDER")) Then
                If DtQueue.Tables(0).Rows(0)("PROVIDER") <> "" Then
                    txtPROVIDER.Text = DtQueue.Tables(0).Rows(0)("PROVIDER")
                    cboPROVIDER.SelectedValue = txtPROVIDER.Text
                Else
                    txtPROVIDER.Text = ""
                    cboPROVIDER.SelectedIndex = 0
                End If

            Else
                txtPROVIDER.Text = ""
                cboPROVIDER.SelectedIndex = 0
            End If
            If Not IsDBNull(DtQueue.Tables(0).Rows(0)("PI")) Then
                txtPI.Text = DtQueue.Tables(0).Rows(0)("PI")
            End If
            ' These calls run last, after tmpPID and the vital-sign boxes have been filled.
            ' NCDSearch also reads tmpAge and tmpTypeArea, which must already hold this person's
            ' values.
            ShearchPerson()
            CheckPingPong()
            BMI()
            NCDSearch()
            SearchHI()

        End If
    End Sub
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        ' pPID hands the current person to the modal form. ShowDialog blocks until that form
        ' closes, so pPID is cleared only afterwards.
        pPID = tmpPID
        Dim frmA As New frmPersonAdd
        frmA.ShowDialog()
        pPID = ""
    End Sub

    Private Sub cmdHealthStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHealthStatus.Click
        ' Unlike cmdDetail, this refuses to open the health-status form until a person has been
        ' chosen.
        If tmpPID = "" Then
            MessageBox.Show("กรุณากำหนดข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            pPID = tmpPID
            Dim frmA As New frmPersonHealth
            frmA.ShowDialog()
            pPID = ""
        End If
    End Sub

    Private Sub txtCHIEFCOMP_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHIEFCOMP.KeyDown
        Try
            ' Enter first closes an open suggestion list and puts the caret at the end of the
            ' text. A second Enter switches the keyboard to the en-US input language and moves on
            ' to txtPI.
            If e.KeyCode = Keys.Enter Then
                If ListView14.Visible = True Then
                    ListView14.Visible = False
                    txtCHIEFCOMP.SelectionStart = txtCHIEFCOMP.TextLength
                Else
                    Dim ci As New System.Globalization.CultureInfo("EN-US")
                    InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(ci)
                    txtPI.Select()
                End If
            End If
            ' Down moves into the suggestion list and selects its first entry. With no items,
            ' Item(0) throws and the empty Catch ignores it.
            If e.KeyCode = Keys.Down Then
                ListView14.Focus()
                ListView14.Items.Item(0).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs on every key release. Escape hides the suggestions, and any other key re-queries
    ''' at_chiefcomp for texts that start with the typed text. When the box is empty, the list is
    ''' left as it is.
    ''' </summary>
    Private Sub txtCHIEFCOMP_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHIEFCOMP.KeyUp
        If e.KeyCode = Keys.Escape Then
            ListView14.Visible = False
        Else
            If txtCHIEFCOMP.Text.Length > 0 Then

                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DATA_TEXT", "at_chiefcomp ", " WHERE DATA_TEXT LIKE '" & EscapeSqlText(txtCHIEFCOMP.Text) & "%'")
                If ds.Tables(0).Rows.Count > 0 Then
                    ListView14.Visible = True
                    Call DisplayDataChief(ds)
                Else
                    ListView14.Items.Clear()
                    ListView14.Visible = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds ListView14 from the DATA_TEXT column. BeginUpdate and EndUpdate hold off redrawing
    ''' while rows are added. A NULL text is shown as "-", and even-indexed rows get an ivory
    ''' background for alternating stripes.
    ''' </summary>
    Private Sub DisplayDataChief(ByVal ds As DataSet)
        Dim sName As String() = Nothing
        Cursor.Current = Cursors.WaitCursor
        Try
            ListView14.Items.Clear()
            ListView14.BeginUpdate()
            Dim newDataRead As DataRow
            Dim Item As ListViewItem
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                newDataRead = ds.Tables(0).Rows(i)
                If Not IsDBNull(newDataRead.Item("DATA_TEXT")) Then
                    Item = ListView14.Items.Add(newDataRead.Item("DATA_TEXT"))
                Else
                    Item = ListView14.Items.Add("-")
                End If
                If Item.Index Mod 2 = 0 Then
                    Item.BackColor = Color.Ivory
                End If
            Next i
            ListView14.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Copies the selected suggestion into txtCHIEFCOMP. With several items selected, the last one
    ''' wins.
    ''' </summary>
    Private Sub ListView14Action()
        Dim row As ListViewItem
        For i As Integer = 0 To ListView14.SelectedItems.Count - 1
            row = ListView14.SelectedItems(i)
            txtCHIEFCOMP.Text = row.SubItems(0).Text
        Next
    End Sub
    Private Sub ListView14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView14.Click
        ListView14Action()
        ListView14.Visible = False
        txtCHIEFCOMP.Select()
        txtCHIEFCOMP.SelectionStart = txtCHIEFCOMP.TextLength

    End Sub
    ''' <summary>
    ''' Because selection changes copy straight into the text box, moving through the list with the
    ''' arrow keys previews each suggestion in txtCHIEFCOMP.
    ''' </summary>
    Private Sub ListView14_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView14.ItemSelectionChanged
        ListView14Action()
    End Sub
    Private Sub ListView14_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView14.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ListView14Action()
                ListView14.Visible = False
                txtPI.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter reformats the temperature to one decimal, so 37 becomes 37.0. Focus moves to txtSBP
    ''' only if the value parses and is not above 50. Otherwise the text is selected and focus
    ''' stays.
    ''' </summary>
    Private Sub txtBTEMP_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBTEMP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtBTEMP.Text = CDbl(txtBTEMP.Text).ToString("#0.0")
                    If CDbl(txtBTEMP.Text) > 50 Then
                        MessageBox.Show("อาจบันทึกอุณหภูมิไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtBTEMP.SelectAll()
                        Exit Sub
                    End If

                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBTEMP.SelectAll()
                    Exit Sub
                End Try
                txtSBP.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Leave runs the same check as Enter, so an empty box also shows the invalid-number message,
    ''' because CDbl fails on empty text.
    ''' </summary>
    Private Sub txtBTEMP_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBTEMP.Leave
        Try
            txtBTEMP.Text = CDbl(txtBTEMP.Text).ToString("#0.0")
            If CDbl(txtBTEMP.Text) > 50 Then
                MessageBox.Show("อาจบันทึกอุณหภูมิไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtBTEMP.SelectAll()
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtBTEMP.SelectAll()
            Exit Sub
        End Try
    End Sub
    Private Sub txtSBP_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSBP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' CInt rounds to the nearest integer, with halves going to the even one: 120.4
                    ' becomes 120, 120.5 becomes 120 and 121.5 becomes 122. The ##0 format keeps
                    ' at least one digit.
                    txtSBP.Text = CInt(txtSBP.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP.SelectAll()
                    Exit Sub
                End Try
                txtDBP.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtSBP_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSBP.Leave
        Try
            txtSBP.Text = CInt(txtSBP.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP.SelectAll()
            Exit Sub
        End Try
    End Sub

    Private Sub txtDBP_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDBP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtDBP.Text = CInt(txtDBP.Text).ToString("##0")
                    ' Diastolic is compared with systolic as whole numbers. If txtSBP is empty or
                    ' not a number, CInt throws and the invalid-number message is shown instead.
                    If CInt(txtDBP.Text) > CInt(txtSBP.Text) Then
                        MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDBP.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP.SelectAll()
                    Exit Sub
                End Try
                txtPR.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtDBP_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDBP.Leave
        Try
            txtDBP.Text = CInt(txtDBP.Text).ToString("##0")
            If CInt(txtDBP.Text) > CInt(txtSBP.Text) Then
                MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDBP.SelectAll()
                Exit Sub
            Else
                ' CheckPingPong runs only when diastolic parses and is not above systolic.
                Call CheckPingPong()
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP.SelectAll()
            Exit Sub
        End Try
    End Sub

    Private Sub txtPR_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPR.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' Pulse is normalised the same way as the blood pressures, and a valid value
                    ' on Enter moves focus on to txtRR.
                    txtPR.Text = CInt(txtPR.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPR.SelectAll()
                    Exit Sub
                End Try
                txtRR.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtPR_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPR.Leave
        Try
            txtPR.Text = CInt(txtPR.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPR.SelectAll()
            Exit Sub
        End Try

    End Sub


    ''' <summary>As on frmQueueService: the refer-in details open in frmRerferIn; a kept referral makes the visit type 3.</summary>
    Private Sub editRefer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editRefer.Click
        Dim nFormAdd As New frmRerferIn
        nFormAdd.ShowDialog()
        ' sREFERIN is read after the dialog closes, and it sets both the checkbox and the button
        ' visibility. When it is false the button hides and TYPEIN keeps its earlier value.
        chkREFERIN.Checked = sREFERIN
        editRefer.Visible = sREFERIN
        If sREFERIN Then
            txtTYPEIN.Text = "3"
            cboTYPEIN.SelectedValue = "3"
        End If
    End Sub

End Class
