' Reloads one service visit, chosen by sSEQ and the PID typed in txtPID, into the doctor's service
' form. ShowData reads the m_service row and fills the vital-sign, referral, charge and age
' fields, then queries m_diagnosis_opd, m_procedure_opd, m_drug_opd, m_labfu and m_service_other
' and hands each result to a DisplayDataView routine or clears the matching list. Every query
' skips rows whose STATUS_AF is '8'. ShowData also writes form-level fields such as tmpUpdate,
' sPID, sDATE_SERV, the referral strings, tmpCOSTALL and the tmpAge values, and it needs tmpDOB to
' hold a yyyyMMdd birth date before it runs. DisplayDataView2 turns the secondary-diagnosis rows
' into ListView2 lines with names looked up through ClsBusiness.Lc_Business.
Imports IDCard_Thai
Imports System.Globalization
Imports MySql.Data.MySqlClient
Imports FenvaTro.ModEnCrypt

Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

#Region "Method"

    ''' <summary>
    ''' Only row 0 of each query is used for the single-value fields, so if several matching visit
    ''' rows exist, the first one returned wins.
    ''' </summary>
    Private Sub ShowData()

        With (ClsBusiness.Lc_Business)
            Dim tmpDSm101 As DataSet = .SELECT_TABLE("*", " m_service ", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8' ")

            ' These buttons are enabled and ListView13 is cleared whether or not a visit row is
            ' found. When nothing matches, the header fields keep their previous contents, but the
            ' lists below are still reloaded.
            cmdSave.Enabled = True
            cmdAppoint.Enabled = True
            cmdLABappoint.Enabled = True
            ListView13.Items.Clear()
            If tmpDSm101.Tables(0).Rows.Count > 0 Then
                txtDATE_SERV.Enabled = False
                txtTIME_SERV.Enabled = False
                ' A found row means the visit already exists, so the form switches to update mode
                ' and the date and time of service are locked.
                tmpUpdate = True
                txtCHIEFCOMP.Enabled = True


                sPID = txtPID.Text
                Me.BackColor = Color.Linen

                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("CHIEFCOMP")) Then
                    txtCHIEFCOMP.Text = tmpDSm101.Tables(0).Rows(0)("CHIEFCOMP").ToString
                End If

                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("DATE_SERV")) Then
                    ' DATE_SERV is stored as a Gregorian yyyyMMdd string, and the display adds 543
                    ' to the year. For example, "20240315" becomes 2024+543 = 2567, then
                    ' "25670315" is parsed and shown as "15/03/2567".
                    txtDATE_SERV.Text = DateTime.ParseExact(CDbl(tmpDSm101.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543 & tmpDSm101.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

                    ' The raw stored yyyyMMdd value is kept separately from the Buddhist-year
                    ' display text.
                    sDATE_SERV = tmpDSm101.Tables(0).Rows(0)("DATE_SERV").ToString
                End If


                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("TIME_SERV")) Then
                    txtTIME_SERV.Text = tmpDSm101.Tables(0).Rows(0)("TIME_SERV").ToString
                End If

                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("TYPEIN")) Then
                    txtTYPEIN.Text = tmpDSm101.Tables(0).Rows(0)("TYPEIN").ToString

                    ' INSTYPE is read only on this branch, that is, when TYPEIN is present.
                    Label44.Text = "ใช้สิทธิ : " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(CStr(tmpDSm101.Tables(0).Rows(0)("INSTYPE")))
                Else
                    txtTYPEIN.Text = ""
                    ' A missing TYPEIN is flagged by clearing the box and colouring it pink.
                    txtTYPEIN.BackColor = Color.LightPink

                End If

                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("REFERINHOSP")) Then
                    ' A non-empty REFERINHOSP marks a referred-in visit. The checkbox is ticked,
                    ' coloured orange, and the hospital, cause and referral number are copied into
                    ' the s-fields. When REFERINHOSP is null, neither branch runs, so the checkbox
                    ' and those fields keep their earlier values.
                    If tmpDSm101.Tables(0).Rows(0)("REFERINHOSP") <> "" Then

                        chkREFERIN.Checked = True
                        sREFERINHOSP = tmpDSm101.Tables(0).Rows(0)("REFERINHOSP")

                        If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("CAUSEIN")) Then
                            sCAUSEIN = tmpDSm101.Tables(0).Rows(0)("CAUSEIN")
                        End If

                        If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("CAUSEIN")) Then
                            sCAUSEIN = tmpDSm101.Tables(0).Rows(0)("CAUSEIN")
                        End If

                        If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("REFERNO")) Then
                            sREFERNO = tmpDSm101.Tables(0).Rows(0)("REFERNO")
                        End If
                        chkREFERIN.BackColor = Color.Orange

                    Else

                        chkREFERIN.Checked = False
                        sREFERINHOSP = ""
                        sCAUSEIN = ""
                        sREFERNO = ""
                    End If
                End If

                ' Each vital sign follows the same rule: a null or empty column shows a default,
                ' "0.0" for temperature and "0" for the other measurements. The column is compared
                ' with "" through late binding on the stored object.
                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("BTEMP")) Then
                    If (tmpDSm101.Tables(0).Rows(0)("BTEMP") <> "") Then
                        txtBTEMP.Text = tmpDSm101.Tables(0).Rows(0)("BTEMP").ToString
                    Else
                        txtBTEMP.Text = "0.0"
                    End If
                Else
                    txtBTEMP.Text = "0.0"
                End If

                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("SBP")) Then
                    If (tmpDSm101.Tables(0).Rows(0)("SBP") <> "") Then
                        txtSBP.Text = tmpDSm101.Tables(0).Rows(0)("SBP").ToString
                    Else
                        txtSBP.Text = "0"
                    End If
                Else
                    txtSBP.Text = "0"
                End If

                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("DBP")) Then
                    If (tmpDSm101.Tables(0).Rows(0)("DBP") <> "") Then
                        txtDBP.Text = tmpDSm101.Tables(0).Rows(0)("DBP").ToString
                    Else
                        txtDBP.Text = "0"
                    End If
                Else
                    txtDBP.Text = "0"
                End If

                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("DBP")) Then
                    If (tmpDSm101.Tables(0).Rows(0)("DBP") <> "") Then
                        txtDBP.Text = tmpDSm101.Tables(0).Rows(0)("DBP").ToString
                    Else
                        txtDBP.Text = "0"
                    End If
                Else
                    txtDBP.Text = "0"
                End If

                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("SBP2")) Then
                    If (tmpDSm101.Tables(0).Rows(0)("SBP2") <> "") Then
                        txtSBP2.Text = tmpDSm101.Tables(0).Rows(0)("SBP2").ToString
                    Else
                        txtSBP2.Text = "0"
                    End If
                Else
                    txtSBP2.Text = "0"
                End If

                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("DBP2")) Then
                    If (tmpDSm101.Tables(0).Rows(0)("DBP2") <> "") Then
                        txtDBP2.Text = tmpDSm101.Tables(0).Rows(0)("DBP2").ToString
                    Else
                        txtDBP2.Text = "0"
                    End If
                Else
                    txtDBP2.Text = "0"
                End If

                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("PR")) Then
                    If (tmpDSm101.Tables(0).Rows(0)("PR") <> "") Then
                        txtPR.Text = tmpDSm101.Tables(0).Rows(0)("PR").ToString
                    Else
                        txtPR.Text = "0"
                    End If
                Else
                    txtPR.Text = "0"
                End If
                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("RR")) Then
                    If (tmpDSm101.Tables(0).Rows(0)("RR") <> "") Then
                        txtRR.Text = tmpDSm101.Tables(0).Rows(0)("RR").ToString
                    Else
                        txtRR.Text = "0"
                    End If
                Else
                    txtRR.Text = "0"
                End If
                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("WEIGHT")) Then
                    If (tmpDSm101.Tables(0).Rows(0)("WEIGHT") <> "") Then
                        txtWEIGHT.Text = tmpDSm101.Tables(0).Rows(0)("WEIGHT").ToString
                    Else
                        txtWEIGHT.Text = "0"
                    End If
                Else
                    txtWEIGHT.Text = "0"
                End If
                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("HEIGHT")) Then
                    If (tmpDSm101.Tables(0).Rows(0)("HEIGHT") <> "") Then
                        txtHEIGHT.Text = tmpDSm101.Tables(0).Rows(0)("HEIGHT").ToString
                    Else
                        txtHEIGHT.Text = "0"
                    End If
                Else
                    txtHEIGHT.Text = "0"
                End If

                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("WAIST_CM")) Then
                    If (tmpDSm101.Tables(0).Rows(0)("WAIST_CM") <> "") Then
                        txtWAIST_CM.Text = tmpDSm101.Tables(0).Rows(0)("WAIST_CM").ToString
                    Else
                        txtWAIST_CM.Text = "0"
                    End If
                Else
                    txtWAIST_CM.Text = "0"
                End If

                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("HEADCIRCUM")) Then
                    If (tmpDSm101.Tables(0).Rows(0)("HEADCIRCUM") <> "") Then
                        txtHEADCIRCUM.Text = tmpDSm101.Tables(0).Rows(0)("HEADCIRCUM").ToString
                    Else
                        txtHEADCIRCUM.Text = "0"
                    End If
                Else
                    txtHEADCIRCUM.Text = "0"
                End If

                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("TYPEOUT")) Then
                    txtTYPEOUT.Text = tmpDSm101.Tables(0).Rows(0)("TYPEOUT").ToString
                    ' The combo box is driven from the text code, so the code stored in the row
                    ' decides the selected entry.
                    cboTYPEOUT.SelectedValue = txtTYPEOUT.Text

                Else
                    txtTYPEOUT.Text = ""
                End If

                ' The refer-out panel is shown only when REFEROUTHOSP is non-empty, and the
                ' hospital name is looked up from that code. CAUSEOUT fills its box and combo only
                ' when it is not null.
                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("REFEROUTHOSP")) Then
                    If (tmpDSm101.Tables(0).Rows(0)("REFEROUTHOSP") <> "") Then
                        PanelReferOut.Visible = True
                        txtREFEROUTHOSP.Text = tmpDSm101.Tables(0).Rows(0)("REFEROUTHOSP").ToString
                        lblREFEROUTHOSP.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtREFEROUTHOSP.Text)

                        If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("CAUSEOUT")) Then
                            txtCAUSEOUT.Text = tmpDSm101.Tables(0).Rows(0)("CAUSEOUT")

                            cboCAUSEOUT.SelectedValue = txtCAUSEOUT.Text
                        End If
                    Else

                        PanelReferOut.Visible = False
                        txtREFEROUTHOSP.Text = ""
                        lblREFEROUTHOSP.Text = ""
                    End If
                Else

                    PanelReferOut.Visible = False
                    txtREFEROUTHOSP.Text = ""
                    lblREFEROUTHOSP.Text = ""
                End If
                ' The money labels default to "0.00" when the column is null.
                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("PRICE")) Then
                    lblSumPriceAll.Text = tmpDSm101.Tables(0).Rows(0)("PRICE").ToString
                Else
                    lblSumPriceAll.Text = "0.00"
                End If
                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("PAYPRICE")) Then
                    lblSumPayAll.Text = tmpDSm101.Tables(0).Rows(0)("PAYPRICE").ToString
                Else
                    lblSumPayAll.Text = "0.00"
                End If
                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("ACTUALPAY")) Then
                    txtACTUALPAY.Text = tmpDSm101.Tables(0).Rows(0)("ACTUALPAY").ToString
                Else
                    txtACTUALPAY.Text = "0.00"
                End If

                If Not IsDBNull(tmpDSm101.Tables(0).Rows(0)("COST")) Then
                    ' The stored COST string is converted with CDbl, which uses the current
                    ' culture's number format.
                    tmpCOSTALL = CDbl(tmpDSm101.Tables(0).Rows(0)("COST").ToString)
                Else
                    tmpCOSTALL = CDbl("0.00")
                End If


                ' SumChargeItem runs only after the price labels, txtACTUALPAY and tmpCOSTALL have
                ' been filled from the row.
                Call SumChargeItem()

                Dim date1 As DateTime
                Dim date2 As DateTime
                ' tmpDOB is parsed as yyyyMMdd and checked with CheckDate in dd/MM/yyyy form
                ' before any age is computed.
                Dim curDOB As DateTime = DateTime.ParseExact(tmpDOB, "yyyyMMdd", CultureInfo.CurrentCulture)
                If CheckDate(curDOB.ToString("dd/MM/yyyy")) Then
                    date1 = DateTime.ParseExact(tmpDOB, "yyyyMMdd", CultureInfo.CurrentCulture)

                    ' The service date is read back from the displayed dd/MM/yyyy text with CDate
                    ' under the current culture, then turned into yyyyMMdd and parsed again.
                    Dim curDate As DateTime = CDate(txtDATE_SERV.Text)
                    Dim tmpDate As String = curDate.ToString("yyyyMMdd")

                    date2 = DateTime.ParseExact(tmpDate, "yyyyMMdd", CultureInfo.CurrentCulture)

                    Dim years, months, days As Integer
                    Dim strYMD As String
                    Dim remaining As TimeSpan
                    Dim date3 As DateTime
                    years = 0
                    months = 0
                    days = 0
                    strYMD = Nothing
                    ' The age is computed only when the birth date is strictly earlier than the
                    ' service date. Otherwise the box shows a message that the date of birth is
                    ' invalid.
                    If date1 < date2 Then
                        remaining = date2 - date1
                        ' The elapsed ticks are treated as a date counted from 1 January of year
                        ' 1, so subtracting 1 from the year, month and day gives the elapsed
                        ' parts. For example, 1000 days lands on 0003-09-28, which gives 2 years,
                        ' 8 months and 27 days. The month lengths used are those of years 1
                        ' onward, not the patient's own calendar months.
                        date3 = New DateTime(remaining.Ticks)
                        years = date3.Year - 1
                        months = date3.Month - 1
                        days = date3.Day - 1
                        ' The units are Thai words for years, months and days.
                        txtAGE.Text = years.ToString & " ปี " & months.ToString & " เดือน " & days.ToString & " วัน "
                        ' The three age parts are also stored as separate strings.
                        tmpAge = years.ToString
                        tmpAgeM = months.ToString
                        tmpAgeD = days.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If

            End If
            ' BMI and SearchHI run after the visit block, including when no visit row was found.
            BMI()
            SearchHI()

            PanelPingpong.BackColor = SystemColors.Control


            ' DIAGTYPE '1' selects the primary diagnosis. Its code and ICD-10 name fill the PDx
            ' boxes, and only the first such row is used.
            Dim tmpDSm201 As DataSet = .SELECT_TABLE("*", " m_diagnosis_opd ", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND DIAGTYPE = '1' AND STATUS_AF <> '8'")

            If tmpDSm201.Tables(0).Rows.Count > 0 Then
                txtPDx.Text = tmpDSm201.Tables(0).Rows(0)("DIAGCODE").ToString
                txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI)

                If Not IsDBNull(tmpDSm201.Tables(0).Rows(0)("PROVIDER")) Then
                    txtPROVIDER.Text = tmpDSm201.Tables(0).Rows(0)("PROVIDER").ToString
                    cboPROVIDER.SelectedValue = txtPROVIDER.Text

                Else
                    txtPROVIDER.Text = ""
                    ' When there is no provider on the primary diagnosis, the provider combo falls
                    ' back to its first entry.
                    cboPROVIDER.SelectedIndex = 0

                End If

            End If

            ' Every diagnosis type other than '1' goes into ListView2 through DisplayDataView2.
            Dim tmpDSm202 As DataSet = .SELECT_TABLE("*", " m_diagnosis_opd ", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND DIAGTYPE <> '1' AND STATUS_AF <> '8'")

            If tmpDSm202.Tables(0).Rows.Count > 0 Then

                ' ListView2 is cleared here only for the empty case, because DisplayDataView2
                ' clears the list itself before refilling it.
                DisplayDataView2(tmpDSm202)
            Else
                ListView2.Items.Clear()
            End If

            Dim tmpDSm301 As DataSet = .SELECT_TABLE("*", " m_procedure_opd ", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8'")

            If tmpDSm301.Tables(0).Rows.Count > 0 Then
                DisplayDataView3(tmpDSm301)
            Else
                ListView3.Items.Clear()
            End If

            Dim tmpDSm401 As DataSet = .SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8'")
            If tmpDSm401.Tables(0).Rows.Count > 0 Then
                DisplayDataView4(tmpDSm401)
                ' When drug rows exist, tmpDRUG_UPDAE is set and drug deletion is disabled. With
                ' no drug rows, both are left as they were.
                tmpDRUG_UPDAE = True
                cmdDrugDel.Enabled = False
            Else
                ListView4.Items.Clear()
            End If

            Dim tmpDSm901 As DataSet = .SELECT_TABLE("*", " m_labfu ", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8'")

            If tmpDSm901.Tables(0).Rows.Count > 0 Then
                DisplayDataView9(tmpDSm901)
            Else
                ListView9.Items.Clear()
            End If

            Dim tmpDSm1001 As DataSet = .SELECT_TABLE("*", " m_service_other ", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8'")

            If tmpDSm1001.Tables(0).Rows.Count > 0 Then
                DisplayDataView10(tmpDSm1001)
            Else
                ListView10.Items.Clear()
            End If

            ' ServiceRemark runs last, after all the lists have been reloaded.
            Call ServiceRemark()

        End With
    End Sub

    ''' <summary>
    ''' Builds one ListView2 line per row in ds.Tables(0). The columns are, in order: code, type,
    ''' type with its name, ICD-10 name, provider, clinic, provider name and clinic name, and any
    ''' null value is shown as "-". Names come from ClsBusiness.Lc_Business lookups, one call per
    ''' non-null code, and icdTHAI is passed through to the ICD-10 lookup. The column order must
    ''' match ListView2's headers.
    ''' </summary>
    Private Sub DisplayDataView2(ByVal ds As DataSet)
        Dim tmpINS As String()
        tmpINS = Nothing
        Dim drValue As DataRow
        Dim item As ListViewItem

        Cursor.Current = Cursors.WaitCursor

        Try
            ListView2.Items.Clear()
            ' BeginUpdate holds off repainting until EndUpdate, so that adding many sub-items does
            ' not redraw the list after each one.
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drValue = ds.Tables(0).Rows(i)
                Dim tmpIQIDEN As String = ""

                If Not IsDBNull(drValue("DIAGCODE")) Then
                    item = ListView2.Items.Add(drValue("DIAGCODE"))
                Else
                    item = ListView2.Items.Add("-")
                End If


                If Not IsDBNull(drValue("DIAGTYPE")) Then
                    item.SubItems.Add(drValue("DIAGTYPE"))
                    ' The type column appears twice: once as the raw code and once as "code :
                    ' name" for display.
                    item.SubItems.Add(drValue("DIAGTYPE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_DIAGTYPE(CStr(drValue("DIAGTYPE"))))
                Else
                    item.SubItems.Add("-")
                    item.SubItems.Add("-")
                End If


                If Not IsDBNull(drValue("DIAGCODE")) Then
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD10(CStr(drValue("DIAGCODE")), icdTHAI))
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(drValue("PROVIDER")) Then
                    item.SubItems.Add(drValue("PROVIDER"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(drValue("CLINIC")) Then
                    item.SubItems.Add(drValue("CLINIC"))
                Else
                    item.SubItems.Add("-")
                End If



                If Not IsDBNull(drValue("PROVIDER")) Then
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(CStr(drValue("PROVIDER"))))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(drValue("CLINIC")) Then
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_CLINIC(CStr(drValue("CLINIC"))))
                Else
                    item.SubItems.Add("-")
                End If


                ' Lines with an even index, starting at 0, get an ivory background to make
                ' alternating rows easier to read.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Ivory
                End If

            Next

            ListView2.EndUpdate()

        Catch ex As Exception
            ' Any exception shows its message under the caption "Error002" and leaves the method
            ' at once.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' The wait cursor set at the start is reset only on the normal path.
        Cursor.Current = Cursors.Default
    End Sub

#End Region

End Class
