' Loads a previously saved nutrition record back into the form, and records a food code from the
' option buttons. Button4 opens frmNutriOut modally, then reads the shared pROWID to fetch one
' my_nutrition row. It refills the inputs from that row and calls SearchData and CheckData. Each
' food option writes its own code into txtFOOD and reruns CheckData.
Partial Public Class frmNutrition
    Inherits System.Windows.Forms.Form

    Private Sub Button4_Click(sender As Object, e As System.EventArgs) Handles Button4.Click
        Dim FrmOut As New frmNutriOut
        FrmOut.ShowDialog()

        If pROWID <> "" Then
            ' pROWID is read only after ShowDialog returns, so the dialog is expected to set it.
            ' Backslashes are doubled before single quotes are doubled, so the second Replace's
            ' output is not touched by the first.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA(" my_nutrition", " WHERE ROWID = '" & Replace(Replace(pROWID, "\", "\\"), "'", "''") & "'   ")

            If ds.Tables(0).Rows.Count = 1 Then


                ' tmpCID is set and SearchData runs before the text boxes are filled, so the
                ' values assigned below are the ones left on screen.
                tmpCID = ds.Tables(0).Rows(0).Item("CID")
                SearchData()
                ' DATE_SERV is read as yyyyMMdd and 543 is added to its first four digits before
                ' parsing, e.g. 20230115 becomes 25660115 and is shown as 15/01/2566.
                txtDATE_SERV.Text = Date.ParseExact(ds.Tables(0).Rows(0).Item("DATE_SERV").Substring(0, 4) + 543 & ds.Tables(0).Rows(0).Item("DATE_SERV").Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                txtWEIGHT.Text = ds.Tables(0).Rows(0).Item("WEIGHT")
                txtHEIGHT.Text = ds.Tables(0).Rows(0).Item("HEIGHT")
                txtHEADCIRCUM.Text = ds.Tables(0).Rows(0).Item("HEADCIRCUM")
                txtCHILDDEVELOP.Text = ds.Tables(0).Rows(0).Item("CHILDDEVELOP")
                txtFOOD.Text = ds.Tables(0).Rows(0).Item("FOOD")
                txtBOTTLE.Text = ds.Tables(0).Rows(0).Item("BOTTLE")

                txtPPPLACE.Text = ds.Tables(0).Rows(0).Item("NUTRITIONPLACE")
                lblPPPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtPPPLACE.Text)

                tmpUpdate = False

                CheckData()

            ElseIf ds.Tables(0).Rows.Count > 1 Then
                ' When more than one row matches, nothing is loaded, but execution still reaches
                ' the end where pROWID is cleared.
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' The no-match case returns here, before pROWID is cleared, so it keeps its value.
                ClearData()
                Exit Sub
            End If
        End If
        pROWID = ""
    End Sub

    Private Sub optFOOD0_Click(sender As Object, e As System.EventArgs) Handles optFOOD0.Click
        If optFOOD0.Checked Then
            ' Each food option writes its code, 0 to 4, into txtFOOD, the same box Button4_Click
            ' fills from the FOOD column.
            txtFOOD.Text = "0"
        End If
        CheckData()
        ' Focus moves on to the bottle field; optFOOD3_Click calls CheckData without moving focus.
        txtBOTTLE.Select()
    End Sub

    Private Sub optFOOD1_Click(sender As Object, e As System.EventArgs) Handles optFOOD1.Click
        If optFOOD1.Checked Then
            txtFOOD.Text = "1"
        End If
        CheckData()
        txtBOTTLE.Select()
    End Sub

    Private Sub optFOOD2_Click(sender As Object, e As System.EventArgs) Handles optFOOD2.Click
        If optFOOD2.Checked Then
            txtFOOD.Text = "2"
        End If
        CheckData()
        txtBOTTLE.Select()
    End Sub

    Private Sub optFOOD3_Click(sender As Object, e As System.EventArgs) Handles optFOOD3.Click
        If optFOOD3.Checked Then
            txtFOOD.Text = "3"
        End If
        CheckData()
    End Sub

    Private Sub optFOOD4_Click(sender As Object, e As System.EventArgs) Handles optFOOD4.Click
        If optFOOD4.Checked Then
            txtFOOD.Text = "4"
        End If
        CheckData()
        txtBOTTLE.Select()
    End Sub
End Class
