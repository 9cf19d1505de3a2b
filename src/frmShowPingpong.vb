''' <summary>
''' Shows a patient's chronic-disease follow-up visits from m_chronicfu in a ListView and, on
''' refresh, re-grades each visit into a SCREEN_TYPE tier. Load builds the columns and calls
''' Showdata, which queries the visits newest first and hands them to DisplayData to render one row
''' per visit, with an icon chosen by SCREEN_TYPE. cmdRefresh_Click first copies FBS and HbA1c lab
''' results from m_labfu into the visits. CheckPingpong then resets the patient's visits to tier 3,
''' applies the l_pingpong_config rules for tiers 7, 6, 5 and 4 in that order, and calls Showdata so
''' the icons show the new tiers. The listing filters on pingpongPID, while the updates filter on
''' pPID.
''' </summary>
Public Class frmShowPingpong

    Private Sub frmShowPingpong_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With ListView1
            ' The first column carries only the SCREEN_TYPE icon. ROWID and DATE_SERV get width 0,
            ' so they travel with each row without being seen. DisplayData must add subitems in
            ' exactly this column order.
            .Columns.Add("", 30, HorizontalAlignment.Center)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ติดตาม", 100, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 80, HorizontalAlignment.Center)
            .Columns.Add("เส้นรอบเอว", 80, HorizontalAlignment.Center)
            .Columns.Add("BP", 80, HorizontalAlignment.Center)
            .Columns.Add("ตรวจเท้า", 120, HorizontalAlignment.Center)
            .Columns.Add("ตรวจตา", 120, HorizontalAlignment.Center)
            .Columns.Add("ระดับน้ำตาล", 120, HorizontalAlignment.Center)
            .Columns.Add("HBA1C", 120, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True


        Showdata()
    End Sub

    ''' <summary>
    ''' Reloads the list for the patient in pingpongPID, skipping rows whose STATUS_AF is '8',
    ''' newest DATE_SERV first. With no rows it only clears the list; otherwise DisplayData clears
    ''' and refills it.
    ''' </summary>
    Private Sub Showdata()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "  m_chronicfu ", " WHERE PID = '" & pingpongPID & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds) 'แสดงรายการประวัติผู้ป่วย
        Else
            ListView1.Items.Clear()
        End If
    End Sub
    'แสดง detail ผู้ป่วย
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim data_arr() As String = Nothing 'ข้อมูลเก่าที่ถูกบันทึกด้วยการต่อสตริง
        Dim pResult As String = ""
        Dim pUnit As String = ""


        ListView1.SmallImageList = ImageList1

        Try

            ' Each DataRow becomes one ListViewItem with empty text and a tier icon. Every branch
            ' below adds exactly one subitem, so the 12 subitems stay aligned with the 12 columns
            ' after the icon column. BeginUpdate suspends repainting until EndUpdate after the
            ' loop.
            ListView1.Items.Clear() 'เคลียร์รายการ
            ListView1.BeginUpdate() 'หยุดการอัพเดท เพื่อให้เร็วขึ้น

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                Dim dr As DataRow = ds.Tables(0).Rows(i)

                'ข้อมูลเก่า นำมาแสดงผล
                Dim l_items As ListViewItem
                ' SCREEN_TYPE '1' to '7' picks image n-1 from ImageList1, e.g. '6' shows image 5.
                ' A null or any other value falls back to image 2, which is also the icon for '3',
                ' the value CheckPingpong resets rows to.
                If Not IsDBNull(dr("SCREEN_TYPE")) Then
                    If dr("SCREEN_TYPE") = "7" Then
                        l_items = ListView1.Items.Add("", 6)
                    ElseIf dr("SCREEN_TYPE") = "6" Then
                        l_items = ListView1.Items.Add("", 5)
                    ElseIf dr("SCREEN_TYPE") = "5" Then
                        l_items = ListView1.Items.Add("", 4)
                    ElseIf dr("SCREEN_TYPE") = "4" Then
                        l_items = ListView1.Items.Add("", 3)
                    ElseIf dr("SCREEN_TYPE") = "3" Then
                        l_items = ListView1.Items.Add("", 2)
                    ElseIf dr("SCREEN_TYPE") = "2" Then
                        l_items = ListView1.Items.Add("", 1)
                    ElseIf dr("SCREEN_TYPE") = "1" Then
                        l_items = ListView1.Items.Add("", 0)
                    Else
                        l_items = ListView1.Items.Add("", 2)
                    End If
                Else
                    l_items = ListView1.Items.Add("", 2)
                End If

                l_items.SubItems.Add(dr("ROWID")) 'ไม่มีการแสดงผล
                If Not IsDBNull(dr("DATE_SERV")) Then
                    l_items.SubItems.Add(dr("DATE_SERV"))

                    ' DATE_SERV is read as an 8-character yyyyMMdd string, and its first four
                    ' characters plus 543 give the shown year. For 20230115, "2023" + 543 yields
                    ' 2566, which is joined with "0115" into 25660115 and shown as 15, the current
                    ' culture's month abbreviation, and 2566. A shorter or non-numeric value
                    ' throws and lands in the Catch.
                    l_items.SubItems.Add(Date.ParseExact((dr("DATE_SERV").ToString.Substring(0, 4) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    pResult = Date.ParseExact((dr("DATE_SERV").ToString.Substring(0, 4) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")

                Else
                    l_items.SubItems.Add("") 'ไม่มีการแสดงผล
                    l_items.SubItems.Add("") 'ไม่มีการแสดงผล

                End If
                ' Measurements are shown as stored. A null shows the Thai not-recorded text
                ' instead, so the column count stays fixed.
                If Not IsDBNull(dr("WEIGHT")) Then l_items.SubItems.Add(dr("WEIGHT"))
                If IsDBNull(dr("WEIGHT")) Then l_items.SubItems.Add("ไม่บันทึก") 'ไม่มีการแสดงผล
                If Not IsDBNull(dr("HEIGHT")) Then l_items.SubItems.Add(dr("HEIGHT"))
                If IsDBNull(dr("HEIGHT")) Then l_items.SubItems.Add("ไม่บันทึก") 'ไม่มีการแสดงผล
                If Not IsDBNull(dr("WAIST_CM")) Then l_items.SubItems.Add(dr("WAIST_CM"))
                If IsDBNull(dr("WAIST_CM")) Then l_items.SubItems.Add("ไม่บันทึก") 'ไม่มีการแสดงผล
                ' Blood pressure shows as SBP/DBP, e.g. 130/80, only when both parts exist. If
                ' either is null, the cell shows the not-recorded text.
                If Not IsDBNull(dr("SBP")) And Not IsDBNull(dr("DBP")) Then
                    l_items.SubItems.Add(dr("SBP") & "/" & dr("DBP"))

                Else
                    l_items.SubItems.Add("ไม่บันทึก") 'ไม่มีการแสดงผล
                End If

                ' FOOT codes 1, 2, 3 and 9 map to Thai labels for normal, not examined, abnormal
                ' and unknown. Any other code leaves the cell blank, while null shows not
                ' recorded.
                If Not IsDBNull(dr("FOOT")) Then
                    If dr("FOOT") = "1" Then
                        l_items.SubItems.Add("ปกติ")
                    ElseIf dr("FOOT") = "2" Then
                        l_items.SubItems.Add("ไม่ตรวจ")
                    ElseIf dr("FOOT") = "3" Then
                        l_items.SubItems.Add("ไม่ปกติ")
                    ElseIf dr("FOOT") = "9" Then
                        l_items.SubItems.Add("ไม่ทราบ")
                    Else
                        l_items.SubItems.Add("") 'ไม่มีการแสดงผล
                    End If
                Else
                    l_items.SubItems.Add("ไม่บันทึก") 'ไม่มีการแสดงผล
                End If


                ' RETINA codes 1 to 4 combine normal or abnormal with the instrument (Scope or
                ' Camera), 8 is not examined and 9 is unknown. Other codes give a blank cell, and
                ' null gives not recorded.
                If Not IsDBNull(dr("RETINA")) Then
                    If dr("RETINA") = "1" Then
                        l_items.SubItems.Add("ปกติ (Scope)")
                    ElseIf dr("RETINA") = "2" Then
                        l_items.SubItems.Add("ปกติ (Camera)")
                    ElseIf dr("RETINA") = "3" Then
                        l_items.SubItems.Add("ผิดปกติ (Scope)")
                    ElseIf dr("RETINA") = "4" Then
                        l_items.SubItems.Add("ผิดปกติ (Camera)")
                    ElseIf dr("RETINA") = "8" Then
                        l_items.SubItems.Add("ไม่ตรวจ")
                    ElseIf dr("RETINA") = "9" Then
                        l_items.SubItems.Add("ไม่ทราบ")
                    Else
                        l_items.SubItems.Add("")
                    End If
                Else
                    l_items.SubItems.Add("ไม่บันทึก")
                End If


                ' A null lab value reads as not examined rather than not recorded, unlike the
                ' measurements above.
                If Not IsDBNull(dr("FBS")) Then l_items.SubItems.Add(dr("FBS"))
                If IsDBNull(dr("FBS")) Then l_items.SubItems.Add("ไม่ตรวจ") 'ไม่มีการแสดงผล

                If Not IsDBNull(dr("HA1C")) Then l_items.SubItems.Add(dr("HA1C"))
                If IsDBNull(dr("HA1C")) Then l_items.SubItems.Add("ไม่ตรวจ") 'ไม่มีการแสดงผล

                ' The provider code is turned into a name by one SELECT_NAME_PROVIDER call per
                ' row.
                If Not IsDBNull(dr("PROVIDER")) Then l_items.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(CStr(dr("PROVIDER"))))
                If IsDBNull(dr("PROVIDER")) Then l_items.SubItems.Add("ไม่บันทึก")

                ' Even rows get a MintCream stripe. The STATUS_AF check runs after it, so a row
                ' with STATUS_AF 0 is orange whatever its position.
                If l_items.Index Mod 2 = 0 Then l_items.BackColor = Color.MintCream
                If dr("STATUS_AF") = 0 Then l_items.BackColor = Color.Orange

            Next
            ListView1.EndUpdate() 'แสดงผลการบันทึก


        Catch ex As Exception
            ' Any failure while building rows, such as a malformed DATE_SERV, is reported in a
            ' message box, and the rows added so far stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Before re-grading, copies lab results into the follow-up rows joined on SEQ: tests '03' or
    ''' '01' fill FBS, and test '0531601' fills HA1C. Only positive results whose lab row STATUS_AF
    ''' is not '8' are copied, and only for the patient in pPID. The tier rules in CheckPingpong
    ''' read these copied values.
    ''' </summary>
    Private Sub cmdRefresh_Click(sender As System.Object, e As System.EventArgs) Handles cmdRefresh.Click
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_labfu A JOIN  m_chronicfu B ON(A.SEQ = B.SEQ) ", "B.FBS = A.LABRESULT", "  (LABTEST = '03' OR LABTEST = '01') AND IFNULL(LABRESULT,0) > 0 AND A.STATUS_AF <> '8' AND B.PID = '" & pPID & "' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_labfu A JOIN  m_chronicfu B ON(A.SEQ = B.SEQ) ", "B.HA1C = A.LABRESULT", "  (LABTEST = '0531601') AND IFNULL(LABRESULT,0) > 0 AND A.STATUS_AF <> '8'  AND B.PID = '" & pPID & "' ")
        CheckPingpong()

    End Sub
    ''' <summary>
    ''' Order matters here. Every row is reset to '3' first, and tiers 6, 5 and 4 only update rows
    ''' still at '3'. A row caught by an earlier tier (7, then 6, then 5) therefore keeps that tier,
    ''' and later rules cannot replace it.
    ''' </summary>
    Private Sub CheckPingpong()

        'กำหนดให้เป็น หน้าจอปกติ
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("  m_chronicfu ", " SCREEN_TYPE = '3' ", "  PID = '" & pPID & "' ")

        '1.ตรวจว่าเป็นผู้ป่วย เบาหวาน ความดัน
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '7'")
        If ds.Tables(0).Rows.Count > 0 Then
            ' Only the first TYPE '7' config row is used. DIAGCODE is a comma list: replacing each
            ' comma with ',' and wrapping the result in quotes turns A,B into IN('A','B').
            Dim DIAGCODE As String = CStr(ds.Tables(0).Rows(0)("DIAGCODE"))

            Dim str7 As String = DIAGCODE.Replace(",", "','")

            ' Tier 7 marks every visit of a patient who has a listed chronic diagnosis with
            ' TYPEDISCH '03' made on or before the visit date. It needs no SCREEN_TYPE filter
            ' because the reset has just set every row to '3'.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronic A JOIN  m_chronicfu B ON(A.PID = B.PID)", " SCREEN_TYPE = '7' ", "  CHRONIC IN('" & str7 & "' ) AND TYPEDISCH = '03' AND A.STATUS_AF <> '8' AND DATE_DIAG <= DATE_SERV AND B.PID = '" & pPID & "' ")

        End If

        'ติดตาม 6 เดือน
        Dim dsp6 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '6'")
        If dsp6.Tables(0).Rows.Count > 0 Then


            ' Each rule joins an operator column and a threshold column of the config row, e.g. S7
            ' '>=' with HBA1C1 7 gives "HA1C >=7". A non-empty second operator adds another bound,
            ' e.g. " AND HA1C <8", forming a range. Operators and thresholds go into the SQL
            ' exactly as stored.
            Dim S7 As String = "HA1C " & dsp6.Tables(0).Rows(0)("S7") & dsp6.Tables(0).Rows(0)("HBA1C1")
            Dim S8 As String = ""
            If dsp6.Tables(0).Rows(0)("S8") <> "" Then S8 = " AND HA1C " & dsp6.Tables(0).Rows(0)("S8") & dsp6.Tables(0).Rows(0)("HBA1C2")

            Dim S5 As String = "FBS " & dsp6.Tables(0).Rows(0)("S5") & dsp6.Tables(0).Rows(0)("FBS1")
            Dim S6 As String = ""
            If dsp6.Tables(0).Rows(0)("S6") <> "" Then S6 = " AND FBS  " & dsp6.Tables(0).Rows(0)("S6") & dsp6.Tables(0).Rows(0)("FBS2")
            If dsp6.Tables(0).Rows(0)("S8") <> "" Then S8 = " AND HA1C " & dsp6.Tables(0).Rows(0)("S8") & dsp6.Tables(0).Rows(0)("HBA1C2")

            Dim S1 As String = "SBP " & dsp6.Tables(0).Rows(0)("S1") & dsp6.Tables(0).Rows(0)("SBP1")
            Dim S2 As String = "DBP " & dsp6.Tables(0).Rows(0)("S2") & dsp6.Tables(0).Rows(0)("DBP1")
            Dim S3 As String = ""
            If dsp6.Tables(0).Rows(0)("S3") <> "" Then S3 = " AND SBP " & dsp6.Tables(0).Rows(0)("S3") & dsp6.Tables(0).Rows(0)("SBP2")
            Dim S4 As String = ""
            If dsp6.Tables(0).Rows(0)("S4") <> "" Then S4 = " AND DBP " & dsp6.Tables(0).Rows(0)("S4") & dsp6.Tables(0).Rows(0)("DBP2")
            ' A visit enters this tier if its HA1C, its FBS or its blood pressure falls in the
            ' configured range. HA1C and FBS must be non-empty, while the blood-pressure rule
            ' matches when either the SBP range or the DBP range holds.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", "SCREEN_TYPE = '6'", "(" & S7 & S8 & ") AND IFNULL(SCREEN_TYPE,'') = '3' AND IFNULL(HA1C,'') <> '' AND PID = '" & pPID & "'  ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", "SCREEN_TYPE = '6'", "(" & S5 & S6 & ") AND IFNULL(SCREEN_TYPE,'') = '3' AND IFNULL(FBS,'') <> '' AND PID = '" & pPID & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", "SCREEN_TYPE = '6'", "((" & S1 & S3 & ") OR (" & S2 & S4 & ")) AND IFNULL(SCREEN_TYPE,'')= '3' AND PID = '" & pPID & "'")

        End If
        'ติดตาม 2 เดือน
        Dim dsp2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '5'")
        If dsp2.Tables(0).Rows.Count > 0 Then


            ' Same construction as tier 6, read from the TYPE '5' row. It only reaches rows that
            ' tiers 7 and 6 left at '3'.
            Dim S7 As String = "HA1C " & dsp2.Tables(0).Rows(0)("S7") & dsp2.Tables(0).Rows(0)("HBA1C1")
            Dim S8 As String = ""
            If dsp2.Tables(0).Rows(0)("S8") <> "" Then S8 = " AND HA1C " & dsp2.Tables(0).Rows(0)("S8") & dsp2.Tables(0).Rows(0)("HBA1C2")

            Dim S5 As String = "FBS " & dsp2.Tables(0).Rows(0)("S5") & dsp2.Tables(0).Rows(0)("FBS1")
            Dim S6 As String = ""
            If dsp2.Tables(0).Rows(0)("S6") <> "" Then S6 = " AND FBS  " & dsp2.Tables(0).Rows(0)("S6") & dsp2.Tables(0).Rows(0)("FBS2")
            If dsp2.Tables(0).Rows(0)("S8") <> "" Then S8 = " AND HA1C " & dsp2.Tables(0).Rows(0)("S8") & dsp2.Tables(0).Rows(0)("HBA1C2")

            Dim S1 As String = "SBP " & dsp2.Tables(0).Rows(0)("S1") & dsp2.Tables(0).Rows(0)("SBP1")
            Dim S2 As String = "DBP " & dsp2.Tables(0).Rows(0)("S2") & dsp2.Tables(0).Rows(0)("DBP1")
            Dim S3 As String = ""
            If dsp2.Tables(0).Rows(0)("S3") <> "" Then S3 = " AND SBP " & dsp2.Tables(0).Rows(0)("S3") & dsp2.Tables(0).Rows(0)("SBP2")
            Dim S4 As String = ""
            If dsp2.Tables(0).Rows(0)("S4") <> "" Then S4 = " AND DBP " & dsp2.Tables(0).Rows(0)("S4") & dsp2.Tables(0).Rows(0)("DBP2")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", "SCREEN_TYPE = '5'", "(" & S7 & S8 & ") AND IFNULL(SCREEN_TYPE,'') = '3' AND IFNULL(HA1C,'') <> ''  AND PID = '" & pPID & "'  ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", "SCREEN_TYPE = '5'", "(" & S5 & S6 & ") AND IFNULL(SCREEN_TYPE,'') = '3' AND IFNULL(FBS,'') <> '' AND PID = '" & pPID & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", "SCREEN_TYPE = '5'", "((" & S1 & S3 & ") OR (" & S2 & S4 & ")) AND IFNULL(SCREEN_TYPE,'')= '3' AND PID = '" & pPID & "'")

        End If
        'ติดตาม 1 เดือน
        Dim dsp1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '4'")
        If dsp1.Tables(0).Rows.Count > 0 Then


            ' Tier 4 is applied last, so it only grades visits no earlier tier matched.
            Dim S7 As String = "HA1C " & dsp1.Tables(0).Rows(0)("S7") & dsp1.Tables(0).Rows(0)("HBA1C1")
            Dim S8 As String = ""
            If dsp1.Tables(0).Rows(0)("S8") <> "" Then S8 = " AND HA1C " & dsp1.Tables(0).Rows(0)("S8") & dsp1.Tables(0).Rows(0)("HBA1C2")

            Dim S5 As String = "FBS " & dsp1.Tables(0).Rows(0)("S5") & dsp1.Tables(0).Rows(0)("FBS1")
            Dim S6 As String = ""
            If dsp1.Tables(0).Rows(0)("S6") <> "" Then S6 = " AND FBS  " & dsp1.Tables(0).Rows(0)("S6") & dsp1.Tables(0).Rows(0)("FBS2")
            If dsp1.Tables(0).Rows(0)("S8") <> "" Then S8 = " AND HA1C " & dsp1.Tables(0).Rows(0)("S8") & dsp1.Tables(0).Rows(0)("HBA1C2")

            Dim S1 As String = "SBP " & dsp1.Tables(0).Rows(0)("S1") & dsp1.Tables(0).Rows(0)("SBP1")
            Dim S2 As String = "DBP " & dsp1.Tables(0).Rows(0)("S2") & dsp1.Tables(0).Rows(0)("DBP1")
            Dim S3 As String = ""
            If dsp1.Tables(0).Rows(0)("S3") <> "" Then S3 = " AND SBP " & dsp1.Tables(0).Rows(0)("S3") & dsp1.Tables(0).Rows(0)("SBP2")
            Dim S4 As String = ""
            If dsp1.Tables(0).Rows(0)("S4") <> "" Then S4 = " AND DBP " & dsp1.Tables(0).Rows(0)("S4") & dsp1.Tables(0).Rows(0)("DBP2")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", "SCREEN_TYPE = '4'", "(" & S7 & S8 & ") AND IFNULL(SCREEN_TYPE,'') = '3'  AND IFNULL(HA1C,'') <> ''  AND PID = '" & pPID & "'  ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", "SCREEN_TYPE = '4'", "(" & S5 & S6 & ") AND IFNULL(SCREEN_TYPE,'') = '3' AND IFNULL(FBS,'') <> '' AND PID = '" & pPID & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", "SCREEN_TYPE = '4'", "((" & S1 & S3 & ") OR (" & S2 & S4 & ")) AND IFNULL(SCREEN_TYPE,'')= '3' AND PID = '" & pPID & "'")
        End If


        ' Reloads the list so the new SCREEN_TYPE values show as icons.
        Showdata()

    End Sub

End Class
