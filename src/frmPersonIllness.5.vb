' Grades the current visit by colouring PanelPingpong from SBP, DBP and FBS values, shows a BMI or
' child weight-for-height label, moves focus between entry boxes on Enter, and opens the
' frmNHSOcheckPID dialog. CheckPingPong and BMI read the form's text boxes and shared values such
' as tmpPID, pPID, qSEQ, tmpAge and tmpSex. They query lookup tables through
' ClsBusiness.Lc_Business.SELECT_TABLE. cmdRight_Click sets vCID, cCardID and pPID before the
' dialog and clears vCID and pPID afterwards, and later code that reads them sees that change.
Imports System.Text.RegularExpressions
Imports ThaiIDCard
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Imaging

Partial Public Class frmPersonIllness
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stops at the first rule that matches. The order is: black for a listed discharged chronic
    ''' diagnosis; no change if either first BP reading is not above zero; then either the TYPE '2'
    ''' rules (lime or white) when there is no DMHT chronic record, or TYPE '6' pink, TYPE '5'
    ''' orange and TYPE '4' yellow or green, in that order. Within each config row SBP is tested
    ''' first, then DBP, then FBS, so reordering blocks changes which colour wins.
    ''' </summary>
    Private Sub CheckPingPong()
        Dim tmpSBP As Double = 0
        Dim tmpDBP As Double = 0
        Dim tmpFBS As Double = 0

        Dim dt As DataSet
        Dim dtDia As DataSet
        Dim dtChron As DataSet
        Dim dtCheck As DataSet

        ' FBS is taken from the first result for either lab code for this visit and patient. With
        ' no row it stays 0 and is still passed to the FBS checks as "0".
        dtCheck = ClsBusiness.Lc_Business.SELECT_TABLE("LABRESULT", " n_labfu_q a JOIN l_labprice b ON(a.LABTEST = b.LAB_CODE)  ", " WHERE SEQ = '" & qSEQ & "' AND PID = '" & tmpPID & "' AND b.LABFU_CODE IN('0531002','0531101')")
        If (dtCheck.Tables(0).Rows.Count > 0) Then
            tmpFBS = CType(dtCheck.Tables(0).Rows(0)("LABRESULT"), Double)
        End If

        dtDia = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '7'")
        If (dtDia.Tables(0).Rows.Count > 0) Then
            Dim tmpDia As String = CType(dtDia.Tables(0).Rows(0)("DIAGCODE"), String)
            ' DIAGCODE holds a comma list, and Replace turns A,B into A','B, so the IN clause
            ' reads ('A','B'). A match paints black and skips every vital-sign rule.
            dtChron = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic", " WHERE PID = '" & tmpPID & "' AND CHRONIC IN('" & tmpDia.Replace(",", "','") & "') AND TYPEDISCH = '03' AND STATUS_AF <> '8' GROUP BY PID ")
            If (dtChron.Tables(0).Rows.Count > 0) Then
                PanelPingpong.BackColor = Color.Black
                Exit Sub
            End If
        End If

        ' CType throws on text that is not a number, so an empty first reading raises an error
        ' rather than exiting. A zero in either first reading leaves the panel colour unchanged.
        If (CType(txtSBP.Text, Integer) > 0 And CType(txtDBP.Text, Integer) > 0) Then
            ' A positive second reading replaces the first. SBP 150 then 138 gives tmpSBP 138, and
            ' with txtSBP2 at 0 it stays 150. DBP follows the same rule on its own.
            If (CType(txtSBP2.Text, Integer) > 0) Then
                tmpSBP = CType(txtSBP2.Text, Integer)
            Else
                tmpSBP = CType(txtSBP.Text, Integer)
            End If

            If (CType(txtDBP2.Text, Integer) > 0) Then
                tmpDBP = CType(txtDBP2.Text, Integer)
            Else
                tmpDBP = CType(txtDBP.Text, Integer)
            End If
        Else
            Exit Sub
        End If

        ' Looks up pPID, not tmpPID, for an active discharged chronic record whose code has DMHT =
        ' 'Y'. An empty result picks the TYPE '2' branch, and any row picks the risk-group
        ' branches.
        dtChron = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic A JOIN l_chronic B ON(A.CHRONIC = B.CODE)", " WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' " & _
                                           " AND TYPEDISCH = '03' AND DMHT = 'Y'")
        If (dtChron.Tables(0).Rows.Count = 0) Then
            ' Only the first TYPE '2' row is read. With no row the method ends without changing
            ' the panel.
            dt = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '2'")
            If dt.Tables(0).Rows.Count > 0 Then
                '1.(1.SBP1) - (2.SBP2)
                'Or(3.SBP1) - (4.DBP1) - (5.SBP2) - (6.DBP2)
                'Or(7.SBP1) - (8.DBP1) - (9.FBS1) - (10.SBP2) - (11.DBP2) - (12.FBS2)
                If dt.Tables(0).Rows(0)("S3") = "" Then	'1.(1.SBP1) - (2.SBP2) 
                    ' An empty S3 means a single test of tmpSBP against SBP1 with S1. Otherwise
                    ' both the SBP1/S1 and SBP2/S3 tests must pass. Because this uses And rather
                    ' than AndAlso, both CheckPINGPONG1 calls run even when the first fails.
                    If ( _
                    (CheckPINGPONG1(CStr(tmpSBP), dt.Tables(0).Rows(0)("SBP1"), dt.Tables(0).Rows(0)("S1"))) _
                    ) Then
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    End If
                ElseIf (CheckPINGPONG1(CStr(tmpSBP), dt.Tables(0).Rows(0)("SBP1"), dt.Tables(0).Rows(0)("S1")) _
                        And CheckPINGPONG1(CStr(tmpSBP), dt.Tables(0).Rows(0)("SBP2"), dt.Tables(0).Rows(0)("S3"))) Then   '3.(1.SBP1) - (4.DBP1) - (5.SBP2) - (6.DBP2)
                    PanelPingpong.BackColor = Color.Lime
                    Exit Sub
                End If
                '7.(1.SBP1) - (2.DBP1) - (3.FBS1) - (4.SBP2) - (5.DBP2) - (6.FBS2)
                If dt.Tables(0).Rows(0)("S4") = "" Then
                    ' DBP uses the same pattern, with S4 choosing between one test (DBP1/S2) and
                    ' two (DBP1/S2 plus DBP2/S4).
                    If (CheckPINGPONG1(CStr(tmpDBP), dt.Tables(0).Rows(0)("DBP1"), dt.Tables(0).Rows(0)("S2"))) Then
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    End If
                ElseIf (CheckPINGPONG1(CStr(tmpDBP), dt.Tables(0).Rows(0)("DBP1"), dt.Tables(0).Rows(0)("S2")) _
                        And CheckPINGPONG1(CStr(tmpDBP), dt.Tables(0).Rows(0)("DBP2"), dt.Tables(0).Rows(0)("S4"))) Then
                    PanelPingpong.BackColor = Color.Lime
                    Exit Sub
                End If
                ' FBS is the last test in this branch and always ends the method, lime on a match
                ' and white otherwise. White therefore means that no SBP, DBP or FBS rule matched.
                If dt.Tables(0).Rows(0)("S6") = "" Then
                    If (CheckPINGPONG1(CStr(tmpFBS), dt.Tables(0).Rows(0)("FBS1"), dt.Tables(0).Rows(0)("S5"))) Then
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.White
                        Exit Sub
                    End If
                Else
                    If (CheckPINGPONG1(CStr(tmpFBS), dt.Tables(0).Rows(0)("FBS1"), dt.Tables(0).Rows(0)("S5")) _
                       And CheckPINGPONG1(CStr(tmpFBS), dt.Tables(0).Rows(0)("FBS2"), dt.Tables(0).Rows(0)("S6"))) Then
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.White
                        Exit Sub
                    End If
                End If
            End If
        Else
            ' Each group row (TYPE '6', '5', '4') reuses the same SBP, DBP and FBS column layout,
            ' and the first group with a matching test sets the colour.
            dt = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '6'")
            If dt.Tables(0).Rows.Count > 0 Then
                'DM ภาวะเสี่ยง
                If dt.Tables(0).Rows(0)("S3") = "" Then	'1.(1.SBP1) - (2.SBP2) 
                    If (CheckPINGPONG1(CStr(tmpSBP), dt.Tables(0).Rows(0)("SBP1"), dt.Tables(0).Rows(0)("S1"))) Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub
                    End If
                ElseIf (CheckPINGPONG1(CStr(tmpSBP), dt.Tables(0).Rows(0)("SBP1"), dt.Tables(0).Rows(0)("S1")) _
                        And CheckPINGPONG1(CStr(tmpSBP), dt.Tables(0).Rows(0)("SBP2"), dt.Tables(0).Rows(0)("S3"))) Then   '3.(1.SBP1) - (4.DBP1) - (5.SBP2) - (6.DBP2)
                    PanelPingpong.BackColor = Color.LightPink
                    Exit Sub
                End If
                '7.(1.SBP1) - (2.DBP1) - (3.FBS1) - (4.SBP2) - (5.DBP2) - (6.FBS2)
                If dt.Tables(0).Rows(0)("S4") = "" Then
                    If (CheckPINGPONG1(CStr(tmpDBP), dt.Tables(0).Rows(0)("DBP1"), dt.Tables(0).Rows(0)("S2"))) Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub
                    End If
                ElseIf (CheckPINGPONG1(CStr(tmpDBP), dt.Tables(0).Rows(0)("DBP1"), dt.Tables(0).Rows(0)("S2")) _
                        And CheckPINGPONG1(CStr(tmpDBP), dt.Tables(0).Rows(0)("DBP2"), dt.Tables(0).Rows(0)("S4"))) Then
                    PanelPingpong.BackColor = Color.LightPink
                    Exit Sub
                End If
            End If
            ' A failed FBS test here sets no colour, so control falls through to the TYPE '5'
            ' rules.
            If dt.Tables(0).Rows(0)("S6") = "" Then
                If (CheckPINGPONG1(CStr(tmpFBS), dt.Tables(0).Rows(0)("FBS1"), dt.Tables(0).Rows(0)("S5"))) Then
                    PanelPingpong.BackColor = Color.LightPink
                    Exit Sub
                End If
            Else
                If (CheckPINGPONG1(CStr(tmpFBS), dt.Tables(0).Rows(0)("FBS1"), dt.Tables(0).Rows(0)("S5")) _
                   And CheckPINGPONG1(CStr(tmpFBS), dt.Tables(0).Rows(0)("FBS2"), dt.Tables(0).Rows(0)("S6"))) Then
                    PanelPingpong.BackColor = Color.LightPink
                    Exit Sub
                End If
            End If

            'Hypertension การเตือนกลุ่มเสียง  สีส้ม
            dt = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '5'")
            ' The orange rules behave the same way. If all three values miss, control falls
            ' through to TYPE '4'.
            If dt.Tables(0).Rows.Count > 0 Then
                If dt.Tables(0).Rows(0)("S3") = "" Then	'1.(1.SBP1) - (2.SBP2) 
                    If (CheckPINGPONG1(CStr(tmpSBP), dt.Tables(0).Rows(0)("SBP1"), dt.Tables(0).Rows(0)("S1"))) Then
                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub
                    End If
                ElseIf (CheckPINGPONG1(CStr(tmpSBP), dt.Tables(0).Rows(0)("SBP1"), dt.Tables(0).Rows(0)("S1")) _
                        And CheckPINGPONG1(CStr(tmpSBP), dt.Tables(0).Rows(0)("SBP2"), dt.Tables(0).Rows(0)("S3"))) Then   '3.(1.SBP1) - (4.DBP1) - (5.SBP2) - (6.DBP2)
                    PanelPingpong.BackColor = Color.Orange
                    Exit Sub
                End If
                '7.(1.SBP1) - (2.DBP1) - (3.FBS1) - (4.SBP2) - (5.DBP2) - (6.FBS2)
                If dt.Tables(0).Rows(0)("S4") = "" Then
                    If (CheckPINGPONG1(CStr(tmpDBP), dt.Tables(0).Rows(0)("DBP1"), dt.Tables(0).Rows(0)("S2"))) Then
                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub
                    End If
                ElseIf (CheckPINGPONG1(CStr(tmpDBP), dt.Tables(0).Rows(0)("DBP1"), dt.Tables(0).Rows(0)("S2")) _
                        And CheckPINGPONG1(CStr(tmpDBP), dt.Tables(0).Rows(0)("DBP2"), dt.Tables(0).Rows(0)("S4"))) Then
                    PanelPingpong.BackColor = Color.Orange
                    Exit Sub
                End If
            End If
            If dt.Tables(0).Rows(0)("S6") = "" Then
                If (CheckPINGPONG1(CStr(tmpFBS), dt.Tables(0).Rows(0)("FBS1"), dt.Tables(0).Rows(0)("S5"))) Then
                    PanelPingpong.BackColor = Color.Orange
                    Exit Sub
                End If
            Else
                If (CheckPINGPONG1(CStr(tmpFBS), dt.Tables(0).Rows(0)("FBS1"), dt.Tables(0).Rows(0)("S5")) _
                   And CheckPINGPONG1(CStr(tmpFBS), dt.Tables(0).Rows(0)("FBS2"), dt.Tables(0).Rows(0)("S6"))) Then
                    PanelPingpong.BackColor = Color.Orange
                    Exit Sub
                End If
            End If

            ' TYPE '4' is the last group and the only one that paints green. A failed SBP or DBP
            ' test sets green but continues, so a later DBP or FBS match can still turn the panel
            ' yellow. The FBS test always ends the method. With no TYPE '4' row the panel keeps
            ' its previous colour.
            dt = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '4'")
            If dt.Tables(0).Rows.Count > 0 Then
                'Hypertension ภาวะเสี่ยง
                If dt.Tables(0).Rows(0)("S3") = "" Then	'1.(1.SBP1) - (2.SBP2) 
                    If (CheckPINGPONG1(CStr(tmpSBP), dt.Tables(0).Rows(0)("SBP1"), dt.Tables(0).Rows(0)("S1"))) Then
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.Green
                    End If
                ElseIf (CheckPINGPONG1(CStr(tmpSBP), dt.Tables(0).Rows(0)("SBP1"), dt.Tables(0).Rows(0)("S1")) _
                        And CheckPINGPONG1(CStr(tmpSBP), dt.Tables(0).Rows(0)("SBP2"), dt.Tables(0).Rows(0)("S3"))) Then   '3.(1.SBP1) - (4.DBP1) - (5.SBP2) - (6.DBP2)
                    PanelPingpong.BackColor = Color.Yellow
                    Exit Sub
                Else
                    PanelPingpong.BackColor = Color.Green
                End If
                '7.(1.SBP1) - (2.DBP1) - (3.FBS1) - (4.SBP2) - (5.DBP2) - (6.FBS2)
                If dt.Tables(0).Rows(0)("S4") = "" Then
                    If (CheckPINGPONG1(CStr(tmpDBP), dt.Tables(0).Rows(0)("DBP1"), dt.Tables(0).Rows(0)("S2"))) Then
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    End If
                ElseIf (CheckPINGPONG1(CStr(tmpDBP), dt.Tables(0).Rows(0)("DBP1"), dt.Tables(0).Rows(0)("S2")) _
                        And CheckPINGPONG1(CStr(tmpDBP), dt.Tables(0).Rows(0)("DBP2"), dt.Tables(0).Rows(0)("S4"))) Then
                    PanelPingpong.BackColor = Color.Yellow
                    Exit Sub
                Else
                    PanelPingpong.BackColor = Color.Green
                End If
                If dt.Tables(0).Rows(0)("S6") = "" Then
                    If (CheckPINGPONG1(CStr(tmpFBS), dt.Tables(0).Rows(0)("FBS1"), dt.Tables(0).Rows(0)("S5"))) Then
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.Green
                        Exit Sub
                    End If
                Else
                    If (CheckPINGPONG1(CStr(tmpFBS), dt.Tables(0).Rows(0)("FBS1"), dt.Tables(0).Rows(0)("S5")) _
                       And CheckPINGPONG1(CStr(tmpFBS), dt.Tables(0).Rows(0)("FBS2"), dt.Tables(0).Rows(0)("S6"))) Then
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

    ''' <summary>
    ''' Above age 5 it shows a computed BMI. At age 5 or below it looks up a level in l_bwh_chart by
    ''' sex, height and weight. The label is cleared when inputs are zero or unparsable, or when no
    ''' chart row matches.
    ''' </summary>
    Private Sub BMI()
        Dim dblBMI As Double = 0
        Dim tmpHeightM As Integer = 0
        Dim strLevel As String = ""
        Dim dt As DataSet
        If tmpAge > 5 Then
            ' CType throws on non-numeric text, while a zero weight or height only clears the
            ' label.
            If (CType(txtWEIGHT.Text, Integer) > 0 And CType(txtHEIGHT.Text, Integer) > 0) Then
                tmpHeightM = (CType(txtHEIGHT.Text, Integer) / 100)
                ' Height is taken in centimetres: 70 kg at 170 cm gives 70 / (1.7 × 1.7) ≈ 24.22.
                Dim dbl As Double = CInt(txtWEIGHT.Text) / (CInt(txtHEIGHT.Text) / 100 * (CInt(txtHEIGHT.Text) / 100))
                ' Assigning the formatted string back to a Double rounds to one decimal before the
                ' threshold test. For example, 72 kg at 170 cm is 24.91, stored as 24.9, which is
                ' not above 24.9 and shows blue, while 24.96 becomes 25.0 and shows crimson.
                dblBMI = dbl.ToString("0.0")
                Label94.Text = "(BMI = " & dblBMI.ToString("0.0") & ")"
                If (dblBMI > 24.9) Then
                    Label94.ForeColor = Color.Crimson
                Else
                    Label94.ForeColor = Color.Blue
                End If
            Else
                Label94.ForeColor = Color.Blue
                Label94.Text = ""
            End If
        Else
            Dim dblHeight As Double
            Dim dblWeight As Double
            ' TryParse uses the current culture. Empty or unparsable text clears the label instead
            ' of throwing.
            If Not (Double.TryParse(txtHEIGHT.Text, dblHeight) AndAlso Double.TryParse(txtWEIGHT.Text, dblWeight)) Then
                Label94.Text = ""
                Exit Sub
            End If
            ' Invariant formatting keeps a dot decimal separator in the SQL text on any machine
            ' culture, so 95.5 is sent as 95.5.
            Dim strHeight As String = dblHeight.ToString(System.Globalization.CultureInfo.InvariantCulture)
            Dim strWeight As String = dblWeight.ToString(System.Globalization.CultureInfo.InvariantCulture)
            ' The weight range is open below and closed above: a row with WEIGHT_MIN 14 and
            ' WEIGHT_MAX 16 matches 16 but not 14. HEIGHT is compared for equality, so the height
            ' must equal a chart entry rather than fall within a band. Only the first matching row
            ' is used.
            dt = ClsBusiness.Lc_Business.SELECT_TABLE("NLEVEL", "l_bwh_chart", " WHERE SEX = '" & tmpSex & "' AND HEIGHT = '" & strHeight & _
                                          "' AND (WEIGHT_MIN < " & strWeight & " AND WEIGHT_MAX >= " & strWeight & ") ")
            If (dt.Tables(0).Rows.Count > 0) Then
                strLevel = CType(dt.Tables(0).Rows(0).Item("NLEVEL"), String)
                ' Levels 1 to 6 show thin, rather thin, proportionate, plump, rather fat and fat.
                ' Only level 3 is blue, and any unexpected level shows the fat label.
                Select Case strLevel
                    Case "1"
                        Label94.Text = "ผอม"
                        Label94.ForeColor = Color.Crimson
                    Case "2"
                        Label94.Text = "ค่อนข้างผอม"
                        Label94.ForeColor = Color.Crimson
                    Case "3"
                        Label94.Text = "สมส่วน"
                        Label94.ForeColor = Color.Blue
                    Case "4"
                        Label94.Text = "ท้วม"
                        Label94.ForeColor = Color.Crimson
                    Case "5"
                        Label94.Text = "ค่อนข้างอ้วน"
                        Label94.ForeColor = Color.Crimson
                    Case "6"
                        Label94.Text = "อ้วน"
                        Label94.ForeColor = Color.Crimson
                    Case Else
                        Label94.Text = "อ้วน"
                        Label94.ForeColor = Color.Crimson
                End Select
            Else
                Label94.Text = ""
            End If
        End If
    End Sub


    ''' <summary>
    ''' Enter moves focus along txtPI, txtHI, txtOPER and txtBTEMP, and other keys keep their
    ''' default handling. Any exception in these handlers is discarded.
    ''' </summary>
    Private Sub txtPI_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPI.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtHI.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtHI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHI.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtOPER.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtOPER_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtOPER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtBTEMP.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Sets vCID, cCardID and pPID, then shows frmNHSOcheckPID modally, so CardSearch runs only
    ''' after the dialog closes. vCID and pPID are cleared afterwards while cCardID keeps lblINSID's
    ''' text, so CheckPingPong's DMHT query reads an empty pPID until something sets it again.
    ''' </summary>
    Private Sub cmdRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRight.Click
        vCID = tmpCID
        cCardID = lblINSID.Text
        pPID = tmpPID
        Dim frmR As New frmNHSOcheckPID
        frmR.ShowDialog()
        CardSearch()
        vCID = ""
        pPID = ""
        txtCHIEFCOMP.Select()
    End Sub


End Class
