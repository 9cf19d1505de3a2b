' Recalculates gestational age for the current patient's antenatal visits from the last menstrual
' period date, and keeps the provider text box and combo box in step. The recalculation writes
' each visit's new GA, logs one correction record per visit, then clears and reassigns every ANCNO
' from week ranges in l_ancno. The steps must run in that order, because ANCNO assignment reads
' the GA values written by the first loop.
Imports System.Globalization

Partial Public Class frmANC
    Inherits System.Windows.Forms.Form

#Region "ประกาศตัวแปร"

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' An empty CID stops the recalculation before anything is written. Pressing OK or Cancel
        ' on the warning exits either way.
        Dim chkid As String = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID) '-ตรวจสอบว่าผู้บันทึกมีเลขประชาชนหรือไม่
        If chkid = "" Then
            MessageBox.Show("ไม่สามารถคำนวณใหม่ได้ เนื่องจากผู้บันทึกไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If MessageBox.Show("ยืนยันการคำนวณอายุใหม่? กด Yes หากต้องการ กด No หากไม่ต้องการ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then Exit Sub
        Dim ageyy As String
        ' Subtracts 543 from the first four characters and keeps the next ten. For example, a
        ' string starting "2567" becomes "2024…". The result is stored as D_UPDATE on every row
        ' written below.
        ageyy = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)
        Dim DSANC As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_anc", "WHERE PID = '" & SqlText(txtPID.Text) & "' AND GRAVIDA = '" & SqlText(txtGRAVIDA.Text) & "' AND STATUS_AF <> '8' ")
        If DSANC.Tables(0).Rows.Count > 0 Then
            For iLoop = 0 To DSANC.Tables(0).Rows.Count - 1
                Dim TextDate As DateTime = DateTime.ParseExact(txtLMP.Text, "dd/MM/yyyy", CultureInfo.CurrentCulture)
                Dim rowid As Object = DSANC.Tables(0).Rows(iLoop)("ROWID")
                ' Adds 543 to the year of the stored service date and keeps its month and day. For
                ' example, "20240315" becomes "25670315", which is then parsed as yyyyMMdd in the
                ' current culture.
                Dim DATE_SERV As String = DSANC.Tables(0).Rows(iLoop)("DATE_SERV").ToString.Substring(0, 4) + 543 & DSANC.Tables(0).Rows(iLoop)("DATE_SERV").ToString.Substring(4, 4)
                Dim DATE_SERVTIME As DateTime = DateTime.ParseExact(DATE_SERV, "yyyyMMdd", CultureInfo.CurrentCulture)
                Dim DATE_SERV_STRING As String = DATE_SERVTIME.ToString("dd/MM/yyyy")
                Dim Tspan As TimeSpan = DateTime.ParseExact(DATE_SERV_STRING, "dd/MM/yyyy", CultureInfo.CurrentCulture) - TextDate

                ' Builds a date that many ticks after 1 January of year 1, so DayOfYear - 1 is the
                ' elapsed day count for spans under a year. For example, 70 days gives DayOfYear
                ' 71, and (71 - 1) \ 7 = 10 weeks.
                Dim AgeofDay As New DateTime(Tspan.Ticks)
                Dim ageStr As Integer = (AgeofDay.DayOfYear - 1) \ 7
                Dim ageyy3 As String = ageStr.ToString("0")
                ' A failed GA update is ignored, and the correction record for that visit is still
                ' inserted.
                Try
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc", " GA = '" & ageyy3 & "',D_UPDATE = '" & ageyy & "'", "ROWID = '" & rowid & "'")
                Catch ex As Exception
                End Try

                Dim DATE_SERVx As String = DSANC.Tables(0).Rows(iLoop)("DATE_SERV")
                ' A key/value text record delimited with # marks, identifying the visit and the
                ' editor's CID.
                Dim d_dataANC As String = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & txtPID.Text & "#,#DATE_SERV#:#" & DATE_SERVx & "#,#EDITOR_CID#:#" & chkid & "#}"
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & vHcode & "','ANC','" & SqlText(d_dataANC) & "','" & ageyy & "','1'")

            Next
            ' Clears ANCNO on all the pregnancy's rows first, so a row whose GA falls in no range
            ' ends up with an empty ANCNO.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc", "ANCNO = '',D_UPDATE = '" & ageyy & "'", " PID = '" & SqlText(txtPID.Text) & "' AND GRAVIDA = '" & SqlText(txtGRAVIDA.Text) & "' AND STATUS_AF <> '8'")
            Dim DSANC_width As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_ancno", " ORDER BY ANCNO ")
            If DSANC_width.Tables(0).Rows.Count > 0 Then
                For iLoopw = 0 To DSANC_width.Tables(0).Rows.Count - 1
                    Dim ANCNO As String = DSANC_width.Tables(0).Rows(iLoopw)("ANCNO")
                    Dim WEEK_START As String = DSANC_width.Tables(0).Rows(iLoopw)("WEEK_START")
                    Dim WEEK_END As String = DSANC_width.Tables(0).Rows(iLoopw)("WEEK_END")
                    ' GA+0 compares GA as a number, and both range bounds are inclusive. Where
                    ' ranges overlap, the range with the later ANCNO in sort order overwrites the
                    ' earlier one.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc", "ANCNO = '" & ANCNO & "',D_UPDATE = '" & ageyy & "'", " (GA+0 >= " & WEEK_START & " AND GA+0 <= " & WEEK_END & ") AND PID = '" & SqlText(txtPID.Text) & "' AND GRAVIDA = '" & SqlText(txtGRAVIDA.Text) & "' AND STATUS_AF <> '8'")
                Next
            End If
        End If

        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' Reloads the visit list so the new GA and ANCNO values are shown.
        Call ShowDataANC()
    End Sub

    ''' <summary>
    ''' On Enter, a valid provider code selects the matching combo entry. An invalid code leaves its
    ''' text selected for retyping. Any exception is silently ignored.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try

                    If CheckPROVIDER(txtPROVIDER.Text) = True Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
            End If
        Catch con As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same check when focus leaves the box, but keeps no exception handler.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        If CheckPROVIDER(txtPROVIDER.Text) = True Then
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        Else
            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.SelectAll()

        End If
    End Sub

    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' Copies the chosen combo value back into the code box, keeping the two controls in step.
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub

#End Region


End Class
