' Handles keyboard entry and focus changes for the weight, height, waist, head circumference,
' blood pressure, intake type and procedure code fields of the service form. Each numeric field is
' parsed and reformatted twice. On Enter, a valid value moves focus along a fixed chain: weight,
' height, waist, then blood pressure or head circumference by age, then intake type. On Leave, the
' value is re-checked however focus left. A failed parse shows an error and selects the text for
' retyping. The intake type code is kept in step with its combo box and clears or enables refer-in
' state, while the procedure code box drives a prefix-search list and lookups of description,
' price and cost.
Imports MySql.Data.MySqlClient
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Normalises the value to a whole number when focus leaves. CInt rounds a decimal entry, so
    ''' "18.6" becomes "19". Empty or non-numeric text throws into the catch, which reports it and
    ''' selects the text.
    ''' </summary>
    Private Sub txtRR_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRR.Leave
        Try
            txtRR.Text = CInt(txtRR.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtRR.SelectAll()
        End Try
    End Sub

    ''' <summary>
    ''' On Enter, rewrites the weight with one decimal, so 72.34 becomes "72.3" and 65 becomes
    ''' "65.0". A value over 500 is reported but does not exit, so focus still moves on to height;
    ''' only a parse failure keeps focus here. The outer Try discards any other exception silently.
    ''' </summary>
    Private Sub txtWEIGHT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("##0.0")
                    If CDbl(txtWEIGHT.Text) > 500 Then
                        MessageBox.Show("น้ำหนักมากกว่า 500 กิโลกรัม!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtWEIGHT.SelectAll()
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWEIGHT.SelectAll()
                    Exit Sub
                End Try
                txtHEIGHT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Repeats the Enter checks for when the user tabs or clicks away without pressing Enter, since
    ''' KeyDown never runs in that case.
    ''' </summary>
    Private Sub txtWEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWEIGHT.Leave
        Try
            txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("##0.0")
            If CDbl(txtWEIGHT.Text) > 500 Then
                MessageBox.Show("น้ำหนักมากกว่า 500 กิโลกรัม!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtWEIGHT.SelectAll()
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWEIGHT.SelectAll()
        End Try
    End Sub

    ''' <summary>
    ''' Height is kept as whole centimetres. Values above 300 and values from 1 to 19 are rejected,
    ''' and each rejection exits before the focus move. For example, 15 fails the second check,
    ''' while 0 or a negative number passes both checks and focus goes to waist.
    ''' </summary>
    Private Sub txtHEIGHT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtHEIGHT.Text = CInt(txtHEIGHT.Text).ToString("##0")
                    If CInt(txtHEIGHT.Text) > 300 Then
                        MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtHEIGHT.SelectAll()
                        Exit Sub
                    End If
                    ' And evaluates both sides here, which only re-parses the text that has
                    ' already been converted successfully.
                    If CInt(txtHEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) < 20 Then
                        MessageBox.Show("ส่วนสูงน้อยกว่า 20 เซนติเมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtHEIGHT.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHEIGHT.SelectAll()
                    Exit Sub
                End Try
                txtWAIST_CM.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses the same checks as on Enter, but BMI() is called only once the height has passed both
    ''' range checks, so an out-of-range height never reaches BMI().
    ''' </summary>
    Private Sub txtHEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHEIGHT.Leave
        Try
            txtHEIGHT.Text = CInt(txtHEIGHT.Text).ToString("##0")
            If CInt(txtHEIGHT.Text) > 300 Then
                MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHEIGHT.SelectAll()
                Exit Sub
            End If
            If CInt(txtHEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) < 20 Then
                MessageBox.Show("ส่วนสูงน้อยกว่า 20 เซนติเมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHEIGHT.SelectAll()
                Exit Sub
            End If
            BMI()
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHEIGHT.SelectAll()
        End Try
    End Sub

    ''' <summary>
    ''' Waist is rounded to whole centimetres. A value over 500 is reported, but focus still moves
    ''' on because only a parse failure exits.
    ''' </summary>
    Private Sub txtWAIST_Cm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWAIST_CM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtWAIST_CM.Text = CInt(txtWAIST_CM.Text).ToString("##0")
                    If CInt(txtWAIST_CM.Text) > 500 Then
                        MessageBox.Show("เส้นรอบเอวมากกว่า 500 cm!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtWAIST_CM.SelectAll()
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWAIST_CM.SelectAll()
                    Exit Sub
                End Try
                ' Age decides the next field: when tmpAge is above 2 the user goes to systolic
                ' pressure, otherwise to head circumference. For example, 2 goes to head
                ' circumference and 3 goes to systolic. If tmpAge cannot be converted, the outer
                ' catch swallows the error and focus stays on waist.
                If CDbl(Me.tmpAge) > 2 Then
                    txtSBP2.Select()
                Else
                    txtHEADCIRCUM.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave re-check for waist, covering exits made without Enter; no field is chosen here, since
    ''' focus is already going wherever the user sent it.
    ''' </summary>
    Private Sub txtWAIST_Cm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWAIST_CM.Leave
        Try
            txtWAIST_CM.Text = CInt(txtWAIST_CM.Text).ToString("##0")
            If CInt(txtWAIST_CM.Text) > 500 Then
                MessageBox.Show("เส้นรอบเอวมากกว่า 500 cm!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtWAIST_CM.SelectAll()
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWAIST_CM.SelectAll()
        End Try
    End Sub

    ''' <summary>
    ''' Head circumference has no range check, so any whole number is accepted. Focus then jumps
    ''' straight to intake type, skipping the blood pressure fields.
    ''' </summary>
    Private Sub txtHEADCIRCUm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHEADCIRCUM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtHEADCIRCUM.Text = CInt(txtHEADCIRCUM.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHEADCIRCUM.SelectAll()
                    Exit Sub
                End Try
                txtTYPEIN.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtHEADCIRCUm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHEADCIRCUM.Leave
        Try
            txtHEADCIRCUM.Text = CInt(txtHEADCIRCUM.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHEADCIRCUM.SelectAll()
        End Try
    End Sub

    ''' <summary>
    ''' The systolic value is only parsed and rounded here; the comparison against diastolic is made
    ''' from the diastolic field.
    ''' </summary>
    Private Sub txtSBP2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSBP2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtSBP2.Text = CInt(txtSBP2.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP2.SelectAll()
                    Exit Sub
                End Try
                txtDBP2.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSBP2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSBP2.Leave
        Try
            txtSBP2.Text = CInt(txtSBP2.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP2.SelectAll()
        End Try
    End Sub

    ''' <summary>
    ''' Rejects a diastolic value greater than systolic, such as 90 over 80, while equal values
    ''' pass. If the systolic box is empty or not numeric, its CInt throws and the user sees the
    ''' invalid-number message on this field instead.
    ''' </summary>
    Private Sub txtDBP2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDBP2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtDBP2.Text = CInt(txtDBP2.Text).ToString("##0")
                    If CInt(txtDBP2.Text) > CInt(txtSBP2.Text) Then
                        MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDBP2.SelectAll()

                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP2.SelectAll()
                    Exit Sub
                End Try
                txtTYPEIN.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave version of the diastolic check, reached when focus leaves by any means.
    ''' </summary>
    Private Sub txtDBP2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBP2.Leave
        Try
            txtDBP2.Text = CInt(txtDBP2.Text).ToString("##0")
            If CInt(txtDBP2.Text) > CInt(txtSBP2.Text) Then
                MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDBP2.SelectAll()

                Exit Sub
            End If

            ' CheckPingPong() runs only after diastolic has parsed and has not exceeded systolic,
            ' and it runs only from Leave, not from the Enter handler.
            CheckPingPong()

        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP2.SelectAll()
        End Try
    End Sub

    ''' <summary>
    ''' On Enter, the code must pass CheckTYPEIN before anything changes, so a rejected code leaves
    ''' the combo, tab and refer-in state untouched.
    ''' </summary>
    Private Sub txtTYPEIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTYPEIN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If (CheckTYPEIN(txtTYPEIN.Text) = False) Then
                    MessageBox.Show("กรุณากำหนดข้อมูลให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtTYPEIN.SelectAll()
                    Exit Sub
                End If
                ' Setting SelectedValue from code does not raise SelectionChangeCommitted. This
                ' handler therefore applies the refer-in updates itself instead of relying on the
                ' combo handler.
                cboTYPEIN.SelectedValue = txtTYPEIN.Text
                TabControl1.SelectedIndex = 1
                txtPDx.Select()
                ' Any type other than "3" clears the refer-in checkbox and the stored cause,
                ' hospital and number values. Switching away from 3 therefore drops any referral
                ' details entered earlier.
                If (txtTYPEIN.Text <> "3") Then
                    chkREFERIN.Checked = False
                    sREFERIN = False
                    sCAUSEIN = ""
                    sREFERINHOSP = ""
                    sREFERNO = ""
                Else
                    If txtTYPEIN.Text = "3" Then
                        chkREFERIN.Checked = True
                        editRefer.Visible = True
                    End If
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Copies the combo choice into the text box and applies the same refer-in rules, also hiding
    ''' the referral editor for types other than 3. This event fires only for user selections, so it
    ''' does not run when txtTYPEIN_KeyDown assigns SelectedValue. Assigning SelectedValue, an
    ''' Object, to Text relies on implicit conversion.
    ''' </summary>
    Private Sub cboTYPEIN_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTYPEIN.SelectionChangeCommitted
        txtTYPEIN.Text = cboTYPEIN.SelectedValue
        If (txtTYPEIN.Text <> "3") Then
            chkREFERIN.Checked = False
            sREFERIN = False
            sCAUSEIN = ""
            sREFERINHOSP = ""
            sREFERNO = ""
            editRefer.Visible = False
        Else
            If txtTYPEIN.Text = "3" Then
                chkREFERIN.Checked = True
                editRefer.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Escape clears the code and hides the suggestion list; the KeyUp handler does the same on key
    ''' release.
    ''' </summary>
    Private Sub txtPROCEDCODE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROCEDCODE.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                txtPROCEDCODE.Text = ""
                ListView7.Visible = False
            End If
            ' Down hands keyboard control to the suggestion list and selects its first row. If the
            ' list is empty, Items(0) throws and the outer catch ignores it.
            If e.KeyCode = Keys.Down Then
                ListView7.Focus()
                ListView7.Items(0).Selected = True
            End If
            If e.KeyCode = Keys.Enter Then
                ' Enter on an empty code lets the user type a free description. The keyboard input
                ' language is switched to Thai when vICD9TH is "1" and to US English otherwise,
                ' and then focus moves to the description.
                If txtPROCEDCODE.Text = "" Then
                    If vICD9TH = "1" Then
                        Dim TH As New System.Globalization.CultureInfo("TH-TH")
                        System.Windows.Forms.InputLanguage.CurrentInputLanguage = System.Windows.Forms.InputLanguage.FromCulture(TH)
                    Else
                        Dim EN As New System.Globalization.CultureInfo("EN-US")
                        System.Windows.Forms.InputLanguage.CurrentInputLanguage = System.Windows.Forms.InputLanguage.FromCulture(EN)
                    End If
                    txtProcedDesc.Select()

                    Exit Sub
                End If
                ' For a typed code, the suggestion list is hidden and description, price and cost
                ' are first filled from the business-layer lookups.
                ListView7.Visible = False
                txtProcedDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9(txtPROCEDCODE.Text, vICD9TH)
                txtSERVICEPRICE.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9_PRICE(txtPROCEDCODE.Text)
                txtSERVICECOST.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9_COST(txtPROCEDCODE.Text)

                Dim ds As DataSet
                ' The code is escaped with MySqlHelper.EscapeString so quotes in the typed text
                ' cannot end the SQL string literal. Only a valid, active code that has a price
                ' row is matched. Its charge item, cost and dental flag then overwrite the fields,
                ' so SERVICECOST from this row replaces the value set just above.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,A.STATUS,CHARGEITEM,A.DENTAL,SERVICEPRICE,SERVICECOST,IFNULL(CSMBS,'') AS CSMBS", _
                                  "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", _
                                  " WHERE VALIDCODE = 'T' AND CODE = '" & MySqlHelper.EscapeString(Trim(txtPROCEDCODE.Text)) & "' AND A.STATUS = '1' ORDER BY CODE")
                If ds.Tables(0).Rows.Count > 0 Then
                    picPx.Visible = False
                    txtCHARGEITEM.Text = ds.Tables(0).Rows(0).Item("CHARGEITEM").ToString
                    txtSERVICECOST.Text = ds.Tables(0).Rows(0).Item("SERVICECOST").ToString
                    txtDENTAL.Text = ds.Tables(0).Rows(0).Item("DENTAL").ToString
                Else
                    ' When no priced row is found, picPx is shown with the code's detail text as
                    ' its tooltip. Price and cost keep the lookup results, and the charge item and
                    ' dental flag keep their previous contents.
                    picPx.Visible = True
                    ToolTip1.SetToolTip(picPx, ClsBusiness.Lc_Business.SELECT_NAME_ICD9_DETAIL(txtPROCEDCODE.Text, vICD9TH))
                End If
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,STATUS,DENTAL", "l_icd9 ", _
                                  " WHERE VALIDCODE = 'T' AND CODE = '" & MySqlHelper.EscapeString(Trim(txtPROCEDCODE.Text.Replace(" ", ""))) & "' AND STATUS = '1' ORDER BY CODE")
                ' Both the description and the code box get the same detail text as a tooltip
                ' before focus moves to the price for editing.
                ToolTip1.SetToolTip(txtProcedDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD9_DETAIL(txtPROCEDCODE.Text, vICD9TH))
                ToolTip1.SetToolTip(txtPROCEDCODE, ClsBusiness.Lc_Business.SELECT_NAME_ICD9_DETAIL(txtPROCEDCODE.Text, vICD9TH))
                txtSERVICEPRICE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs a prefix search on every key release except Enter, which KeyDown handles. Typing "89"
    ''' lists the codes beginning with 89 through DisplayDataPx, and no match clears the list but
    ''' leaves it visible. Empty text, including text just cleared by Escape, runs no query.
    ''' </summary>
    Private Sub txtPROCEDCODE_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROCEDCODE.KeyUp
        Try
            If e.KeyCode = Keys.Escape Then
                txtPROCEDCODE.Text = ""
                ListView7.Visible = False
            End If
            If Not e.KeyCode = Keys.Enter Then
                If txtPROCEDCODE.Text.Length > 0 Then
                    ListView7.Visible = True
                    Dim ds As DataSet
                    ' With chkProPrice checked, only codes that also have a price row are offered;
                    ' otherwise the search covers l_icd9 alone.
                    If chkProPrice.Checked = True Then
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,B.STATUS,IFNULL(CSMBS,'') AS CSMBS", _
                                          "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", _
                                          " WHERE VALIDCODE = 'T' AND CODE LIKE '" & MySqlHelper.EscapeString(Trim(txtPROCEDCODE.Text)) & "%' AND B.STATUS = '1' AND CHARGEITEM <> '' ORDER BY CODE")
                        If ds.Tables(0).Rows.Count > 0 Then
                            DisplayDataPx(ds)
                        Else
                            ListView7.Items.Clear()
                        End If
                    Else
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,STATUS", _
                                          "l_icd9 ", _
                                          " WHERE VALIDCODE = 'T' AND CODE LIKE '" & MySqlHelper.EscapeString(Trim(txtPROCEDCODE.Text)) & "%' AND STATUS = '1' AND CHARGEITEM <> '' ORDER BY CODE")
                        If ds.Tables(0).Rows.Count > 0 Then
                            DisplayDataPx(ds)
                        Else
                            ListView7.Items.Clear()
                        End If
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' TextBox1 is reset to "1" on each exit. For a dental code (txtDENTAL "Y"), it becomes one
    ''' more than the number of ListView3 rows whose text equals the code. For example, with
    ''' CountProced at 1 and two matching rows, it ends as "3". A non-dental code leaves it at "1".
    ''' </summary>
    Private Sub txtPROCEDCODE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROCEDCODE.Leave

        TextBox1.Text = "1"
        For i As Integer = 0 To ListView3.Items.Count - 1
            If ListView3.Items.Item(i).Text = txtPROCEDCODE.Text And txtDENTAL.Text = "Y" Then
                If ListView3.Items.Item(i).Text = txtPROCEDCODE.Text Then
                    CountProced = CountProced + 1
                    TextBox1.Text = CountProced.ToString()
                End If
            End If
        Next
        ' CountProced is put back to 1 so the next Leave counts from the same base, unless other
        ' code changes it in between.
        CountProced = 1

    End Sub
End Class
