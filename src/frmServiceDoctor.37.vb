' Adds lab test orders to a doctor's service form from the comma-separated lab codes held in
' vDTX2. When tmpUpdate is False, each code is looked up in l_labprice and appended as a row to
' ListView9, and the price total is recalculated. When tmpUpdate is True, each code is written
' straight to m_lab with a newly numbered LAB_ORDER, and a profile code also inserts one row per
' member test. The other two handlers open the lab result dialog, but only in update mode, and the
' lab history dialog after copying the patient's PID and CID into shared variables.
Imports System
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic
Imports System.Data
Imports WebCam_Capture
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports DPUruNet
Imports System.Data.SqlClient

Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' gICD2 is filled from vDTX2 here and cleared at the end, so each selection is consumed by
    ''' only one click.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        gICD2 = vDTX2

        Dim ICD_LAB() As String
        Dim sVALUE As String
        ' With tmpUpdate False the codes are only staged in ListView9; with True they are inserted
        ' into the database at once.
        If tmpUpdate = False Then
            If gICD2 <> "" Then
                ' Split does no trimming, so "A, B" yields "A" and " B", and the second code keeps
                ' its leading space in the lookup.
                ICD_LAB = gICD2.Split(",")
                For Each sVALUE In ICD_LAB
                    ' Only prices with STATUS '1' are found here. If none matches, a row is still
                    ' added below, using whatever txtLAB, lblLabPrice and tmp values are currently
                    ' set.
                    Dim dsLABPrice As DataSet = Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE = '" & SqlText(sVALUE) & "' AND STATUS = '1' ")
                    If dsLABPrice.Tables(0).Rows.Count > 0 Then
                        If IsDBNull(dsLABPrice.Tables(0).Rows(0)("LAB_DESC")) = False Then
                            If IsDBNull(dsLABPrice.Tables(0).Rows(0)("CSMBS")) = False Then
                                ' A non-empty CSMBS is appended in parentheses, e.g. description
                                ' "CBC" and CSMBS "X" give "CBC (X)".
                                If dsLABPrice.Tables(0).Rows(0)("CSMBS") <> "" Then
                                    txtLAB.Text = dsLABPrice.Tables(0).Rows(0)("LAB_DESC") & " (" & dsLABPrice.Tables(0).Rows(0)("CSMBS") & ")"
                                Else
                                    txtLAB.Text = dsLABPrice.Tables(0).Rows(0)("LAB_DESC")
                                End If
                            Else
                                txtLAB.Text = dsLABPrice.Tables(0).Rows(0)("LAB_DESC")
                            End If
                        Else
                            txtLAB.Text = ""
                        End If
                        lblLabPrice.Text = dsLABPrice.Tables(0).Rows(0)("LABPRICE").ToString
                        lblLABUNIT.Text = dsLABPrice.Tables(0).Rows(0)("UNIT").ToString
                        ' CDbl throws if LABCOST is empty or not numeric.
                        tmpLABCOST = CDbl(dsLABPrice.Tables(0).Rows(0)("LABCOST").ToString)
                        tmpResultType = dsLABPrice.Tables(0).Rows(0)("RESULT_TYPE").ToString
                        tmpLABFU = dsLABPrice.Tables(0).Rows(0)("LABFU_CODE").ToString
                        tmpLAB_TYPE = dsLABPrice.Tables(0).Rows(0)("LABTYPE").ToString
                        ' LABTYPE "2" marks a profile, so the code itself is kept as tmpProfile
                        ' and stored in the row.
                        If tmpLAB_TYPE = "2" Then
                            tmpProfile = sVALUE
                        Else
                            tmpProfile = ""
                        End If

                        ' Result type "1" shows the combo and fills it via LabResult, and "2"
                        ' clears the text result. In the row below, type "0" takes its result from
                        ' the text box.
                        If tmpResultType = "1" Then
                            cboLabResult.Visible = True
                            Call LabResult()
                        Else
                            cboLabResult.Visible = False
                            If tmpResultType = "2" Then
                                txtLABRESULT.Text = ""
                            End If
                        End If
                    End If

                    ' Fourteen columns are added in this order: code, description, price, a fixed
                    ' "0.00", cost, result, result name, unit, "07", blank, row index, lab type,
                    ' profile and LABFU code. The striping below relies on indexes 0 to 13.
                    Dim item As New ListViewItem
                    ' Turned off so that the per-subitem BackColor values set below take effect.
                    item.UseItemStyleForSubItems = False
                    item.Text = sVALUE ' LAB_CODE
                    item.SubItems.Add(txtLAB.Text) ' LAB_DESC
                    item.SubItems.Add(lblLabPrice.Text) ' LABPRICE
                    item.SubItems.Add("0.00")
                    item.SubItems.Add(tmpLABCOST.ToString("0.00")) 'LABCOST
                    If tmpResultType = "0" Then
                        item.SubItems.Add(txtLABRESULT.Text) ' LABRESULT
                        item.SubItems.Add(txtLABRESULT.Text)
                    ElseIf cboLabResult.SelectedValue <> "" Then
                        item.SubItems.Add(cboLabResult.SelectedValue.ToString) ' LABRESULT
                        item.SubItems.Add(Lc_Business.SELECT_NAME_LABRESULT(sVALUE, cboLabResult.SelectedValue.ToString))
                    Else
                        item.SubItems.Add("") ' LABRESULT
                        item.SubItems.Add("")
                    End If
                    item.SubItems.Add(lblLABUNIT.Text) ' UNIT
                    item.SubItems.Add("07")
                    item.SubItems.Add("")
                    ' The count taken before Add equals the new row's index, e.g. the third row
                    ' stores 2.
                    item.SubItems.Add(ListView9.Items.Count)
                    item.SubItems.Add(tmpLAB_TYPE)
                    item.SubItems.Add(tmpProfile)
                    item.SubItems.Add(tmpLABFU)
                    ListView9.Items.Add(item)

                    ' Shades only the new item and only when its index is even, so rows alternate
                    ' between Honeydew and the default colour.
                    For i As Integer = 0 To ListView9.Items.Count - 1
                        If item.Index Mod 2 = 0 Then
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

                    ' Sums column 2 (price) over all rows, e.g. 150 and 80 give "230.00". CDbl
                    ' fails if any price text is not numeric.
                    Dim Summary As Double = 0
                    For i As Integer = 0 To ListView9.Items.Count - 1
                        Summary = Summary + CDbl(ListView9.Items(i).SubItems(2).Text)
                    Next
                    txtSumLabPrice.Text = Summary.ToString("#,##0.00")

                    ' Inputs are reset after each code, so a code with no price match inherits
                    ' these reset values rather than the previous code's description and price.
                    txtLABCODE.Text = ""
                    txtLAB.Text = ""
                    lblLabPrice.Text = "0.00"
                    txtLABRESULT.Text = "0.00"
                    txtLABCODE.Select()
                Next
            End If
        Else
            If gICD2 <> "" Then
                ICD_LAB = gICD2.Split(",")
                For Each sVALUE In ICD_LAB

                    ' Converts the year from the Buddhist era by subtracting 543 (2567 becomes
                    ' 2024), then appends the ten characters that follow the year.
                    Dim Date_Time As String = CStr(CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                    Dim Lab_Order As String = ""

                    ' The next LAB_ORDER is the highest existing order whose first four characters
                    ' match sDATE_SERV's first four, plus one. If there is none, it is those four
                    ' characters followed by "000001", e.g. "2024000001".
                    Dim dsLastLAB_ORDER As DataSet = Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" & SqlText(sDATE_SERV.Substring(0, 4)) & "'  ORDER BY LAB_ORDER DESC LIMIT 1 ")
                    If dsLastLAB_ORDER.Tables(0).Rows.Count > 0 Then
                        Lab_Order = CInt(dsLastLAB_ORDER.Tables(0).Rows(0)("LAB_ORDER") + 1)
                    Else
                        Lab_Order = sDATE_SERV.Substring(0, 4) & "000001"
                    End If

                    ' Unlike the staging lookup, this query has no STATUS filter, and Rows(0) must
                    ' exist or the insert below throws.
                    Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", "l_labprice ", " WHERE LAB_CODE = '" & SqlText(sVALUE) & "'")
                    ' Inserts the ordered test with an empty result, PAYPRICE 0.00, CHARGEITEM
                    ' '07', STATUS_AF '2' and a blank LAB_PROFILE.
                    Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", _
                    "'" & SqlText(vHcode) & "','" & SqlText(txtPID.Text) & "','" & SqlText(sSEQ) & "','" & SqlText(sDATE_SERV) & "','" & SqlText(ds.Tables(0).Rows(0)("LABTYPE")) & "','" & "" & "','" & SqlText(Date_Time) & "','" & SqlText(vUSERID) & "','" & SqlText(sVALUE) & "','" & SqlText(ds.Tables(0).Rows(0)("LABPRICE")) & "','" & SqlText(ds.Tables(0).Rows(0)("LABCOST")) & "','0.00','07','2','" & SqlText(Lab_Order) & "','" & "" & "','" & SqlText(vPROVIDER_ID) & "'")
                    ' For a profile, each member code from l_lab_profile gets its own m_lab row
                    ' with LAB_TYPE '0', price and cost of 0.00, and LAB_PROFILE set to the
                    ' profile code.
                    If ds.Tables(0).Rows(0)("LABTYPE") = "2" Then
                        Dim ds_prf As DataSet = Lc_Business.SELECT_TABLE("*", "l_labprice ", " WHERE LAB_CODE = '" & SqlText(sVALUE) & "'")
                        Dim ds_Profile As DataSet = Lc_Business.SELECT_TABLE(" LAB_CODE ", " l_lab_profile ", " WHERE PROFILE = '" & SqlText(sVALUE) & "' ")
                        If ds_Profile.Tables(0).Rows.Count > 0 Then
                            For Item As Integer = 0 To ds_Profile.Tables(0).Rows.Count - 1
                                Dim Lab_Order_PROFILE As String = ""
                                ' The order number is recomputed after every insert, so each
                                ' member gets the next number after the row just written.
                                Dim dsLastLAB_ORDER2 As DataSet = Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" & SqlText(sDATE_SERV.Substring(0, 4)) & "'  ORDER BY LAB_ORDER DESC LIMIT 1 ")
                                If dsLastLAB_ORDER2.Tables(0).Rows.Count > 0 Then
                                    Lab_Order_PROFILE = CInt(dsLastLAB_ORDER2.Tables(0).Rows(0)("LAB_ORDER") + 1)
                                Else
                                    Lab_Order_PROFILE = sDATE_SERV.Substring(0, 4) & "000001"
                                End If
                                Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", _
                                "'" & SqlText(vHcode) & "','" & SqlText(txtPID.Text) & "','" & SqlText(sSEQ) & "','" & SqlText(sDATE_SERV) & "','0','','" & SqlText(Date_Time) & "','" & SqlText(vUSERID) & "','" & SqlText(ds_Profile.Tables(0).Rows(Item)("LAB_CODE")) & "','0.00','0.00','0.00','07','2','" & SqlText(Lab_Order_PROFILE) & "','" & SqlText(sVALUE) & "','" & SqlText(vPROVIDER_ID) & "'")
                            Next
                        End If
                    End If
                Next
                ' Warns, in Thai, that adding these tests changes the service charges and that the
                ' service must be summarized and saved again.
                MessageBox.Show("การเพิ่มรายการตรวจนี้จะทำให้รายการค่าใช้จ่ายเปลี่ยนแปลง อย่าลืมสรุปและบันทึกบริการนี้อีกครั้ง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
        gICD2 = ""
    End Sub

    ''' <summary>
    ''' Returns without doing anything unless the form is in update mode.
    ''' </summary>
    Private Sub cmdLabResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLabResult.Click
        If tmpUpdate = False Then
            Exit Sub
        End If

        Dim f As New frmLabResult
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' The patient's PID and CID are copied into shared variables before the modal history dialog
    ''' is created.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        pPID = txtPID.Text
        vCID = txtCID.Text
        Dim f As New frmLabHx
        f.ShowDialog()
    End Sub

End Class
