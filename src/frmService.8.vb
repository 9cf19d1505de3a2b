' Loads a patient's details into the service form from the database. CardSearch fills the
' insurance-card labels from the PID in txtPID. ServiceSearch lists past visits for pPID and then
' calls NCDSearch, which builds the reminder text in Label88 and ends by calling CheckADL.
' ServiceRemark loads the remarks and exam findings for one visit, keyed by PID, clinic and sSEQ,
' into form-level fields. Stored dates are eight-digit yyyyMMdd text; 543 is added to the year
' before parsing and display.
Imports WebCam_Capture
Imports System.Drawing.Imaging
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

#Region "Variable"
#End Region


#Region "Search"

    ''' <summary>
    ''' Reads the patient's card row and copies each column into its label and a form-level tmp
    ''' field. Only the first returned row is used. Any exception is caught and ignored, so the
    ''' labels filled before the failure keep their new values.
    ''' </summary>
    Private Sub CardSearch()
        Try
            ' The PID comes from txtPID.Text here, while the visit and screening queries use pPID.
            ' Rows with STATUS_AF '8' are excluded.
            Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_card", "WHERE PID = '" & SqlValue(txtPID.Text) & "' AND STATUS_AF <> '8'")
            If dsData.Tables(0).Rows.Count > 0 Then
                ' Every column is checked for DBNull first, because assigning DBNull to a Text
                ' property or a string field would throw.
                If Not IsDBNull(dsData.Tables(0).Rows(0).Item("INSTYPE_OLD")) Then
                    lblINTYPE_OLD.Text = ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_OLD(dsData.Tables(0).Rows(0).Item("INSTYPE_OLD"))
                    tmpINSTYPE_OLD = dsData.Tables(0).Rows(0).Item("INSTYPE_OLD")
                Else
                    lblINTYPE_OLD.Text = ""
                    tmpINSTYPE_OLD = ""
                End If

                If Not IsDBNull(dsData.Tables(0).Rows(0).Item("INSTYPE_NEW")) Then
                    lblINTYPE_NEW.Text = ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(dsData.Tables(0).Rows(0).Item("INSTYPE_NEW"))
                    txtINSTYPE_NEW.Text = dsData.Tables(0).Rows(0).Item("INSTYPE_NEW")
                    ' Keeps the combo box in step with the code text box, so both show the same
                    ' insurance type.
                    cboINSTYPE_NEW.SelectedValue = txtINSTYPE_NEW.Text
                    tmpINSTYPE = txtINSTYPE_NEW.Text
                    ' Panel4 is shown when the new type code starts with "1". This method never
                    ' hides it, so it stays visible when a later patient's code starts with
                    ' something else.
                    If txtINSTYPE_NEW.Text.StartsWith("1") Then
                        Panel4.Visible = True
                    End If
                Else
                    ' When the column is null, only the label is cleared. txtINSTYPE_NEW, the
                    ' combo box and tmpINSTYPE keep the previous patient's values.
                    lblINTYPE_NEW.Text = ""
                End If

                If Not IsDBNull(dsData.Tables(0).Rows(0).Item("INSID")) Then
                    lblINSID.Text = dsData.Tables(0).Rows(0).Item("INSID")
                    tmpINSID = lblINSID.Text
                Else
                    lblINSID.Text = ""
                    tmpINSID = ""
                End If

                If Not IsDBNull(dsData.Tables(0).Rows(0).Item("MAIN")) Then
                    lblMAIN.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dsData.Tables(0).Rows(0).Item("MAIN"))
                    tmpMAIN = dsData.Tables(0).Rows(0).Item("MAIN")
                Else
                    lblMAIN.Text = ""
                    tmpMAIN = ""
                End If

                If Not IsDBNull(dsData.Tables(0).Rows(0).Item("SUB")) Then
                    lblSUB.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dsData.Tables(0).Rows(0).Item("SUB"))
                    tmpHSUB = dsData.Tables(0).Rows(0).Item("SUB")
                Else
                    lblSUB.Text = ""
                    tmpHSUB = ""
                End If

                ' AndAlso stops the comparison with "" when the value is DBNull, so that
                ' comparison never sees a null.
                If Not IsDBNull(dsData.Tables(0).Rows(0).Item("EXPIREDATE")) AndAlso dsData.Tables(0).Rows(0).Item("EXPIREDATE") <> "" Then
                    ' Adds 543 to the first four digits and keeps the last four, then parses the
                    ' result. For example, "20240315" gives 2024+543 = 2567, so "25670315" is
                    ' parsed as yyyyMMdd. The parse and the display both use the current culture's
                    ' calendar.
                    Dim tmpDate As Date = DateTime.ParseExact(CDbl(dsData.Tables(0).Rows(0).Item("EXPIREDATE").ToString.Substring(0, 4)) + 543 & dsData.Tables(0).Rows(0).Item("EXPIREDATE").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                    lblEXPIREDATE.Text = tmpDate.ToString("d MMM yyyy")
                Else
                    lblEXPIREDATE.Text = ""
                End If

                If Not IsDBNull(dsData.Tables(0).Rows(0).Item("STATUS_NHSO")) Then
                    STATUS_NHSO.Text = dsData.Tables(0).Rows(0).Item("STATUS_NHSO")
                    ' This check runs after the INSTYPE_NEW block, so the status text and the
                    ' crimson colour replace the insurance-type name already placed in
                    ' lblINTYPE_NEW.
                    If STATUS_NHSO.Text = "003" Then
                        lblINTYPE_NEW.Text = "จำหน่ายหรือเสียชีวิตแล้ว"
                        lblINTYPE_NEW.ForeColor = Color.Crimson
                    End If
                Else
                    STATUS_NHSO.Text = ""
                End If

                If Not IsDBNull(dsData.Tables(0).Rows(0).Item("MODEL")) Then
                    lblModel.Text = dsData.Tables(0).Rows(0).Item("MODEL")
                Else
                    lblModel.Text = ""
                End If
            Else
                ' When no card row is found, the labels are blanked and the new type defaults to
                ' "9100". The tmp fields, STATUS_NHSO and lblModel keep whatever they held before.
                lblINTYPE_NEW.Text = ""
                lblINTYPE_OLD.Text = ""
                lblMAIN.Text = ""
                lblSUB.Text = ""
                lblINSID.Text = ""
                lblEXPIREDATE.Text = ""
                txtINSTYPE_NEW.Text = "9100"
                cboINSTYPE_NEW.SelectedValue = txtINSTYPE_NEW.Text
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets Label88 to a reminder of the most recent check. The choice depends on three things:
    ''' whether the patient has a qualifying chronic record, whether tmpAge is at least 15, and
    ''' whether tmpTypeArea is "4". When tmpTypeArea is "4", every branch leaves the label empty.
    ''' tmpAge must hold numeric text, because CDbl converts it.
    ''' </summary>
    Private Sub NCDSearch()
        ' Counts as the chronic case only when a row exists with TYPEDISCH '03' and DMHT 'Y' whose
        ' CHRONIC code matches l_chronic.
        Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " m_chronic A JOIN l_chronic B ON(A.CHRONIC = B.CODE) ",
                                                          " WHERE PID = '" & SqlValue(pPID) & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' AND DMHT = 'Y'")
        If dsData.Tables(0).Rows.Count > 0 Then  'เป็นผู้ป่วย NCD
            ' A chronic patient aged 15 or more gets no nutrition line. Only the depression part
            ' added further down can fill the label.
            If CDbl(tmpAge) >= 15 Then
                Label88.Text = ""
            Else
                ' Grouping by DATE_SERV, sorting in descending order and taking one row returns
                ' the single latest nutrition date. When there are no rows, that means no record
                ' exists.
                Dim dsNu As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(DATE_SERV) AS DATE_SERV", " m_nutrition ",
                                                        "WHERE PID = '" & SqlValue(pPID) & "' AND STATUS_AF <> '8' GROUP BY DATE_SERV ORDER BY DATE_SERV DESC LIMIT 1 ")
                If dsNu.Tables(0).Rows.Count > 0 Then
                    If tmpTypeArea <> "4" Then
                        Dim tmpDate As Date = DateTime.ParseExact(CDbl(dsNu.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & dsNu.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                        Label88.Text = "ชั่งน้ำหนักวัดส่วนสูง (ภาวะโภชนาการ) ครั้งสุดท้ายเมื่อ " & tmpDate.ToString("d MMM yyyy")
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
            ' For a patient without a chronic record, the latest diabetes and blood-pressure
            ' screening date comes first. The nutrition check is used only when there is no
            ' screening and the patient is under 15.
            Dim dsScreen As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(DATE_SERV) AS DATE_SERV", " m_ncdscreen ",
                                                            "WHERE PID = '" & SqlValue(pPID) & "' AND STATUS_AF <> '8'  GROUP BY DATE_SERV ORDER BY DATE_SERV DESC LIMIT 1 ")
            If dsScreen.Tables(0).Rows.Count > 0 Then
                If tmpTypeArea <> "4" Then
                    Dim tmpDate As Date = DateTime.ParseExact(CDbl(dsScreen.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & dsScreen.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                    Label88.Text = "คัดกรองเบาหวานและความดันฯ ครั้งสุดท้ายเมื่อ " & tmpDate.ToString("d MMM yyyy")
                Else
                    Label88.Text = ""
                End If
            Else
                If CDbl(tmpAge) >= 15 Then
                    If tmpTypeArea = "4" Then
                        Label88.Text = ""
                    Else
                        Label88.Text = "ยังไม่เคยมีการคัดกรองเบาหวานและความดันฯ"
                    End If
                Else
                    Dim dsNu As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(DATE_SERV) AS DATE_SERV", " m_nutrition ",
                                                            "WHERE PID = '" & SqlValue(pPID) & "' AND STATUS_AF <> '8' GROUP BY DATE_SERV ORDER BY DATE_SERV DESC LIMIT 1 ")
                    If dsNu.Tables(0).Rows.Count > 0 Then
                        If tmpTypeArea <> "4" Then
                            Dim tmpDate As Date = DateTime.ParseExact(CDbl(dsNu.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & dsNu.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                            Label88.Text = "ชั่งน้ำหนักวัดส่วนสูง (ภาวะโภชนาการ) ครั้งสุดท้ายเมื่อ " & tmpDate.ToString("d MMM yyyy")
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

        ' The depression part is added only for patients aged 15 or more outside type area "4". It
        ' is appended to whatever text the branches above left in Label88.
        If CDbl(tmpAge) >= 15 And tmpTypeArea <> "4" Then
            Dim dsDep As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(DATE_SERV) AS DATE_SERV", " n_depression ",
                                                         "WHERE PID = '" & SqlValue(pPID) & "' AND STATUS_AF <> '8' GROUP BY PID ")
            If dsDep.Tables(0).Rows.Count > 0 Then
                ' When the label is empty, the text is joined with a leading space. Otherwise a
                ' comma separates it from the earlier text. Grouping by PID makes MAX return the
                ' one latest date.
                If Label88.Text = "" Then
                    Dim tmpDate As Date = DateTime.ParseExact(CDbl(dsDep.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & dsDep.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                    Label88.Text = Label88.Text & " คัดกรองซึมเศร้า ครั้งสุดท้ายเมื่อ " & tmpDate.ToString("d MMM yyyy") & " (คลิกดู)"
                Else
                    Dim tmpDate As Date = DateTime.ParseExact(CDbl(dsDep.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & dsDep.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                    Label88.Text = Label88.Text & ", คัดกรองซึมเศร้า ครั้งสุดท้ายเมื่อ " & tmpDate.ToString("d MMM yyyy") & " (คลิกดู)"
                End If
            Else
                If Label88.Text = "" Then
                    Label88.Text = Label88.Text & " ยังไม่เคยมีการคัดกรองซึมเศร้า "
                Else
                    Label88.Text = Label88.Text & ", ยังไม่เคยมีการคัดกรองซึมเศร้า "
                End If
            End If
        End If

        ' CheckADL runs after Label88 is complete, at the end of every call.
        CheckADL()
    End Sub

    ''' <summary>
    ''' Lists the patient's visits, newest first by date and then by time. The PDX code is joined to
    ''' l_icd10 so the diagnosis name comes back with each visit.
    ''' </summary>
    Private Sub ServiceSearch()
        Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_service LEFT JOIN l_icd10 ON(PDX = CODE) ", "WHERE PID = '" & SqlValue(pPID) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC,TIME_SERV DESC")
        If dsData.Tables(0).Rows.Count > 0 Then
            ' DisplayData is called only when rows exist. With no rows, the list is cleared here
            ' so that the previous patient's visits do not stay on screen.
            DisplayData(dsData)
        Else
            ListView1.Items.Clear()
        End If
        ' NCDSearch runs whether or not any visits were found.
        NCDSearch()
    End Sub

    Private Sub ServiceRemark()
        ' IFNULL turns every null column into '' so each value can be assigned straight to a
        ' string field without a DBNull check.
        Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(DX_REMARK,'') AS DX_REMARK,IFNULL(RX_REMARK,'') AS RX_REMARK,IFNULL(EXAM,'') AS EXAM,IFNULL(HEENT,'') AS HEENT,IFNULL(HEART,'') AS HEART,IFNULL(LUNG,'') AS LUNG,IFNULL(AB,'') AS AB,IFNULL(EXT,'') AS EXT,IFNULL(NEURO,'') AS NEURO,IFNULL(l_va,'') AS l_va,IFNULL(R_VA,'') AS R_VA,IFNULL(BILL_BOOK,'') AS BILL_BOOK,IFNULL(BILL_NO,'') AS BILL_NO,IFNULL(VA_UNIT,'') AS VA_UNIT ",
                                                      " n_service_remark ",
                                                      "WHERE PID = '" & SqlValue(txtPID.Text) & "' AND CLINIC = '" & SqlValue(txtCLINIC.Text) & "' AND SEQ = '" & SqlValue(sSEQ) & "'")
        If dsData.Tables(0).Rows.Count > 0 Then
            ' tmpServiceRemark records whether a remark row exists for this PID, clinic and
            ' sequence: "1" when found and "0" when not. When no row is found, every remark field
            ' is reset to "".
            tmpServiceRemark = "1"
            txtDx_Remark.Text = dsData.Tables(0).Rows(0).Item("DX_REMARK")
            txtDrug_Remark.Text = dsData.Tables(0).Rows(0).Item("RX_REMARK")
            sHEENT = dsData.Tables(0).Rows(0).Item("HEENT")
            sHEART = dsData.Tables(0).Rows(0).Item("HEART")
            sLUNG = dsData.Tables(0).Rows(0).Item("LUNG")
            sAB = dsData.Tables(0).Rows(0).Item("AB")
            sExt = dsData.Tables(0).Rows(0).Item("EXT")
            sNeuro = dsData.Tables(0).Rows(0).Item("NEURO")
            sVAleft = dsData.Tables(0).Rows(0).Item("R_VA")
            sVARight = dsData.Tables(0).Rows(0).Item("l_va")
            sVAUnit = dsData.Tables(0).Rows(0).Item("VA_UNIT")
            sBILL_BOOK = dsData.Tables(0).Rows(0).Item("BILL_BOOK")
            sBILL_NO = dsData.Tables(0).Rows(0).Item("BILL_NO")
            sExResult = dsData.Tables(0).Rows(0).Item("EXAM")
        Else
            tmpServiceRemark = "0"
            txtDx_Remark.Text = ""
            txtDrug_Remark.Text = ""
            sHEENT = ""
            sHEART = ""
            sLUNG = ""
            sAB = ""
            sExt = ""
            sNeuro = ""
            sVAleft = ""
            sVARight = ""
            sBILL_BOOK = ""
            sBILL_NO = ""
            sExResult = ""
            sVAUnit = ""
        End If
    End Sub

#End Region


End Class
