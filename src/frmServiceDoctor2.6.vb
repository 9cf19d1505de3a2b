' Fills in the screening indicators on a service form from what the user has typed and from lookup
' tables read through ClsBusiness.Lc_Business. These are a BMI or weight-for-height label, a
' coloured pingpong panel driven by blood pressure and blood sugar, a memo popup and a
' drug-allergy banner. Every query is a WHERE string built by concatenation, with each typed or
' stored value first passed through EscapeSqlText. The methods read the form fields tmpAge, tmpSex
' and tmpPID alongside text boxes, so those fields must be set before the methods run;
' DrugAllergySearch writes tmpDrugAllergy for other code on the form. CheckPingPong takes its
' blood sugar from rows already listed in ListView9, so it reflects only what that list holds when
' it is called.
Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

#Region "Member"
#End Region
    ''' <summary>
    ''' Prepares a value for embedding inside a single-quoted SQL literal by doubling each backslash
    ''' and each single quote, so O'Neil becomes O''Neil. Nothing is returned as an empty string
    ''' rather than raising, so callers can concatenate the result directly.
    ''' </summary>
    Private Function EscapeSqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
    ''' <summary>
    ''' Shows a weight status in Label94. Above age 5 it computes BMI from txtWEIGHT and txtHEIGHT;
    ''' height is divided by 100, so it is expected in centimetres. At age 5 or under it looks up a
    ''' level in l_bwh_chart instead.
    ''' </summary>
    Private Sub BMI()
        Dim iBMI As Double = 0.0
        Dim WeightHeight As Integer = 0
        Dim tmpNLEVEL As String = ""
        Dim ds As DataSet
        If tmpAge > 5 Then
            ' Both boxes are converted with CInt, so non-numeric text throws. And evaluates both
            ' sides, so both boxes must parse even when the first one is zero. A zero in either
            ' box clears the label.
            If CInt(txtWEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) > 0 Then
                WeightHeight = CInt(txtHEIGHT.Text) / 100
                ' Weight 70 and height 170 give 70 / (1.7 * 1.7) = 70 / 2.89, which is about
                ' 24.22.
                iBMI = CInt(txtWEIGHT.Text) / ((CInt(txtHEIGHT.Text) / 100) * (CInt(txtHEIGHT.Text) / 100))
                ' Formatting to one decimal and assigning the string back to a Double rounds iBMI,
                ' so 24.22 becomes 24.2 and stays blue. Weight 80 at the same height gives 27.68,
                ' which rounds to 27.7; that is above 24.9, so the label turns crimson.
                iBMI = iBMI.ToString("0.0")
                Label94.Text = "(BMI = " & iBMI.ToString("0.0") & ")"
                If iBMI > 24.9 Then
                    Label94.ForeColor = Color.Crimson
                Else
                    Label94.ForeColor = Color.Blue
                End If
            Else
                Label94.ForeColor = Color.Blue
                Label94.Text = ""
            End If
        Else
            '' get bwh_chart
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("NLEVEL", "l_bwh_chart", " WHERE SEX = '" & EscapeSqlText(tmpSex) & "' AND HEIGHT = '" & EscapeSqlText(txtHEIGHT.Text) & "' AND (WEIGHT_MIN < '" & EscapeSqlText(txtWEIGHT.Text) & "' AND WEIGHT_MAX >= '" & EscapeSqlText(txtWEIGHT.Text) & "') ")
            ' The chart row must match sex and height exactly and satisfy WEIGHT_MIN < weight <=
            ' WEIGHT_MAX, so a weight equal to a band's minimum falls into the band below. With no
            ' matching row the label is cleared.
            If ds.Tables(0).Rows.Count > 0 Then
                tmpNLEVEL = ds.Tables(0).Rows(0)("NLEVEL")
                ' Levels 1 to 6 each set their own label text, and only level 3 is shown in blue.
                ' Any other NLEVEL value reuses level 6's text and colour.
                Select Case tmpNLEVEL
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
    ''' Colours PanelPingpong by testing readings against tiers in l_pingpong_config, each keyed by
    ''' TYPE, and stops at the first tier that matches. Every tier test goes through CheckPINGPONG1,
    ''' which is given a reading plus one limit column and one S column from the config row.
    ''' </summary>
    Private Sub CheckPingPong()
        Dim ds, ds2, ds4, ds8 As DataSet
        Dim iSBP, iDBP, tmpFBS As Double
        iSBP = 0.0 'SBP
        iDBP = 0.0 'DBP
        tmpFBS = 0.0
        '070001 น้ำตาลจาก CCHP
        '070003 น้ำตาลจากเจาะเลือด

        For i As Integer = 0 To ListView9.Items.Count - 1
            ' Column 0 holds the item code and column 5 the result. If several rows carry either
            ' code the last one wins, and with none tmpFBS stays 0.0. The text is converted
            ' implicitly to Double, so a non-numeric result throws.
            Dim code As String = ListView9.Items(i).SubItems(0).Text
            If code = "070001" Or code = "070003" Then
                tmpFBS = ListView9.Items(i).SubItems(5).Text
            End If
        Next
        ' TYPE 7 holds a comma-separated DIAGCODE list. Escaping happens before commas are
        ' replaced, so E11,E12 becomes IN('E11','E12').
        ds8 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '7'")
        If ds8.Tables(0).Rows.Count > 0 Then
            Dim DIAGCODE As String = ds8.Tables(0).Rows(0)("DIAGCODE")
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic", " WHERE PID = '" & EscapeSqlText(txtPID.Text) & "' AND CHRONIC IN('" & EscapeSqlText(DIAGCODE).Replace(",", "','") & "') AND TYPEDISCH = '03' AND STATUS_AF <> '8' GROUP BY PID ")
            ' A matching chronic record with TYPEDISCH 03 and STATUS_AF not 8 paints the panel
            ' black and ends the check before any reading is needed. This lookup uses txtPID.Text,
            ' while the DM/HT lookup below uses tmpPID.
            If ds.Tables(0).Rows.Count > 0 Then
                '' mark as DM สีดำ
                PanelPingpong.BackColor = Color.Black
                Label95.ForeColor = Color.White
                Exit Sub
            End If
        End If
        ' Both first readings must be positive, or the method returns with the panel unchanged. A
        ' positive second reading is averaged in: SBP 140 and 130 give 135. Using / on integers
        ' yields a Double, so 141 and 130 give 135.5.
        If CInt(txtSBP.Text) > 0 And CInt(txtDBP.Text) > 0 Then
            If CInt(txtSBP2.Text) > 0 Then
                iSBP = (CInt(txtSBP.Text) + CInt(txtSBP2.Text)) / 2
            Else
                iSBP = CInt(txtSBP.Text)
            End If
            If CInt(txtDBP2.Text) > 0 Then
                iDBP = (CInt(txtDBP.Text) + CInt(txtDBP2.Text)) / 2
            Else
                iDBP = CInt(txtDBP.Text)
            End If
        Else
            '' ไม่ต้องทำ
            Exit Sub
        End If

        ' Whether the patient has any chronic condition with DMHT = 'Y' picks the branch. If there
        ' is none, only the TYPE 2 tier is tested; otherwise tiers 6, 5 and 4 are tried in that
        ' order.
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic A JOIN l_chronic B ON(A.CHRONIC = B.CODE)", " WHERE PID = '" & EscapeSqlText(tmpPID) & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' AND DMHT = 'Y'")
        If ds2.Tables(0).Rows.Count = 0 Then
            ''ไม่เป็น dm, ht
            ''--- < 60
            ds4 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '2'")
            ' If no TYPE 2 row exists the panel keeps its previous colour.
            If ds4.Tables(0).Rows.Count > 0 Then
                ' For each reading, an empty second S column means only the first limit is tested;
                ' otherwise both must pass. And does not short-circuit, so CheckPINGPONG1 runs for
                ' both halves. SBP is paired with S1/S3, DBP with S2/S4 and FBS with S5/S6, and a
                ' hit on any of them paints the panel lime and returns.
                If ds4.Tables(0).Rows(0)("S3") = "" Then
                    ''CHECK S1+S2
                    If CheckPINGPONG1(iSBP, ds4.Tables(0).Rows(0)("SBP1"), ds4.Tables(0).Rows(0)("S1")) Then
                        ''Ping
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    End If
                Else
                    ''CHECK S1+S2 AND S3+S4
                    If CheckPINGPONG1(iSBP, ds4.Tables(0).Rows(0)("SBP1"), ds4.Tables(0).Rows(0)("S1")) And CheckPINGPONG1(iSBP, ds4.Tables(0).Rows(0)("SBP2"), ds4.Tables(0).Rows(0)("S3")) Then
                        ''Ping
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    End If
                End If
                If ds4.Tables(0).Rows(0)("S4") = "" Then
                    ''CHECK S1+S2
                    If CheckPINGPONG1(iDBP, ds4.Tables(0).Rows(0)("DBP1"), ds4.Tables(0).Rows(0)("S2")) Then
                        ''Ping
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    End If
                Else
                    ''CHECK S1+S2 AND S3+S4
                    If CheckPINGPONG1(iDBP, ds4.Tables(0).Rows(0)("DBP1"), ds4.Tables(0).Rows(0)("S2")) And CheckPINGPONG1(iDBP, ds4.Tables(0).Rows(0)("DBP2"), ds4.Tables(0).Rows(0)("S4")) Then
                        ''Ping
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    End If
                End If
                ' The blood sugar test always ends this branch: lime on a hit and white otherwise.
                ' A patient who misses every TYPE 2 test therefore ends with a white panel.
                If ds4.Tables(0).Rows(0)("S6") = "" Then
                    ''CHECK S5
                    If CheckPINGPONG1(tmpFBS, ds4.Tables(0).Rows(0)("FBS1"), ds4.Tables(0).Rows(0)("S5")) Then
                        ''Ping
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    Else
                        PanelPingpong.BackColor = Color.White
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    End If
                Else
                    ''CHECK S5 AND S6
                    If CheckPINGPONG1(tmpFBS, ds4.Tables(0).Rows(0)("FBS1"), ds4.Tables(0).Rows(0)("S5")) And CheckPINGPONG1(tmpFBS, ds4.Tables(0).Rows(0)("FBS2"), ds4.Tables(0).Rows(0)("S6")) Then
                        ''Ping
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    Else
                        PanelPingpong.BackColor = Color.White
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    End If
                End If
            Else
                '' ไม่เป็น DM HT
            End If
        Else
            ''จะเช็คว่าอายุมากกว่าหรือหรือเท่ากับ 60 ปีไหม
            ds4 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '6'")
            ' TYPE 6 is tried first and paints light pink on any hit, using the same column
            ' pairing and empty-S rule as the TYPE 2 checks.
            If ds4.Tables(0).Rows.Count > 0 Then
                If ds4.Tables(0).Rows(0)("S3") = "" Then
                    If CheckPINGPONG1(iSBP, ds4.Tables(0).Rows(0)("SBP1"), ds4.Tables(0).Rows(0)("S1")) Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    End If
                Else
                    ''CHECK S1+S2 AND S3+S4
                    If CheckPINGPONG1(iSBP, ds4.Tables(0).Rows(0)("SBP1"), ds4.Tables(0).Rows(0)("S1")) And CheckPINGPONG1(iSBP, ds4.Tables(0).Rows(0)("SBP2"), ds4.Tables(0).Rows(0)("S3")) Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    End If
                End If
                If ds4.Tables(0).Rows(0)("S4") = "" Then
                    If CheckPINGPONG1(iDBP, ds4.Tables(0).Rows(0)("DBP1"), ds4.Tables(0).Rows(0)("S2")) Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    End If
                Else
                    ''CHECK S1+S2 AND S3+S4
                    If CheckPINGPONG1(iDBP, ds4.Tables(0).Rows(0)("DBP1"), ds4.Tables(0).Rows(0)("S2")) And CheckPINGPONG1(iDBP, ds4.Tables(0).Rows(0)("DBP2"), ds4.Tables(0).Rows(0)("S4")) Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    End If
                End If
            End If
            If ds4.Tables(0).Rows(0)("S6") = "" Then
                ''CHECK S5
                If CheckPINGPONG1(tmpFBS, ds4.Tables(0).Rows(0)("FBS1"), ds4.Tables(0).Rows(0)("S5")) Then
                    PanelPingpong.BackColor = Color.LightPink
                    Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                End If
            Else
                ''CHECK S5 AND S6
                If CheckPINGPONG1(tmpFBS, ds4.Tables(0).Rows(0)("FBS1"), ds4.Tables(0).Rows(0)("S5")) And CheckPINGPONG1(tmpFBS, ds4.Tables(0).Rows(0)("FBS2"), ds4.Tables(0).Rows(0)("S6")) Then
                    PanelPingpong.BackColor = Color.LightPink
                    Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                End If
            End If
            '---------------------------------------------------------------------
            ds4 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '5'")
            ' TYPE 5 is reached only when no TYPE 6 test passed. It uses the same column pattern
            ' and paints the panel orange.
            If ds4.Tables(0).Rows.Count > 0 Then
                If ds4.Tables(0).Rows(0)("S3") = "" Then
                    If CheckPINGPONG1(iSBP, ds4.Tables(0).Rows(0)("SBP1"), ds4.Tables(0).Rows(0)("S1")) Then
                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    End If
                Else
                    ''CHECK S1+S2 AND S3+S4
                    If CheckPINGPONG1(iSBP, ds4.Tables(0).Rows(0)("SBP1"), ds4.Tables(0).Rows(0)("S1")) And CheckPINGPONG1(iSBP, ds4.Tables(0).Rows(0)("SBP2"), ds4.Tables(0).Rows(0)("S3")) Then
                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    End If
                End If
                If ds4.Tables(0).Rows(0)("S4") = "" Then
                    If CheckPINGPONG1(iDBP, ds4.Tables(0).Rows(0)("DBP1"), ds4.Tables(0).Rows(0)("S2")) Then
                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    End If
                Else
                    ''CHECK S1+S2 AND S3+S4
                    If CheckPINGPONG1(iDBP, ds4.Tables(0).Rows(0)("DBP1"), ds4.Tables(0).Rows(0)("S2")) And CheckPINGPONG1(iDBP, ds4.Tables(0).Rows(0)("DBP2"), ds4.Tables(0).Rows(0)("S4")) Then
                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    End If
                End If
            End If
            '------------------------------------------------------------------
            If ds4.Tables(0).Rows(0)("S6") = "" Then
                ''CHECK S5
                If CheckPINGPONG1(tmpFBS, ds4.Tables(0).Rows(0)("FBS1"), ds4.Tables(0).Rows(0)("S5")) Then
                    PanelPingpong.BackColor = Color.Orange
                    Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                End If
            Else
                ''CHECK S5 AND S6
                If CheckPINGPONG1(tmpFBS, ds4.Tables(0).Rows(0)("FBS1"), ds4.Tables(0).Rows(0)("S5")) And CheckPINGPONG1(tmpFBS, ds4.Tables(0).Rows(0)("FBS2"), ds4.Tables(0).Rows(0)("S6")) Then
                    PanelPingpong.BackColor = Color.Orange
                    Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                End If
            End If
            ''--- < 160
            ds4 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '4'")
            ' TYPE 4 is the last tier, and a hit paints yellow and returns. On a systolic miss the
            ' panel is set green, so a later diastolic or sugar hit can still turn it yellow.
            If ds4.Tables(0).Rows.Count > 0 Then
                If ds4.Tables(0).Rows(0)("S3") = "" Then
                    ''CHECK S1+S2
                    If CheckPINGPONG1(iSBP, ds4.Tables(0).Rows(0)("SBP1"), ds4.Tables(0).Rows(0)("S1")) Then
                        ''Ping
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    Else
                        ''NORMAL
                        PanelPingpong.BackColor = Color.Green
                    End If
                Else
                    ''CHECK S1+S2 AND S3+S4
                    If CheckPINGPONG1(iSBP, ds4.Tables(0).Rows(0)("SBP1"), ds4.Tables(0).Rows(0)("S1")) And CheckPINGPONG1(iSBP, ds4.Tables(0).Rows(0)("SBP2"), ds4.Tables(0).Rows(0)("S3")) Then
                        ''Ping
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    Else
                        ''NORMAL
                        PanelPingpong.BackColor = Color.Green
                    End If
                End If
                ' With S4 empty, a diastolic miss sets no colour, leaving whatever the systolic
                ' step chose.
                If ds4.Tables(0).Rows(0)("S4") = "" Then
                    ''CHECK S1+S2
                    If CheckPINGPONG1(iDBP, ds4.Tables(0).Rows(0)("DBP1"), ds4.Tables(0).Rows(0)("S2")) Then
                        ''Ping
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    End If
                Else
                    ''CHECK S1+S2 AND S3+S4
                    If CheckPINGPONG1(iDBP, ds4.Tables(0).Rows(0)("DBP1"), ds4.Tables(0).Rows(0)("S2")) And CheckPINGPONG1(iDBP, ds4.Tables(0).Rows(0)("DBP2"), ds4.Tables(0).Rows(0)("S4")) Then
                        ''Ping
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    Else
                        ''NORMAL
                        PanelPingpong.BackColor = Color.Green
                    End If
                End If
                ' The sugar test ends the tier walk either way, painting yellow on a hit and green
                ' otherwise.
                If ds4.Tables(0).Rows(0)("S6") = "" Then
                    ''CHECK S5
                    If CheckPINGPONG1(tmpFBS, ds4.Tables(0).Rows(0)("FBS1"), ds4.Tables(0).Rows(0)("S5")) Then
                        ''Ping
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    Else
                        ''NORMAL
                        PanelPingpong.BackColor = Color.Green
                        Exit Sub
                    End If
                Else
                    ''CHECK S5 AND S6
                    If CheckPINGPONG1(tmpFBS, ds4.Tables(0).Rows(0)("FBS1"), ds4.Tables(0).Rows(0)("S5")) And CheckPINGPONG1(tmpFBS, ds4.Tables(0).Rows(0)("FBS2"), ds4.Tables(0).Rows(0)("S6")) Then
                        ''Ping
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub '' เพราะพ้นเกณฑ์แล้ว
                    Else
                        ''NORMAL
                        PanelPingpong.BackColor = Color.Green
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens frmServiceMemo as a modal dialog when the n_parent_name row for the PID in txtPID has
    ''' a memo. IFNULL treats a NULL memo like an empty one, so only non-blank memos trigger the
    ''' dialog. ShowDialog blocks the caller until the memo form closes.
    ''' </summary>
    Private Sub CheckMemmo()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "n_parent_name", "WHERE PID = '" & EscapeSqlText(txtPID.Text) & "' AND IFNULL(MEMMO,'') <> '' ")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim frm As New frmServiceMemo
            frm.ShowDialog()
        End If

    End Sub
    Private Sub DrugAllergySearch()
        ' Sets the allergy banner from m_drugallergy rows for tmpPID. Any row turns it crimson and
        ' sets tmpDrugAllergy to True; none turns it sea green and sets it to False. Only the row
        ' count is used, so the ORDER BY does not change the outcome.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_drugallergy", "WHERE PID = '" & EscapeSqlText(tmpPID) & "' ORDER BY ROWID DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            lblDrugAllergy.BackColor = Color.Crimson
            lblDrugAllergy.Text = "มีประวัติแพ้ยาหรือการแพ้อื่นๆ (คลิกเพื่อดู)"
            tmpDrugAllergy = True
        Else
            lblDrugAllergy.BackColor = Color.SeaGreen
            lblDrugAllergy.Text = "ไม่มีประวัติแพ้ยาหรือการแพ้อื่นๆ"
            tmpDrugAllergy = False
        End If
        ' A remark row in n_drugallergy_remark for txtPID makes the banner visible. Nothing here
        ' hides the banner, so without a remark it keeps whatever visibility it already had.
        Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("n_drugallergy_remark", " WHERE PID = '" & EscapeSqlText(txtPID.Text) & "'")
        If ds2.Tables(0).Rows.Count > 0 Then
            lblDrugAllergy.Visible = True
        End If
    End Sub
End Class
