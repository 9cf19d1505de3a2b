' Adds lab tests to the current service visit from a comma-separated list of lab codes, and stores
' an approve code for the visit. When tmpUpdate is False the codes are only staged as rows in
' ListView9, with a running price total. When it is True they are written straight to m_lab,
' profile codes are expanded into their member tests, and ListView9 is rebuilt from the database
' through DisplayDataView9. Both handlers rely on form-level state set elsewhere: vDTX2 supplies
' the codes, and sSEQ, sDATE_SERV, txtPID and vHcode identify the visit. The approve-code handler
' updates the m_ofc_vercode row for SEQ when one exists and inserts one otherwise.
Partial Public Class frmService
    Inherits System.Windows.Forms.Form



#Region "เมื่อมีการปุ่มใบสั่งยา"
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        gICD2 = vDTX2
        If tmpUpdate = False Then
            If gICD2 <> "" Then
                ' Splitting on commas means "A1,B2" gives two passes of the loop, and each pass
                ' adds one ListView row.
                Dim TmpICD As String() = gICD2.Split(",")
                Dim SQL As DataSet
                For i As Integer = 0 To TmpICD.Length - 1
                    Dim tmp_code As String = TmpICD(i)

                    ' Only active price rows (STATUS '1') are used, and the first matching row
                    ' supplies the description, price and type fields.
                    SQL = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE = '" & SqlText(tmp_code) & "' AND STATUS = '1' ")

                    If SQL.Tables(0).Rows.Count > 0 Then

                        If IsDBNull(SQL.Tables(0).Rows(0).Item("LAB_DESC")) = False Then
                            If IsDBNull(SQL.Tables(0).Rows(0).Item("CSMBS")) = False Then
                                ' A non-empty CSMBS is appended in parentheses, so description
                                ' "CBC" with CSMBS "X" shows "CBC (X)". A null or empty CSMBS
                                ' leaves the description alone, and a null description blanks the
                                ' box.
                                If SQL.Tables(0).Rows(0).Item("CSMBS") <> "" Then
                                    txtLAB.Text = SQL.Tables(0).Rows(0).Item("LAB_DESC") & " " & "(" & SQL.Tables(0).Rows(0).Item("CSMBS") & ")"
                                Else
                                    txtLAB.Text = SQL.Tables(0).Rows(0).Item("LAB_DESC")
                                End If
                            Else
                                txtLAB.Text = SQL.Tables(0).Rows(0).Item("LAB_DESC")
                            End If
                        Else
                            txtLAB.Text = ""
                        End If

                        lblLabPrice.Text = SQL.Tables(0).Rows(0).Item("LABPRICE").ToString
                        lblLABUNIT.Text = SQL.Tables(0).Rows(0).Item("UNIT").ToString
                        tmpLABCOST = SQL.Tables(0).Rows(0).Item("LABCOST").ToString
                        tmpResultType = SQL.Tables(0).Rows(0).Item("RESULT_TYPE").ToString
                        tmpLABFU = SQL.Tables(0).Rows(0).Item("LABFU_CODE").ToString
                        tmpLAB_TYPE = SQL.Tables(0).Rows(0).Item("LABTYPE").ToString

                        ' LABTYPE "2" marks a profile, so the code itself goes into column 12 as
                        ' the row's profile tag.
                        If tmpLAB_TYPE = "2" Then
                            tmpPROFILE = tmp_code
                        Else
                            tmpPROFILE = ""
                        End If

                        ' Result type "1" shows a choice list filled by LabResult. Type "2" clears
                        ' the free-text result. Type "0" keeps the typed text, which is copied
                        ' into columns 5 and 6 below.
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

                    Dim item As New ListViewItem
                    With item
                        ' Without this, the per-subitem BackColor set by the striping loop would
                        ' have no effect.
                        .UseItemStyleForSubItems = False
                        .Text = tmp_code
                        .SubItems.Add(txtLAB.Text) '1
                        .SubItems.Add(lblLabPrice.Text) '2
                        ' Column 3 is the paid amount, always "0.00" when staging, matching the
                        ' PAYPRICE the direct insert writes.
                        .SubItems.Add("0.00") '3
                        .SubItems.Add(tmpLABCOST.ToString("0.00")) '4
                        If tmpResultType = "0" Then
                            .SubItems.Add(txtLABRESULT.Text) '5
                            .SubItems.Add(txtLABRESULT.Text) '6
                        Else
                            ' For result types other than "0", column 5 holds the selected code
                            ' and column 6 the name from SELECT_NAME_LABRESULT. With nothing
                            ' selected, both are blank.
                            If cboLabResult.SelectedValue <> "" Then
                                .SubItems.Add(cboLabResult.SelectedValue.ToString) '5
                                .SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(tmp_code, cboLabResult.SelectedValue.ToString)) '6
                            Else
                                .SubItems.Add("") '5
                                .SubItems.Add("") '6
                            End If

                        End If

                        .SubItems.Add(lblLABUNIT.Text) '7
                        ' "07" is the same charge item code that the m_lab inserts write to
                        ' CHARGEITEM.
                        .SubItems.Add("07") '8
                        .SubItems.Add("") '9
                        ' Count is read before the Add, so this is the new row's zero-based
                        ' position: 3 when three rows already exist.
                        .SubItems.Add(ListView9.Items.Count) '10
                        .SubItems.Add(tmpLAB_TYPE) '11
                        .SubItems.Add(tmpPROFILE) '12
                        .SubItems.Add(tmpLABFU) '13


                    End With

                    ListView9.Items.Add(item)

                    ' The body only touches the new item, so repeating it has the same effect as
                    ' one pass. Even-indexed rows get Honeydew on all 14 columns (0 to 13), while
                    ' odd rows keep the default colour, which gives stripes.
                    For num As Integer = 0 To ListView9.Items.Count - 1
                        If (item.Index Mod 2) = 0 Then
                            item.BackColor = Color.Honeydew
                            item.SubItems(0).BackColor = Color.Honeydew
                            item.SubItems(1).BackColor = Color.Honeydew
                            item.SubItems(2).BackColor = Color.Honeydew
                            item.SubItems(3).BackColor = Color.Honeydew
                            item.SubItems(4).BackColor = Color.Honeydew
                            item.SubItems(5).BackColor = Color.Honeydew
                            item.SubItems(6).BackColor = Color.Honeydew
                            item.SubItems(7).BackColor = Color.Honeydew
                            item.SubItems(8).BackColor = Color.Honeydew
                            item.SubItems(9).BackColor = Color.Honeydew
                            item.SubItems(10).BackColor = Color.Honeydew
                            item.SubItems(11).BackColor = Color.Honeydew
                            item.SubItems(12).BackColor = Color.Honeydew
                            item.SubItems(13).BackColor = Color.Honeydew
                        End If
                    Next
                    '--------sum-----------------
                    Dim sum_price As Double = 0.0
                    ' The total is rebuilt from column 2 of every row, so 1200 and 300 show as
                    ' "1,500.00". CDbl throws if any price text is not numeric.
                    For ic As Integer = 0 To ListView9.Items.Count - 1
                        sum_price = sum_price + CDbl(ListView9.Items(ic).SubItems(2).Text)
                    Next

                    txtSumLabPrice.Text = sum_price.ToString("#,##0.00")

                    ' The inputs are cleared for the next entry, and the result box is reset to
                    ' "0.00" rather than left empty.
                    txtLABCODE.Text = ""
                    txtLAB.Text = ""
                    lblLabPrice.Text = "0.00"
                    txtLABRESULT.Text = "0.00"
                    txtLABCODE.Select()

                Next

            End If
        Else
            If gICD2 <> "" Then
                Dim TmpICD As String() = gICD2.Split(",")
                For i As Integer = 0 To TmpICD.Length - 1
                    Dim tmp_code As String = TmpICD(i)

                    ' This takes the leading four characters of the server date minus 543,
                    ' followed by the next ten characters, so "2567..." becomes "2024...". The
                    ' server date string needs at least 14 characters, and the value is stored as
                    ' D_UPDATE.
                    Dim VisitNo As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                    Dim lab_order As String = ""

                    ' The next order number is the largest LAB_ORDER sharing the first four
                    ' characters of sDATE_SERV, plus one, so 2024000041 gives 2024000042. With no
                    ' match it is the prefix followed by "000001". Sorting as text only matches
                    ' numeric order while all values have the same length.
                    Dim qrylaborder As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" & sDATE_SERV.Substring(0, 4) & "'  ORDER BY LAB_ORDER DESC LIMIT 1 ")
                    If qrylaborder.Tables(0).Rows.Count > 0 Then
                        lab_order = CInt(qrylaborder.Tables(0).Rows(0).Item("LAB_ORDER") + 1)
                    Else
                        lab_order = sDATE_SERV.Substring(0, 4) & "000001"
                    End If

                    ' The insert below reads Rows(0) without a count check, so every code must
                    ' have a row in l_labprice. Here the STATUS filter is not applied.
                    Dim QLABCODE As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice ", " WHERE LAB_CODE = '" & SqlText(tmp_code) & "'")

                    'Insert ค่าตรวจ
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", _
                                                    "'" & vHcode & "','" & SqlText(txtPID.Text) & "','" & sSEQ & "','" & sDATE_SERV & "','" & QLABCODE.Tables(0).Rows(0).Item("LABTYPE") & "','','" & VisitNo & "','" & vUSERID & "','" & SqlText(tmp_code) & "','" & QLABCODE.Tables(0).Rows(0).Item("LABPRICE") & "','" & QLABCODE.Tables(0).Rows(0).Item("LABCOST") & "','0.00','07','2','" & lab_order & "','','" & SqlText(txtProviderLab.Text) & "'")


                    ' For a profile, each member test listed in l_lab_profile gets its own m_lab
                    ' row with LAB_TYPE '0', zero price and cost, and LAB_PROFILE set to the
                    ' profile code. Only the profile row carries the charge.
                    If QLABCODE.Tables(0).Rows(0).Item("LABTYPE") = "2" Then

                        Dim QLABProfile As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice ", " WHERE LAB_CODE = '" & SqlText(tmp_code) & "'")

                        Dim QLABProfileDetail As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_CODE ", " l_lab_profile ", " WHERE PROFILE = '" & SqlText(tmp_code) & "' ")

                        If QLABProfileDetail.Tables(0).Rows.Count > 0 Then
                            For l As Integer = 0 To QLABProfileDetail.Tables(0).Rows.Count - 1


                                'Insert ค่าตรวจ Profile
                                lab_order = ""

                                ' The order number is queried again for each member because the
                                ' previous insert has just taken the last value. Reusing the
                                ' earlier number would repeat it.
                                Dim qrylaborder2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" & sDATE_SERV.Substring(0, 4) & "'  ORDER BY LAB_ORDER DESC LIMIT 1 ")
                                If qrylaborder2.Tables(0).Rows.Count > 0 Then
                                    lab_order = CInt(qrylaborder2.Tables(0).Rows(0).Item("LAB_ORDER") + 1)
                                Else
                                    lab_order = sDATE_SERV.Substring(0, 4) & "000001"
                                End If
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", _
                                            "'" & vHcode & "','" & SqlText(txtPID.Text) & "','" & sSEQ & "','" & sDATE_SERV & "','0','','" & VisitNo & "','" & vUSERID & "','" & SqlText(QLABProfileDetail.Tables(0).Rows(l).Item("LAB_CODE").ToString) & "','0.00','0.00','0.00','07','2','" & lab_order & "','" & SqlText(tmp_code) & "','" & SqlText(txtProviderLab.Text) & "'")


                            Next
                        End If
                    End If

                Next
                ' This warning is shown once, after all codes have been inserted.
                MessageBox.Show("การเพิ่มรายการตรวจนี้จะทำให้รายการค่าใช้จ่ายเปลี่ยนแปลง อย่าลืมสรุปและบันทึกบริการนี้อีกครั้ง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            ' The reload runs even when gICD2 is empty. It excludes STATUS_AF '8' and keeps only
            ' LAB_TYPE '1' or '2', so profile member rows (type '0') stay hidden from the list.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_lab ", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' AND LAB_TYPE IN('1','2') ORDER BY ROWID")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayDataView9(ds)
                cmdLableLab.Enabled = True
            Else
                ListView9.Items.Clear()
                cmdLableLab.Enabled = False
            End If
        End If
        ' The shared code list is cleared after either path, while vDTX2 itself is left unchanged.
        gICD2 = ""
    End Sub
#End Region
#Region "คีย์ Approve Code"
    ''' <summary>
    ''' An empty approve code writes nothing, but the confirmation message is still shown.
    ''' </summary>
    Private Sub cmdVercodeSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVercodeSave.Click
        If txtVerCODE.Text <> "" Then
            Dim chkVerCode As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_ofc_vercode ", " WHERE SEQ = '" & sSEQ & "' ")
            If chkVerCode.Tables(0).Rows.Count > 0 Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_ofc_vercode ", " VERCODE = '" & SqlText(txtVerCODE.Text) & "' ", " SEQ = '" & sSEQ & "' ")
            Else
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_ofc_vercode (SEQ,VERCODE)", "'" & sSEQ & "','" & SqlText(txtVerCODE.Text) & "'")
            End If
        End If

        MessageBox.Show("บันทึก Approve Code เรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK)

    End Sub
#End Region
End Class
