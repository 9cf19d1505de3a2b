' Adds one or more lab tests, given as a comma-separated list of codes in vDTX1, to the current
' service. The codes are copied into gICD2 and then handled in one of two ways, chosen by
' tmpUpdate. When tmpUpdate is False, each code's price-list row is looked up and shown as a new
' row in ListView9, and the price total is updated. When tmpUpdate is True, each code is written
' straight into m_lab with its own LAB_ORDER number, and any profile members are written after it.
' gICD2 is cleared at the end in both modes.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports DPUruNet

Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

#Region "PROGRAM DTX"
    ''' <summary>
    ''' Splits gICD2 on commas and treats each piece as a LAB_CODE. An empty gICD2 skips both
    ''' branches.
    ''' </summary>
    Private Sub cmdDtx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDtx.Click
        gICD2 = vDTX1
        If tmpUpdate = False Then
            If gICD2 <> "" Then
                Dim xPROCEDURE As String() = gICD2.Split(",")
                For Each t As String In xPROCEDURE
                    ' In list mode, only rows with STATUS '1' are looked up, and only the first
                    ' matching row is used.
                    Dim dtLAB As DataSet = Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE = '" & t & "' AND STATUS = '1' ")
                    If dtLAB.Tables(0).Rows.Count > 0 Then
                        ' The description becomes LAB_DESC, with CSMBS added in brackets when it
                        ' is non-null and non-empty. For example, "CBC" with CSMBS "A1" gives "CBC
                        ' (A1)". A null LAB_DESC clears the field.
                        If IsDBNull(dtLAB.Tables(0).Rows(0).Item("LAB_DESC")) = False Then
                            If IsDBNull(dtLAB.Tables(0).Rows(0).Item("CSMBS")) = False Then
                                If dtLAB.Tables(0).Rows(0).Item("CSMBS") <> "" Then
                                    txtLAB.Text = dtLAB.Tables(0).Rows(0).Item("LAB_DESC") & " (" & dtLAB.Tables(0).Rows(0).Item("CSMBS") & ")"
                                Else
                                    txtLAB.Text = dtLAB.Tables(0).Rows(0).Item("LAB_DESC")
                                End If
                            Else
                                txtLAB.Text = dtLAB.Tables(0).Rows(0).Item("LAB_DESC")
                            End If
                        Else
                            txtLAB.Text = ""
                        End If
                        lblLabPrice.Text = dtLAB.Tables(0).Rows(0).Item("LABPRICE").ToString
                        lblLABUNIT.Text = dtLAB.Tables(0).Rows(0).Item("UNIT").ToString
                        ' CDbl on the text of LABCOST throws an error if the column is null or not
                        ' numeric.
                        tmpLABCOST = CDbl(dtLAB.Tables(0).Rows(0).Item("LABCOST").ToString)
                        tmpResultType = dtLAB.Tables(0).Rows(0).Item("RESULT_TYPE").ToString
                        tmpLABFU = dtLAB.Tables(0).Rows(0).Item("LABFU_CODE").ToString
                        tmpLAB_TYPE = dtLAB.Tables(0).Rows(0).Item("LABTYPE").ToString
                        ' LABTYPE "2" marks a profile. Its own code is then kept in column 12 of
                        ' the row.
                        If tmpLAB_TYPE = "2" Then
                            tmpProfile = t
                        Else
                            tmpProfile = ""
                        End If
                        ' Result type "1" shows the result combo and fills it through LabResult().
                        ' Type "2" clears the typed result. Any other value leaves the typed text
                        ' as it is.
                        If tmpResultType = "1" Then
                            cboLabResult.Visible = True
                            LabResult()
                        Else
                            cboLabResult.Visible = False
                            If tmpResultType = "2" Then
                                txtLABRESULT.Text = ""
                            End If
                        End If
                    End If

                    ' Row columns in order: code, description, price, a fixed "0.00", cost, result
                    ' code, result meaning, unit, status "07", an empty LAB_ORDER, row index, lab
                    ' type, profile code and LABFU code. That makes 14 cells, indexed 0 to 13.
                    Dim xITEM As New ListViewItem
                    xITEM.UseItemStyleForSubItems = False
                    xITEM.Text = t
                    xITEM.SubItems.Add(txtLAB.Text)
                    xITEM.SubItems.Add(lblLabPrice.Text)
                    xITEM.SubItems.Add("0.00")
                    xITEM.SubItems.Add(tmpLABCOST.ToString("0.00"))
                    ' For type "0", the typed result fills both the code column and the meaning
                    ' column. For other types, the combo's value is used, and its meaning is
                    ' looked up through SELECT_NAME_LABRESULT.
                    If tmpResultType = "0" Then
                        xITEM.SubItems.Add(txtLABRESULT.Text)
                        xITEM.SubItems.Add(txtLABRESULT.Text) '(แปลผล)
                    Else
                        If cboLabResult.SelectedValue <> "" Then
                            xITEM.SubItems.Add(cboLabResult.SelectedValue.ToString) '(รหัสผล)
                            xITEM.SubItems.Add(Lc_Business.SELECT_NAME_LABRESULT(t, cboLabResult.SelectedValue.ToString)) '(แปลผล)
                        Else
                            xITEM.SubItems.Add("") '(รหัสผล)
                            xITEM.SubItems.Add("") '(แปลผล)
                        End If
                    End If
                    xITEM.SubItems.Add(lblLABUNIT.Text)
                    xITEM.SubItems.Add("07") '(สถานะ)
                    xITEM.SubItems.Add("") '(LAB_ORDER)
                    ' Items.Count is read before the Add, so it equals the new row's index.
                    xITEM.SubItems.Add(ListView9.Items.Count.ToString)
                    xITEM.SubItems.Add(tmpLAB_TYPE)
                    xITEM.SubItems.Add(tmpProfile)
                    xITEM.SubItems.Add(tmpLABFU)
                    ListView9.Items.Add(xITEM)

                    ' Shades the new row, including all 14 of its cells, Honeydew when its index
                    ' is even. This gives alternating row colours. The inner loop sets the same
                    ' colours once for each row in the list.
                    For m As Integer = 0 To ListView9.Items.Count - 1
                        If xITEM.Index Mod 2 = 0 Then
                            xITEM.BackColor = System.Drawing.Color.Honeydew
                            xITEM.SubItems(0).BackColor = System.Drawing.Color.Honeydew
                            xITEM.SubItems(1).BackColor = System.Drawing.Color.Honeydew
                            xITEM.SubItems(2).BackColor = System.Drawing.Color.Honeydew
                            xITEM.SubItems(3).BackColor = System.Drawing.Color.Honeydew
                            xITEM.SubItems(4).BackColor = System.Drawing.Color.Honeydew
                            xITEM.SubItems(5).BackColor = System.Drawing.Color.Honeydew
                            xITEM.SubItems(6).BackColor = System.Drawing.Color.Honeydew
                            xITEM.SubItems(7).BackColor = System.Drawing.Color.Honeydew
                            xITEM.SubItems(8).BackColor = System.Drawing.Color.Honeydew
                            xITEM.SubItems(9).BackColor = System.Drawing.Color.Honeydew
                            xITEM.SubItems(10).BackColor = System.Drawing.Color.Honeydew
                            xITEM.SubItems(11).BackColor = System.Drawing.Color.Honeydew
                            xITEM.SubItems(12).BackColor = System.Drawing.Color.Honeydew
                            xITEM.SubItems(13).BackColor = System.Drawing.Color.Honeydew
                        End If
                    Next

                    ' Recomputes the whole total from column 2 of every row, not just the new one.
                    ' For example, 150 and 80.5 give "230.50". Text that is not numeric in that
                    ' column makes CDbl throw an error.
                    Dim xTOTAL As Double = 0
                    For m As Integer = 0 To ListView9.Items.Count - 1
                        xTOTAL = xTOTAL + CDbl(ListView9.Items(m).SubItems(2).Text)
                    Next
                    txtSumLabPrice.Text = xTOTAL.ToString("#,##0.00")

                    ' Clears the inputs after each code, so the next code in the list starts from
                    ' blank fields, and puts the focus back on the code box.
                    txtLABCODE.Text = ""
                    txtLAB.Text = ""
                    lblLabPrice.Text = "0.00"
                    txtLABRESULT.Text = "0.00"
                    txtLABCODE.Select()
                Next
            End If
        Else
            If gICD2 <> "" Then
                Dim xPROCEDURE As String() = gICD2.Split(",")
                For Each t As String In xPROCEDURE
                    ' Takes the first four characters of MySQL_Sysdate as a year and subtracts
                    ' 543, so "2567" becomes "2024". The next ten characters are then added
                    ' unchanged.
                    Dim sD_UPDATE As String = CStr(CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                    Dim strLAB_ORDER As String = ""
                    ' The next LAB_ORDER is the highest existing order with the same first four
                    ' characters as sDATE_SERV, plus one. If none exists, it starts at that prefix
                    ' plus "000001", for example "2024000001".
                    Dim oDT20 As DataSet = Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" & sDATE_SERV.Substring(0, 4) & "'  ORDER BY LAB_ORDER DESC LIMIT 1 ")
                    If oDT20.Tables(0).Rows.Count > 0 Then
                        strLAB_ORDER = CInt(oDT20.Tables(0).Rows(0).Item("LAB_ORDER") + 1)
                    Else
                        strLAB_ORDER = sDATE_SERV.Substring(0, 4) & "000001"
                    End If

                    ' This lookup has no STATUS filter. Rows(0) throws an error if the code is
                    ' missing from l_labprice.
                    Dim odtLABPRICE As DataSet = Lc_Business.SELECT_TABLE("*", "l_labprice ", " WHERE LAB_CODE = '" & t & "'")
                    ' The main test is stored with its list price and cost, PAYPRICE 0.00,
                    ' CHARGEITEM '07', STATUS_AF '2' and an empty LAB_PROFILE.
                    Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", "'" & vHcode & "','" & txtPID.Text & "','" & sSEQ & "','" & sDATE_SERV & "','" & odtLABPRICE.Tables(0).Rows(0).Item("LABTYPE") & "','','" & sD_UPDATE & "','" & vUSERID & "','" & t & "','" & odtLABPRICE.Tables(0).Rows(0).Item("LABPRICE") & "','" & odtLABPRICE.Tables(0).Rows(0).Item("LABCOST") & "','0.00','07','2','" & strLAB_ORDER & "','','" & vPROVIDER_ID & "'")
                    If odtLABPRICE.Tables(0).Rows(0).Item("LABTYPE") = "2" Then
                        Dim odtPROFILE As DataSet = Lc_Business.SELECT_TABLE("*", "l_labprice ", " WHERE LAB_CODE = '" & t & "'")
                        ' For a profile, its member codes are read from l_lab_profile, where
                        ' PROFILE equals the profile's code.
                        Dim odt4 As DataSet = Lc_Business.SELECT_TABLE(" LAB_CODE ", " l_lab_profile ", " WHERE PROFILE = '" & t & "' ")
                        If odt4.Tables(0).Rows.Count > 0 Then
                            For i As Integer = 0 To odt4.Tables(0).Rows.Count - 1
                                Dim strLAB_ORDER3 As String = ""
                                ' The order number is queried again for every member, so each
                                ' member gets the number after the row inserted just before it.
                                Dim oDT3 As DataSet = Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" & sDATE_SERV.Substring(0, 4) & "'  ORDER BY LAB_ORDER DESC LIMIT 1 ")
                                If oDT3.Tables(0).Rows.Count > 0 Then
                                    strLAB_ORDER3 = CInt(oDT3.Tables(0).Rows(0).Item("LAB_ORDER") + 1)
                                Else
                                    strLAB_ORDER3 = sDATE_SERV.Substring(0, 4) & "000001"
                                End If
                                ' Each member row has LAB_TYPE '0', a price and cost of 0.00, and
                                ' LAB_PROFILE set to the parent code. This is what links it to the
                                ' profile row.
                                Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", "'" & vHcode & "','" & txtPID.Text & "','" & sSEQ & "','" & sDATE_SERV & "','0','','" & sD_UPDATE & "','" & vUSERID & "','" & odt4.Tables(0).Rows(i).Item("LAB_CODE") & "','0.00','0.00','0.00','07','2','" & strLAB_ORDER3 & "','" & t & "','" & vPROVIDER_ID & "'")
                            Next
                        End If
                    End If

                Next
                ' After a direct insert, the user is warned that the charges have changed and that
                ' the service must be summarised and saved again.
                MessageBox.Show("การเพิ่มรายการตรวจนี้จะทำให้รายการค่าใช้จ่ายเปลี่ยนแปลง อย่าลืมสรุปและบันทึกบริการนี้อีกครั้ง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
        ' gICD2 is cleared so that the next click starts with no leftover codes.
        gICD2 = ""
    End Sub
#End Region

End Class
