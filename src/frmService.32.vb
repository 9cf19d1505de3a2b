' Shows the service form's charge list and handles the buttons that open specialised service
' dialogs. DisplayDataView13 turns the first table of a charge query into rows in ListView13, and
' the refresh button empties that list and then calls SumChargeItem. Each button handler copies
' the patient ID, service date and other field values from the form into shared variables before
' calling ShowDialog, so they are set when the dialog opens. Several handlers clear some of those
' variables after the modal dialog closes, and some then reload the form with ServiceSearch or
' ShowData.
Imports DPUruNet
Imports System.Data.OleDb
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one ListView13 item per row of the first table in ds, with columns in this order: code,
    ''' looked-up name, charge list, quantity, price, pay price and cost. A null cell becomes "-"
    ''' for the code and name, an empty string for the list, "0" for quantity and "0.00" for each
    ''' money column. Any exception is shown in a message box and the method returns.
    ''' </summary>
    Private Sub DisplayDataView13(ByVal ds As DataSet)
        Cursor.Current = Cursors.WaitCursor

        Try
            Dim dr As DataRow
            Dim itm As ListViewItem
            Dim x As Integer

            Dim vChargeList As String

            ListView13.Items.Clear()
            ' Add the rows to the list.
            ListView13.BeginUpdate()

            For x = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(x)
                vChargeList = ""

                If Not IsDBNull(dr("CHARGEITEM")) Then
                    itm = ListView13.Items.Add(dr("CHARGEITEM"))
                    ' The name column comes from a lookup on the charge item code, with one call
                    ' for each row.
                    itm.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_CHARGEITEM(dr("CHARGEITEM")))

                Else
                    itm = ListView13.Items.Add("-")
                    itm.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("CHARGELIST")) Then
                    itm.SubItems.Add(dr("CHARGELIST"))
                Else
                    itm.SubItems.Add("")
                End If

                If Not IsDBNull(dr("QUANTITY")) Then
                    itm.SubItems.Add(dr("QUANTITY"))
                Else
                    itm.SubItems.Add("0")
                End If

                If Not IsDBNull(dr("PRICE")) Then
                    itm.SubItems.Add(dr("PRICE"))
                Else
                    itm.SubItems.Add("0.00")
                End If

                If Not IsDBNull(dr("PAYPRICE")) Then
                    itm.SubItems.Add(dr("PAYPRICE"))
                Else
                    itm.SubItems.Add("0.00")
                End If

                If Not IsDBNull(dr("COST")) Then
                    itm.SubItems.Add(dr("COST"))
                Else
                    itm.SubItems.Add("0.00")
                End If


                ' Index is the item's position after Add, so items 0, 2 and 4 are shaded ivory and
                ' the rows alternate.
                If itm.Index Mod 2 = 0 Then itm.BackColor = Color.Ivory

            Next

            ListView13.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error CHARGE_OPD3", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Cursor.Current = Cursors.Default
    End Sub


    Private Sub cmdEPI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEPI.Click
        sPID = txtPID.Text
        sDATE_SERV = txtDATE_SERV.Text
        sPROVIDER = txtPROVIDER.Text
        Dim dlg As New frmEpiService
        dlg.ShowDialog()

    End Sub


    Private Sub cmdFP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFP.Click
        pPID = txtPID.Text
        sPROVIDER = txtPROVIDER.Text
        sDATE_SERV = txtDATE_SERV.Text

        sCLINIC = txtCLINIC.Text

        Dim dlg As New frmFpService
        dlg.ShowDialog()

    End Sub

    Private Sub cmdAnc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnc.Click
        pPID = txtPID.Text
        ' A masked date left blank, such as "__/__/____", is reduced to "" by the two Replace
        ' calls, and the date is then passed on as empty.
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            sDATE_SERV = ""
        Else
            sDATE_SERV = txtDATE_SERV.Text
        End If
        Dim dlg As New frmAncService
        dlg.ShowDialog()

    End Sub

    Private Sub cmdPostnatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPostnatal.Click
        sDATE_SERV = txtDATE_SERV.Text
        pPID = txtPID.Text

        ' An age under 2 needs an m_newborn row for this PID before the newborn care dialog opens.
        ' Any older age needs an m_labor row before the postnatal dialog opens. If the row is
        ' missing, a message is shown instead.
        If tmpAge < 2 Then
            ' Each quote in the PID is doubled before the PID goes inside the quoted WHERE value,
            ' so a'b becomes a''b.
            Dim dst As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", "m_newborn", " WHERE PID = '" & Replace(pPID, "'", "''") & "'")

            If dst.Tables(0).Rows.Count > 0 Then
                Dim dlg As New frmNewbornCare
                dlg.ShowDialog()
            Else
                MessageBox.Show("ยังไม่มีการบันทึกข้อมูลเด็กหลังคลอด กรุณาไปบันทึกข้อมูลเด็กหลังคลอดก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else

            Dim dsc As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", "m_labor", " WHERE PID = '" & Replace(pPID, "'", "''") & "'")

            If dsc.Tables(0).Rows.Count > 0 Then

                Dim dlg As New frmPostNatal
                dlg.ShowDialog()
            Else

                MessageBox.Show("ยังไม่มีการบันทึกข้อมูลคลอด กรุณาไปบันทึกข้อมูลคลอดก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

    End Sub

    Private Sub cmdNutrition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNutrition.Click
        ' Characters 4 and 5 of the date text are read as the month. With "03" in that position,
        ' the column name becomes "M3".
        Dim vMonthCode As String = txtDATE_SERV.Text.Substring(3, 2)
        Dim vMonth As String = ""
        vMonth = "M" & CInt(vMonthCode).ToString("0")

        ' The invariant culture keeps a decimal point in the age, so a tmpAge of 1.5 gives "1.5"
        ' and not "1,5". That text is placed directly in the SQL.
        Dim vAge As String = CDbl(tmpAge).ToString(System.Globalization.CultureInfo.InvariantCulture)

        ' Finds l_nutri rows whose flag for the service month is '1' and whose AGEMIN to AGEMAX
        ' range includes the age. For month 3 and age 1.5 the filter reads M3 = '1' AND (1.5 >=
        ' AGEMIN AND 1.5 <= AGEMAX).
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_nutri", " WHERE " & vMonth & " = '1' AND (" & vAge & " >= AGEMIN AND " & vAge & " <= AGEMAX)")

        ' If no row matches, the nutrition dialog does not open.
        If ds.Tables(0).Rows.Count = 0 Then
            MessageBox.Show("ไม่ได้อยู่ในช่วงอายุหรือช่วงเดือนที่กำหนดไว้!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        sWEIGHT = txtWEIGHT.Text
        sHEIGHT = txtHEIGHT.Text
        sHEADCIRCUM = txtHEADCIRCUM.Text
        sDATE_SERV = txtDATE_SERV.Text
        sName = txtName.Text & " " & txtLName.Text & "   อายุ " & txtAGE.Text
        pPID = txtPID.Text
        If optServPlace1.Checked = True Then
            sSERVPLACE = "1"
        Else
            sSERVPLACE = "2"
        End If
        Dim dlg As New frmNutritionService
        dlg.ShowDialog()

        ' After the modal dialog closes, the measurements and name are cleared, and ServiceSearch
        ' is called to reload the form.
        sWEIGHT = ""
        sHEIGHT = ""
        sHEADCIRCUM = ""
        sName = ""
        ServiceSearch()

    End Sub

    ''' <summary>
    ''' The list is emptied first, so it holds only what SumChargeItem adds afterwards.
    ''' </summary>
    Private Sub cmdCHARGE_REFRESH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCHARGE_REFRESH.Click

        ListView13.Items.Clear()

        SumChargeItem()
    End Sub

    Private Sub cmdSurveillance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSurveillance.Click
        pPID = txtPID.Text
        sDATE_SERV = txtDATE_SERV.Text

        Dim dlg As New frmSurveilance
        dlg.ShowDialog()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNCDSCREEN.Click
        sWEIGHT = txtWEIGHT.Text
        sHEIGHT = txtHEIGHT.Text
        sWAIST_CM = txtWAIST_CM.Text
        sSBP = txtSBP.Text
        sDBP = txtDBP.Text
        sSBP2 = txtSBP2.Text
        sDBP2 = txtDBP2.Text

        pPID = txtPID.Text
        sDATE_SERV = txtDATE_SERV.Text
        If optServPlace1.Checked = True Then
            sSERVPLACE = "1"
        Else
            sSERVPLACE = "2"
        End If
        Dim dlg As New frmNCDScreenService
        dlg.ShowDialog()

        sWEIGHT = ""
        sHEIGHT = ""
        sWAIST_CM = ""
        sSBP = ""
        sDBP = ""
        sSBP2 = ""
        sDBP2 = ""

    End Sub

    Private Sub cmdChronicFU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChronicFU.Click
        sWEIGHT = txtWEIGHT.Text
        sHEIGHT = txtHEIGHT.Text
        sDATE_SERV = txtDATE_SERV.Text
        sWAIST_CM = txtWAIST_CM.Text
        sSBP = txtSBP.Text
        sDBP = txtDBP.Text
        sPROVIDER = txtPROVIDER.Text
        pPID = txtPID.Text

        ' Unlike the other handlers, this one tests optServPlace2. If neither option is checked,
        ' the place is "1" here, while the other handlers give "2".
        If optServPlace2.Checked = True Then
            sSERVPLACE = "2"
        Else
            sSERVPLACE = "1"
        End If

        Dim dlg As New frmChronicFU
        dlg.ShowDialog()

        sWEIGHT = ""
        sHEIGHT = ""
        ' This handler also clears the service date and provider after the dialog closes. The NCD
        ' screening handler leaves them set.
        sDATE_SERV = ""
        sWAIST_CM = ""
        sSBP = ""
        sDBP = ""
        sPROVIDER = ""

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDental.Click

        pPID = txtPID.Text
        sDATE_SERV = txtDATE_SERV.Text
        sName = txtName.Text & " " & txtLName.Text & " วันเดือนปีเกิด  " & txtBIRTH.Text
        If optServPlace1.Checked = True Then
            sSERVPLACE = "1"
        Else
            sSERVPLACE = "2"
        End If

        Dim dlg As New frmDental
        dlg.ShowDialog()

    End Sub

    Private Sub cmdComService_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpecialPP.Click
        pPID = txtPID.Text
        sDATE_SERV = txtDATE_SERV.Text

        If optServPlace1.Checked = True Then
            sSERVPLACE = "1"
        Else
            sSERVPLACE = "2"
        End If

        ' Both flags are set before the dialog opens, and ShowData refreshes the form after the
        ' dialog is closed.
        comservform = False

        ppspecialform = True
        Dim Dlg As New frmComService
        Dlg.ShowDialog()

        ShowData()

    End Sub

End Class
