' Fills two list views of a service form from DataSet rows, with lab orders going to ListView9 and
' other charges to ListView10, and looks up display names through ClsBusiness.Lc_Business. It also
' loads the visit's service remark into form-level fields and opens the appointment and search
' dialogs. Values pass between the form and those dialogs through shared variables such as pPID,
' sCLINIC and sSEQ, which are set before each modal ShowDialog and read or cleared after it
' returns.
Imports MySql.Data.MySqlClient
Imports ThaiIDCard
Imports WebCam_Capture
Imports GemCard.NET
Imports Microsoft.VisualBasic
Imports System.Drawing.Drawing2D.GraphicsPath
Imports System.Drawing.Drawing2D
Imports DPUruNet
Imports Microsoft.Reporting.WinForms
Imports System.Data.OleDb
Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each row of the first table becomes one item with columns code, name, price, pay price,
    ''' cost, raw result, result name, unit, charge item and test. Unlike DisplayDataView10, the lab
    ''' total field is set to 0.00 without summing the rows.
    ''' </summary>
    Private Sub DisplayDataView9(ByVal ds As DataSet)

        Dim items() As String = Nothing
        Dim myItem As ListViewItem
        Dim i As Integer
        Cursor.Current = Cursors.WaitCursor
        Dim Dm As DataSet
        Try

            ListView9.Items.Clear()
            ListView9.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1

                Dim dr As DataRow = ds.Tables(0).Rows(i)

                Dim ti As String = ""

                ' A null code puts "-" in both the code and name columns, so the later subitems
                ' stay in the same column positions.
                If IsDBNull(dr("LAB_CODE")) = False Then
                    myItem = ListView9.Items.Add(dr("LAB_CODE"))
                    myItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LAB(dr("LAB_CODE")))

                Else
                    myItem = ListView9.Items.Add("-")
                    myItem.SubItems.Add("-")
                End If
                If IsDBNull(dr("PRICE")) = False Then
                    ' A null value and an empty string both show as "0.00", so the money columns
                    ' are never blank.
                    If dr("PRICE") <> "" Then
                        myItem.SubItems.Add(dr("PRICE"))
                    Else
                        myItem.SubItems.Add("0.00")
                    End If
                Else
                    myItem.SubItems.Add("0.00")
                End If
                If IsDBNull(dr("PAYPRICE")) = False Then
                    If dr("PAYPRICE") <> "" Then
                        myItem.SubItems.Add(dr("PAYPRICE"))
                    Else
                        myItem.SubItems.Add("0.00")
                    End If
                Else
                    myItem.SubItems.Add("0.00")
                End If
                If IsDBNull(dr("COST")) = False Then
                    If dr("COST") <> "" Then
                        myItem.SubItems.Add(dr("COST"))
                    Else
                        myItem.SubItems.Add("0.00")
                    End If
                Else
                    myItem.SubItems.Add("0.00")
                End If
                If IsDBNull(dr("LABRESULT")) = False Then
                    myItem.SubItems.Add(dr("LABRESULT"))
                Else
                    myItem.SubItems.Add("")
                End If
                ' If l_lab_result has any rows for this code, the stored result is translated to
                ' its name. Otherwise the raw result value is repeated in the name column.
                Dm = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" & MySqlHelper.EscapeString(dr("LAB_CODE").ToString()) & "'")
                If Dm.Tables(0).Rows.Count > 0 Then
                    myItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(dr("LAB_CODE"), dr("LABRESULT")))
                Else
                    myItem.SubItems.Add(dr("LABRESULT"))
                End If
                If IsDBNull(dr("LAB_CODE")) = False Then
                    myItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LAB_UNIT(dr("LAB_CODE")))
                Else
                    myItem.SubItems.Add("")
                End If
                If IsDBNull(dr("CHARGEITEM")) = False Then
                    myItem.SubItems.Add(dr("CHARGEITEM"))
                Else
                    ' A missing charge item defaults to "07" here, whereas ListView10 uses an
                    ' empty string.
                    myItem.SubItems.Add("07")
                End If
                If IsDBNull(dr("LABTEST")) = False Then
                    myItem.SubItems.Add(dr("LABTEST"))
                Else
                    myItem.SubItems.Add("")
                End If
                ' Index 0, 2, 4 and so on get an ivory background, which gives alternating row
                ' colours.
                If (myItem.Index Mod 2 = 0) Then

                    myItem.BackColor = Color.Ivory
                End If
            Next

            ListView9.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        Dim tSumSize As Double = 0
        txtSumLabPrice.Text = tSumSize.ToString("#,##0.00")

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each row becomes one item with columns code, name, price, pay price, cost and charge item.
    ''' The same "-" and "0.00" defaults are used as in DisplayDataView9.
    ''' </summary>
    Private Sub DisplayDataView10(ByVal ds As DataSet)

        Dim items() As String = Nothing
        Dim myItem As ListViewItem
        Dim i As Integer
        Cursor.Current = Cursors.WaitCursor

        Try

            ListView10.Items.Clear()
            ListView10.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1

                Dim dr As DataRow = ds.Tables(0).Rows(i)

                Dim ti As String = ""

                If IsDBNull(dr("CHARGELIST")) = False Then
                    myItem = ListView10.Items.Add(dr("CHARGELIST"))
                    myItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_SERVICE_OTHER(dr("CHARGELIST")))

                Else
                    myItem = ListView10.Items.Add("-")
                    myItem.SubItems.Add("-")
                End If
                If IsDBNull(dr("PRICE")) = False Then
                    If dr("PRICE") <> "" Then
                        myItem.SubItems.Add(dr("PRICE"))
                    Else
                        myItem.SubItems.Add("0.00")
                    End If
                Else
                    myItem.SubItems.Add("0.00")
                End If
                If IsDBNull(dr("PAYPRICE")) = False Then
                    If dr("PAYPRICE") <> "" Then
                        myItem.SubItems.Add(dr("PAYPRICE"))
                    Else
                        myItem.SubItems.Add("0.00")
                    End If
                Else
                    myItem.SubItems.Add("0.00")
                End If
                If IsDBNull(dr("COST")) = False Then
                    If dr("COST") <> "" Then
                        myItem.SubItems.Add(dr("COST"))
                    Else
                        myItem.SubItems.Add("0.00")
                    End If
                Else
                    myItem.SubItems.Add("0.00")
                End If
                If IsDBNull(dr("CHARGEITEM")) = False Then
                    myItem.SubItems.Add(dr("CHARGEITEM"))
                Else
                    myItem.SubItems.Add("")
                End If

                If (myItem.Index Mod 2 = 0) Then

                    myItem.BackColor = Color.Ivory
                End If

            Next

            ListView10.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        Dim tSumSize As Double = 0
        ' Sums SubItems(2), which is the price column, by implicit string-to-Double conversion.
        ' For example, 100.00 and 50.50 give 150.5, which is shown as "150.50", and 1234.5 would
        ' be shown as "1,234.50".
        For j = 0 To ListView10.Items.Count - 1
            tSumSize += ListView10.Items(j).SubItems(2).Text
        Next
        txtSumOtherPrice.Text = tSumSize.ToString("#,##0.00")
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads the remark row for the current PID, clinic and sSEQ into form-level fields and sets
    ''' tmpServiceRemark to "1" when a row exists and "0" when none does.
    ''' </summary>
    Private Sub ServiceRemark()
        ' IFNULL turns the remark, visual acuity and bill columns into "" instead of DBNull, but
        ' EXAM, HEENT, HEART, LUNG, AB, EXT and NEURO are read without it. If(sSEQ, "") sends an
        ' empty sequence when sSEQ is Nothing.
        Dim Dr As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(DX_REMARK,'') AS DX_REMARK,IFNULL(RX_REMARK,'') AS RX_REMARK,EXAM,HEENT,HEART,LUNG,AB,EXT,NEURO,IFNULL(l_va,'') AS l_va,IFNULL(R_VA,'') AS R_VA,IFNULL(BILL_BOOK,'') AS BILL_BOOK,IFNULL(BILL_NO,'') AS BILL_NO ", " n_service_remark ", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND CLINIC = '" & MySqlHelper.EscapeString(txtCLINIC.Text) & "' AND SEQ = '" & MySqlHelper.EscapeString(If(sSEQ, "")) & "'")
        ' Only the first row is used if several rows match.
        If Dr.Tables(0).Rows.Count > 0 Then
            tmpServiceRemark = "1"
            txtDx_Remark.Text = Dr.Tables(0).Rows(0)("DX_REMARK")
            sHEENT = Dr.Tables(0).Rows(0)("HEENT")
            sHEART = Dr.Tables(0).Rows(0)("HEART")
            sLUNG = Dr.Tables(0).Rows(0)("LUNG")
            sAB = Dr.Tables(0).Rows(0)("AB")
            sExt = Dr.Tables(0).Rows(0)("EXT")
            sNeuro = Dr.Tables(0).Rows(0)("NEURO")
            ' R_VA is stored in sVAleft and l_va in sVARight, matching the existing field
            ' assignments.
            sVAleft = Dr.Tables(0).Rows(0)("R_VA")
            sVARight = Dr.Tables(0).Rows(0)("l_va")
            sBILL_BOOK = Dr.Tables(0).Rows(0)("BILL_BOOK")
            sBILL_NO = Dr.Tables(0).Rows(0)("BILL_NO")
            sExResult = Dr.Tables(0).Rows(0)("EXAM")
        Else
            ' Every field is blanked so that values from a previously loaded visit do not carry
            ' over when no remark exists.
            tmpServiceRemark = "0"
            txtDx_Remark.Text = ""

            tmpServiceRemark = "0"
            txtDx_Remark.Text = ""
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
        End If

    End Sub


    ''' <summary>
    ''' The dialog receives the PID through pPID. After it closes, pPID and sAPDATE are cleared so
    ''' later code does not see them.
    ''' </summary>
    Private Sub cmdLABappoint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdLABappoint.Click
        pPID = txtPID.Text
        Dim frm As New frmLabAppoint()
        frm.ShowDialog()
        sAPDATE = ""
        pPID = ""
    End Sub


    ''' <summary>
    ''' The clinic, service date and provider are copied into shared fields for the appointment
    ''' dialog. Unlike cmdLABappoint_Click, they are not cleared after the dialog closes.
    ''' </summary>
    Private Sub cmdAppoint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAppoint.Click
        pPID = txtPID.Text
        sCLINIC = txtCLINIC.Text
        sDATE_SERV = txtDATE_SERV.Text
        sPROVIDER = txtPROVIDER.Text

        Dim frm As New frmAppointment()
        frm.ShowDialog()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim frm As New frmServiceSearch()
        frm.ShowDialog()
        ' After the search dialog closes, a non-empty pPID is taken as the chosen person.
        If pPID <> "" Then
            txtPID.Text = pPID
            Try

                ' Persons with STATUS_AF '8' are excluded. Exactly one match stores the CID and
                ' calls SearchData, and more than one match only shows an error.
                Dim Dr As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8'")
                If Dr.Tables(0).Rows.Count = 1 Then
                    tmpCID = Dr.Tables(0).Rows(0)("CID").ToString
                    SearchData()
                ElseIf Dr.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ' With no match the form is cleared and the method returns, which skips
                    ' ShowData.
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClearData()
                    Return
                End If

            Catch ex As Exception
            End Try
        End If
        ' ShowData runs whenever sSEQ is non-empty, including when the search set no PID or found
        ' more than one match.
        If sSEQ <> "" Then
            ShowData()
        End If
    End Sub


End Class
