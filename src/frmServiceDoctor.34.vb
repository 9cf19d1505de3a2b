' Picks a background color for PanelPingpong from the patient's blood pressure readings, a value
' taken from ListView9 and threshold rows in l_pingpong_config. It also runs the appointment-date
' shortcut buttons and two buttons that open modal dialogs. CheckPingPong reads each table through
' ClsBusiness.Lc_Business.SELECT_TABLE, compares values with CheckPINGPONG1 and stops at the first
' color it settles on. The dialog handlers pass data through pPID, vCID and sDxResult, which are
' set or read around ShowDialog. The date buttons write ddMMyyyy text into txtAPDATE, based on
' txtDATE_SERV or on txtAPDATE itself.
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient

Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here. A type 7 diagnosis match wins first (black). A missing blood pressure
    ''' leaves the color unchanged. Patients with no DMHT chronic row are tested against type 2 only
    ''' (lime or white). All other patients go through levels 6, 5 and 4 in turn (pink, orange,
    ''' yellow, else green). Inside each level, the systolic, diastolic and ListView value are tried
    ''' in that order, and the first passing test decides the color.
    ''' </summary>
    Private Sub CheckPingPong()
        Dim pSBP As Double = 0
        Dim pDBP As Double = 0
        Dim FBS As Double = 0
        ' FBS keeps the column 13 value of the last row whose first column matches the code. It
        ' stays 0 when no row matches.
        For i As Integer = 0 To ListView9.Items.Count - 1
            If ListView9.Items(i).SubItems(0).Text = "0531101" Or ListView9.Items(i).SubItems(0).Text = "0531101" Then
                FBS = CDbl(ListView9.Items(i).SubItems(13).Text)
            End If
        Next
        ' Only the first type 7 row is used. Its DIAGCODE holds comma-separated codes.
        Dim dtDM1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '7'")
        If dtDM1.Tables(0).Rows.Count > 0 Then
            Dim vCodeDM As String = CStr(dtDM1.Tables(0).Rows(0)("DIAGCODE"))
            ' Replace turns the list into quoted SQL items, so "A,B" becomes A','B, which the
            ' surrounding quotes close into 'A','B'. EscapeString escapes quote characters in the
            ' PID before it is placed inside its literal.
            Dim dtChronic As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic", " WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND CHRONIC IN('" & vCodeDM.Replace(",", "','") & "') AND TYPEDISCH = '03' AND STATUS_AF <> '8' GROUP BY PID ")
            If dtChronic.Tables(0).Rows.Count > 0 Then
                ' A matching chronic record overrides every blood pressure rule. The method leaves
                ' before any reading is parsed.
                PanelPingpong.BackColor = Color.Black
                Label95.ForeColor = Color.White
                Exit Sub
            End If
        End If

        ' The first readings must both be positive, or the method exits with the panel color
        ' unchanged. Because And does not short-circuit, both boxes are parsed with CInt, so each
        ' must hold numeric text.
        If CInt(txtSBP.Text) > 0 And CInt(txtDBP.Text) > 0 Then
            If CInt(txtSBP2.Text) > 0 Then
                ' A positive second reading is averaged with the first, so 140 and 131 give 135.5.
                ' With no second reading, the first is used alone.
                pSBP = (CInt(txtSBP.Text) + CInt(txtSBP2.Text)) / 2
            Else
                pSBP = CInt(txtSBP.Text)
            End If

            If CInt(txtDBP2.Text) > 0 Then
                pDBP = (CInt(txtDBP.Text) + CInt(txtDBP2.Text)) / 2
            Else
                pDBP = CInt(txtDBP.Text)
            End If

        Else
            Exit Sub
        End If
        ' This checks whether any of the patient's chronic codes is flagged DMHT = 'Y' in
        ' l_chronic. That choice selects which set of config rows applies below.
        Dim dtDM As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic A JOIN l_chronic B ON(A.CHRONIC = B.CODE)", " WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' AND DMHT = 'Y'")
        If dtDM.Tables(0).Rows.Count = 0 Then
            ' Without a type 2 row, this branch changes nothing and the old color stays.
            Dim pps As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '2'")
            If pps.Tables(0).Rows.Count > 0 Then
                ' An empty S3 means a single test against SBP1 and S1. Otherwise both tests must
                ' pass, the second using SBP2 and S3. The DBP pair (S2/S4) and the FBS pair
                ' (S5/S6) follow the same pattern.
                If pps.Tables(0).Rows(0)("S3") = "" Then
                    If CheckPINGPONG1(pSBP, pps.Tables(0).Rows(0)("SBP1"), pps.Tables(0).Rows(0)("S1")) Then
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(pSBP, pps.Tables(0).Rows(0)("SBP1"), pps.Tables(0).Rows(0)("S1")) And CheckPINGPONG1(pSBP, pps.Tables(0).Rows(0)("SBP2"), pps.Tables(0).Rows(0)("S3")) Then
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    End If
                End If

                If pps.Tables(0).Rows(0)("S4") = "" Then
                    If CheckPINGPONG1(pDBP, pps.Tables(0).Rows(0)("DBP1"), pps.Tables(0).Rows(0)("S2")) Then
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(pDBP, pps.Tables(0).Rows(0)("DBP1"), pps.Tables(0).Rows(0)("S2")) And CheckPINGPONG1(pDBP, pps.Tables(0).Rows(0)("DBP2"), pps.Tables(0).Rows(0)("S4")) Then
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    End If
                End If

                ' The FBS test always ends this branch. It returns lime if it passes and white if
                ' it does not, so white appears only after the systolic and diastolic tests have
                ' failed.
                If pps.Tables(0).Rows(0)("S6") = "" Then
                    If CheckPINGPONG1(FBS, pps.Tables(0).Rows(0)("FBS1"), pps.Tables(0).Rows(0)("S5")) Then
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.White
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(FBS, pps.Tables(0).Rows(0)("FBS1"), pps.Tables(0).Rows(0)("S5")) And CheckPINGPONG1(FBS, pps.Tables(0).Rows(0)("FBS2"), pps.Tables(0).Rows(0)("S6")) Then
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.White
                        Exit Sub
                    End If
                End If

            End If
        Else
            ' Levels are tested from 6 down to 4. A reading that satisfies several levels gets the
            ' color of the first one checked.
            Dim pps As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '6'")
            If pps.Tables(0).Rows.Count > 0 Then
                If pps.Tables(0).Rows(0)("S3") = "" Then
                    If CheckPINGPONG1(pSBP, pps.Tables(0).Rows(0)("SBP1"), pps.Tables(0).Rows(0)("S1")) Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(pSBP, pps.Tables(0).Rows(0)("SBP1"), pps.Tables(0).Rows(0)("S1")) And CheckPINGPONG1(pSBP, pps.Tables(0).Rows(0)("SBP2"), pps.Tables(0).Rows(0)("S3")) Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub
                    End If
                End If

                If pps.Tables(0).Rows(0)("S4") = "" Then
                    If CheckPINGPONG1(pDBP, pps.Tables(0).Rows(0)("DBP1"), pps.Tables(0).Rows(0)("S2")) Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(pDBP, pps.Tables(0).Rows(0)("DBP1"), pps.Tables(0).Rows(0)("S2")) And CheckPINGPONG1(pDBP, pps.Tables(0).Rows(0)("DBP2"), pps.Tables(0).Rows(0)("S4")) Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub
                    End If
                End If

            End If

            ' These FBS tests for level 6 sit outside the row-count check above. They read the
            ' first row of the same pps result.
            If pps.Tables(0).Rows(0)("S6") = "" Then
                If CheckPINGPONG1(FBS, pps.Tables(0).Rows(0)("FBS1"), pps.Tables(0).Rows(0)("S5")) Then
                    PanelPingpong.BackColor = Color.LightPink
                    Exit Sub
                End If
            Else
                If CheckPINGPONG1(FBS, pps.Tables(0).Rows(0)("FBS1"), pps.Tables(0).Rows(0)("S5")) And CheckPINGPONG1(FBS, pps.Tables(0).Rows(0)("FBS2"), pps.Tables(0).Rows(0)("S6")) Then
                    PanelPingpong.BackColor = Color.LightPink
                    Exit Sub
                End If
            End If

            ' Reusing pps means the FBS block that follows reads the level 5 row.
            pps = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '5'")
            If pps.Tables(0).Rows.Count > 0 Then
                If pps.Tables(0).Rows(0)("S3") = "" Then
                    If CheckPINGPONG1(pSBP, pps.Tables(0).Rows(0)("SBP1"), pps.Tables(0).Rows(0)("S1")) Then
                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(pSBP, pps.Tables(0).Rows(0)("SBP1"), pps.Tables(0).Rows(0)("S1")) And CheckPINGPONG1(pSBP, pps.Tables(0).Rows(0)("SBP2"), pps.Tables(0).Rows(0)("S3")) Then
                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub
                    End If
                End If

                If pps.Tables(0).Rows(0)("S4") = "" Then
                    If CheckPINGPONG1(pDBP, pps.Tables(0).Rows(0)("DBP1"), pps.Tables(0).Rows(0)("S2")) Then
                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(pDBP, pps.Tables(0).Rows(0)("DBP1"), pps.Tables(0).Rows(0)("S2")) And CheckPINGPONG1(pDBP, pps.Tables(0).Rows(0)("DBP2"), pps.Tables(0).Rows(0)("S4")) Then
                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub
                    End If
                End If

            End If

            If pps.Tables(0).Rows(0)("S6") = "" Then
                If CheckPINGPONG1(FBS, pps.Tables(0).Rows(0)("FBS1"), pps.Tables(0).Rows(0)("S5")) Then
                    PanelPingpong.BackColor = Color.Orange
                    Exit Sub
                End If
            Else
                If CheckPINGPONG1(FBS, pps.Tables(0).Rows(0)("FBS1"), pps.Tables(0).Rows(0)("S5")) And CheckPINGPONG1(FBS, pps.Tables(0).Rows(0)("FBS2"), pps.Tables(0).Rows(0)("S6")) Then
                    PanelPingpong.BackColor = Color.Orange
                    Exit Sub
                End If
            End If

            ' Level 4 is the last level. Every path through its FBS test exits, either yellow or
            ' green.
            pps = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '4'")
            If pps.Tables(0).Rows.Count > 0 Then
                If pps.Tables(0).Rows(0)("S3") = "" Then
                    If CheckPINGPONG1(pSBP, pps.Tables(0).Rows(0)("SBP1"), pps.Tables(0).Rows(0)("S1")) Then
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    Else
                        ' Green is only provisional here. A later diastolic or FBS pass still
                        ' turns the panel yellow.
                        PanelPingpong.BackColor = Color.Green
                    End If
                Else
                    If CheckPINGPONG1(pSBP, pps.Tables(0).Rows(0)("SBP1"), pps.Tables(0).Rows(0)("S1")) And CheckPINGPONG1(pSBP, pps.Tables(0).Rows(0)("SBP2"), pps.Tables(0).Rows(0)("S3")) Then
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.Green
                    End If
                End If

                If pps.Tables(0).Rows(0)("S4") = "" Then
                    If CheckPINGPONG1(pDBP, pps.Tables(0).Rows(0)("DBP1"), pps.Tables(0).Rows(0)("S2")) Then
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(pDBP, pps.Tables(0).Rows(0)("DBP1"), pps.Tables(0).Rows(0)("S2")) And CheckPINGPONG1(pDBP, pps.Tables(0).Rows(0)("DBP2"), pps.Tables(0).Rows(0)("S4")) Then
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.Green
                    End If
                End If

                ' Because this test is the final one, its outcome sets the color that stays
                ' whenever the earlier level 4 tests failed.
                If pps.Tables(0).Rows(0)("S6") = "" Then
                    If CheckPINGPONG1(FBS, pps.Tables(0).Rows(0)("FBS1"), pps.Tables(0).Rows(0)("S5")) Then
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.Green
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(FBS, pps.Tables(0).Rows(0)("FBS1"), pps.Tables(0).Rows(0)("S5")) And CheckPINGPONG1(FBS, pps.Tables(0).Rows(0)("FBS2"), pps.Tables(0).Rows(0)("S6")) Then
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.Green
                        Exit Sub
                    End If
                End If

            End If
        End If
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        ' pPID is filled before the modal dialog opens and cleared after it closes, so it holds
        ' this PID only during that window.
        pPID = txtPID.Text
        Dim vFRM As New frmPhysicalExamDoctor
        vFRM.ShowDialog()
        ' An empty sDxResult leaves the existing remark in place.
        If sDxResult <> "" Then
            txtDx_Remark.Text = sDxResult
        End If
        pPID = ""
    End Sub

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        ' The result is written as ddMMyyyy digits with no separators. Buttons 8, 7, 10 and 9 add
        ' 7, 14, 21 and 28 days to the service date. AddDays rolls into the next month, so the
        ' 25th of a 30-day month plus 7 gives the 2nd.
        txtAPDATE.Text = CDate(txtDATE_SERV.Text).AddDays(7).ToString("ddMMyyyy")
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        txtAPDATE.Text = CDate(txtDATE_SERV.Text).AddDays(14).ToString("ddMMyyyy")
    End Sub

    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        txtAPDATE.Text = CDate(txtDATE_SERV.Text).AddDays(21).ToString("ddMMyyyy")
    End Sub

    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        txtAPDATE.Text = CDate(txtDATE_SERV.Text).AddDays(28).ToString("ddMMyyyy")
    End Sub

    Private Sub Button12_Click(sender As System.Object, e As System.EventArgs) Handles Button12.Click
        ' Once underscores and slashes are stripped, the text is empty if the box holds only
        ' placeholder characters. In that case the existing appointment is not extended and CDate
        ' is never called on it.
        If txtAPDATE.Text.Replace("_", "").Replace("/", "") <> "" Then
            ' This adds days to the appointment already entered, not to the service date. Pressing
            ' the button again keeps pushing the appointment later.
            txtAPDATE.Text = CDate(txtAPDATE.Text).AddDays(7).ToString("ddMMyyyy")
        End If
    End Sub

    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        If txtAPDATE.Text.Replace("_", "").Replace("/", "") <> "" Then
            txtAPDATE.Text = CDate(txtAPDATE.Text).AddDays(28).ToString("ddMMyyyy")
        End If
    End Sub

    Private Sub cmdHxDrugOther_Click(sender As System.Object, e As System.EventArgs) Handles cmdHxDrugOther.Click
        ' An empty name for the current provider ID means the user is not a provider. A warning is
        ' shown and nothing else runs.
        Dim vProID As String = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)

        If vProID = "" Then
            MessageBox.Show("ไม่สามารถดูข้อมูลได้ เนื่องจากไม่ใช่ผู้ให้บริการ", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' A citizen ID must be present because it is handed to the history dialog through vCID.
        If txtCID.Text = "" Then
            MessageBox.Show("กำหนดข้อมูลบุคคลก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The wait cursor stays until the method ends, whatever path is taken through the Try
        ' block.
        Cursor.Current = Cursors.WaitCursor


        Try

            ' The dialog opens only when the database connection check returns True. A False
            ' result and a thrown exception both show the same connection error.
            If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() Then
                vCID = txtCID.Text
                Dim vFRM As New frmDrugOtherHx
                vFRM.ShowDialog()
                ' vCID is cleared after the modal dialog closes, so it holds this ID only while
                ' the dialog is open.
                vCID = ""
            Else
                MessageBox.Show("ไม่สามารถเชื่อมต่อ MyData ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show("ไม่สามารถเชื่อมต่อ MyData ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Resetting the cursor after the Try block means it is restored whether the connection
        ' failed or the dialog ran.
        Cursor.Current = Cursors.Default
    End Sub
End Class
