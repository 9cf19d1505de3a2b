''' <summary>
''' Lets the user build a code from two picks in fixed lists. On load, the form reads the leading
''' characters of the global gICDSQL and fills ListView1 with the digit choices for that prefix. For
''' V98 and V99 it fills ListView2 directly instead. Clicking a row in ListView1 stores its digit in
''' tmpCodeA and refills ListView2 with a fixed activity list, and clicking a row in ListView2
''' writes gICD as gICDSQL followed by tmpCodeA and the second digit. The ListView1 pick must
''' therefore come before the ListView2 pick for its digit to be included, while DisplayData is a
''' separate path that loads ListView2 from the first table of a DataSet.
''' </summary>
Public Class frmICD10Guideline3
    ''' <summary>
    ''' Digit chosen in ListView1, shared between the two click handlers. It starts empty, so if
    ''' ListView2 is clicked before any ListView1 row, gICD gets no middle digit. It also keeps an
    ''' earlier pick until another ListView1 row is clicked.
    ''' </summary>
    Dim tmpCodeA As String = ""

    ''' <summary>
    ''' Gives both lists a code column and a description column, then fills one list by testing the
    ''' leading characters of gICDSQL. The branches are tested in order and only the first match
    ''' adds rows. A prefix that matches no branch, such as one starting with "A", leaves both lists
    ''' empty.
    ''' </summary>
    Private Sub frmICD10Guideline3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The narrow centered first column holds the single digit; the 600-pixel second column
        ' holds the Thai description.
        With ListView1
            .Columns.Add("รหัส", 80, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย ", 600, HorizontalAlignment.Left)
        End With
        ' Details view is what shows the columns and the description subitem; the other views
        ' display only the item text.
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' ListView2 gets the same layout. It is filled here only for V98 and V99, and otherwise by
        ' ListView1_Click.
        With ListView2
            .Columns.Add("รหัส", 80, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย ", 600, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' The two-character prefixes V0 to V7 are checked first. A value such as "V83" fails all
        ' of them, because its first two characters are "V8", so it falls through to the
        ' three-character checks below. A gICDSQL shorter than two characters makes Substring
        ' throw ArgumentOutOfRangeException. A value of exactly "V8" passes the two-character
        ' tests but throws at Substring(0, 3).
        If gICDSQL.Substring(0, 2) = "V0" Then
            ' Three rows for prefix V0, with codes 0, 1 and 9. The loop index i is only a row
            ' counter, so the code jumps from "1" to "9" for the last row (i = 2).
            For i As Integer = 0 To 2
                Dim strTmpCode As String = ""
                Dim tmpString As String = ""
                Dim lv As New ListViewItem
                If i = 0 Then
                    strTmpCode = "0"
                    tmpString = "ไม่ใช่อุบัติเหตุการจราจร"
                ElseIf i = 1 Then
                    strTmpCode = "1"
                    tmpString = "เป็นอุบัติเหตุการจราจร"
                ElseIf i = 2 Then
                    strTmpCode = "9"
                    tmpString = "ไม่ทราบ"
                End If
                ' With False, each subitem's own BackColor is drawn; with the default True, the
                ' subitems would take the item's style instead.
                lv.UseItemStyleForSubItems = False
                ' The item text is the digit that ListView1_Click copies into tmpCodeA; the
                ' description is added as the second column.
                lv.Text = strTmpCode
                lv.SubItems.Add(tmpString)

                ' The row is added before shading because lv.Index is only meaningful once the
                ' item is in the list.
                ListView1.Items.Add(lv)
                ' The test uses lv.Index rather than j, so each pass repeats the same check. The
                ' net effect is that rows at index 0, 2, 4 and so on are shaded Honeydew, while
                ' odd rows keep the default color. For three rows, indexes 0 and 2 are shaded and
                ' index 1 is not.
                For j As Integer = 0 To ListView1.Items.Count - 1
                    If lv.Index Mod 2 = 0 Then
                        lv.BackColor = Color.Honeydew
                        ' Both subitems are colored separately because UseItemStyleForSubItems is
                        ' False, so the item's BackColor alone would not reach them.
                        lv.SubItems(0).BackColor = Color.Honeydew
                        lv.SubItems(1).BackColor = Color.Honeydew
                    End If
                Next
            Next
        ElseIf gICDSQL.Substring(0, 2) = "V1" Or gICDSQL.Substring(0, 2) = "V2" Then
            ' Seven rows for V1 or V2, with codes 0 to 5 and then 9. For example, i = 6 yields
            ' "9", so no row carries 6, 7 or 8.
            For i As Integer = 0 To 6
                Dim strTmpCode As String = ""
                Dim tmpString As String = ""
                Dim lv As New ListViewItem
                If i = 0 Then
                    strTmpCode = "0"
                    tmpString = "เป็นผู้ขับขี่ ไม่ใช่อุบัติเหตุการจราจร"
                ElseIf i = 1 Then
                    strTmpCode = "1"
                    tmpString = "เป็นผู้โดยสาร ไม่ใช่อุบัติเหตุการจราจร"
                ElseIf i = 2 Then
                    strTmpCode = "2"
                    tmpString = "ไม่ทราบว่าขับหรือโดยสาร ไม่ใช่อุบัติเหตุการจราจร "
                ElseIf i = 3 Then
                    strTmpCode = "3"
                    tmpString = "กำลังเตรียมขับ "
                ElseIf i = 4 Then
                    strTmpCode = "4"
                    tmpString = "เป็นผู้ขับขี่ เป็นอุบัติเหตุการจราจร"
                ElseIf i = 5 Then
                    strTmpCode = "5"
                    tmpString = "เป็นผู้โดยสาร เป็นอุบัติเหตุการจราจร"
                ElseIf i = 6 Then
                    strTmpCode = "9"
                    tmpString = "ไม่ทราบว่าขับหรือโดยสาร เป็นอุบัติเหตุการจราจร "
                End If
                ' Row construction and shading follow the same steps as the V0 branch.
                lv.UseItemStyleForSubItems = False
                lv.Text = strTmpCode
                lv.SubItems.Add(tmpString)

                ListView1.Items.Add(lv)
                For j As Integer = 0 To ListView1.Items.Count - 1
                    If lv.Index Mod 2 = 0 Then
                        lv.BackColor = Color.Honeydew
                        lv.SubItems(0).BackColor = Color.Honeydew
                        lv.SubItems(1).BackColor = Color.Honeydew
                    End If
                Next
            Next

        ElseIf gICDSQL.Substring(0, 2) = "V3" Or gICDSQL.Substring(0, 2) = "V4" Or gICDSQL.Substring(0, 2) = "V5" Or gICDSQL.Substring(0, 2) = "V6" Or gICDSQL.Substring(0, 2) = "V7" Then
            ' Nine rows for V3 through V7, with codes 0 to 7 and then 9. Here i = 8 yields "9", so
            ' no row has code 8.
            For i As Integer = 0 To 8
                Dim strTmpCode As String = ""
                Dim tmpString As String = ""
                Dim lv As New ListViewItem
                If i = 0 Then
                    strTmpCode = "0"
                    tmpString = "เป็นผู้ขับขี่ ไม่ใช่อุบัติเหตุการจราจร"
                ElseIf i = 1 Then
                    strTmpCode = "1"
                    tmpString = "เป็นผู้โดยสาร ไม่ใช่อุบัติเหตุการจราจร"
                ElseIf i = 2 Then
                    strTmpCode = "2"
                    tmpString = "เป็นผู้ห้อยโหน ไม่ใช่อุบัติเหตุการจราจร "
                ElseIf i = 3 Then
                    strTmpCode = "3"
                    tmpString = "ไม่ทราบว่าขับหรือโดยสาร ไม่ใช่อุบัติเหตุการจราจร "
                ElseIf i = 4 Then
                    strTmpCode = "4"
                    tmpString = "กำลังขึ้นรถ หรือเตรียมขับ "
                ElseIf i = 5 Then
                    strTmpCode = "5"
                    tmpString = "เป็นผู้ขับขี่ เป็นอุบัติเหตุการจราจร"
                ElseIf i = 6 Then
                    strTmpCode = "6"
                    tmpString = "เป็นผู้โดยสาร เป็นอุบัติเหตุการจราจร"
                ElseIf i = 7 Then
                    strTmpCode = "7"
                    tmpString = "เป็นผู้ห้อยโหน เป็นอุบัติเหตุการจราจร "
                ElseIf i = 8 Then
                    strTmpCode = "9"
                    tmpString = "ไม่ทราบว่าขับหรือโดยสาร เป็นอุบัติเหตุการจราจร "
                End If
                ' Same per-subitem coloring setup as above; without it the Honeydew on the
                ' subitems would not be drawn independently.
                lv.UseItemStyleForSubItems = False
                lv.Text = strTmpCode
                lv.SubItems.Add(tmpString)

                ListView1.Items.Add(lv)
                For j As Integer = 0 To ListView1.Items.Count - 1
                    If lv.Index Mod 2 = 0 Then
                        lv.BackColor = Color.Honeydew
                        lv.SubItems(0).BackColor = Color.Honeydew
                        lv.SubItems(1).BackColor = Color.Honeydew
                    End If
                Next
            Next
        ElseIf gICDSQL.Substring(0, 3) = "V80" Then
            ' Ten rows for V80. Here the code always equals i, from 0 to 9.
            For i As Integer = 0 To 9
                Dim strTmpCode As String = ""
                Dim tmpString As String = ""
                Dim lv As New ListViewItem
                If i = 0 Then
                    strTmpCode = "0"
                    tmpString = "ตกหรือถูกเหวี่ยงลงจากสัตว์หรือพาหนะเทียมสัตว์"
                ElseIf i = 1 Then
                    strTmpCode = "1"
                    tmpString = "ชนกับคนเดินเท้าหรือสัตว์"
                ElseIf i = 2 Then
                    strTmpCode = "2"
                    tmpString = "ชนกับรถจักรยาน"
                ElseIf i = 3 Then
                    strTmpCode = "3"
                    tmpString = "ชนกับยานยนต์สองหรือสามล้อ"
                ElseIf i = 4 Then
                    strTmpCode = "4"
                    tmpString = "ชนกับรถยนต์ รถบรรทุกเล็ก รถตู้ รถบรรทุกหนัก หรือรถโดยสาร"
                ElseIf i = 5 Then
                    strTmpCode = "5"
                    tmpString = "ชนกับยานยนต์อื่นที่ระบุรายละเอียด"
                ElseIf i = 6 Then
                    strTmpCode = "6"
                    tmpString = "ชนกับรถไฟหรือพาหนะที่ใช้ราง"
                ElseIf i = 7 Then
                    strTmpCode = "7"
                    tmpString = "ชนกับพาหนะที่ไม่มีเครื่องยนต์"
                ElseIf i = 8 Then
                    strTmpCode = "8"
                    tmpString = "ชนกับวัตถุที่ตรึงอยู่กับที่หรือไม่เคลื่อนที่"
                ElseIf i = 9 Then
                    strTmpCode = "9"
                    tmpString = "อุบัติเหตุการขนส่งอื่นและที่ไม่ระบุรายละเอียด"
                End If
                lv.UseItemStyleForSubItems = False
                lv.Text = strTmpCode
                lv.SubItems.Add(tmpString)

                ListView1.Items.Add(lv)
                ' Even-index rows (0, 2, 4, 6, 8) end up Honeydew, which gives five shaded rows
                ' out of ten.
                For j As Integer = 0 To ListView1.Items.Count - 1
                    If lv.Index Mod 2 = 0 Then
                        lv.BackColor = Color.Honeydew
                        lv.SubItems(0).BackColor = Color.Honeydew
                        lv.SubItems(1).BackColor = Color.Honeydew
                    End If
                Next
            Next
        ElseIf gICDSQL.Substring(0, 3) = "V81" Or gICDSQL.Substring(0, 3) = "V82" Then
            ' Ten rows for V81 or V82, with the code equal to i, from 0 to 9.
            For i As Integer = 0 To 9
                Dim strTmpCode As String = ""
                Dim tmpString As String = ""
                Dim lv As New ListViewItem
                If i = 0 Then
                    strTmpCode = "0"
                    tmpString = "บาดเจ็บเพราะชนกับยานยนต์ในอุบัติเหตุที่ไม่เกี่ยวกับการจราจร"
                ElseIf i = 1 Then
                    strTmpCode = "1"
                    tmpString = "บาดเจ็บเพราะชนกับยานยนต์ในอุบัติเหตุการจราจร"
                ElseIf i = 2 Then
                    strTmpCode = "2"
                    tmpString = "บาดเจ็บเพราะชนกับหรือถูกกระแทกโดยท่อนซุงที่กลิ้งลงมา"
                ElseIf i = 3 Then
                    strTmpCode = "3"
                    tmpString = "บาดเจ็บเพราะชนกับวัตถุอื่น"
                ElseIf i = 4 Then
                    strTmpCode = "4"
                    tmpString = "บุคคลบาดเจ็บขณะขึ้นหรือลงพาหนะ"
                ElseIf i = 5 Then
                    strTmpCode = "5"
                    tmpString = "บาดเจ็บเพราะล้มในพาหนะ"
                ElseIf i = 6 Then
                    strTmpCode = "6"
                    tmpString = "บาดเจ็บเพราะตกจากพาหนะ"
                ElseIf i = 7 Then
                    strTmpCode = "7"
                    tmpString = "งบาดเจ็บเพราะรถตกรางโดยไม่มีการชนเกิดขึ้นก่อน"
                ElseIf i = 8 Then
                    strTmpCode = "8"
                    tmpString = "บาดเจ็บในอุบัติเหตุอื่นที่ระบุรายละเอียด"
                ElseIf i = 9 Then
                    strTmpCode = "9"
                    tmpString = "บาดเจ็บในอุบัติเหตุที่ไม่ระบุรายละเอียด"
                End If
                lv.UseItemStyleForSubItems = False
                lv.Text = strTmpCode
                lv.SubItems.Add(tmpString)

                ListView1.Items.Add(lv)
                For j As Integer = 0 To ListView1.Items.Count - 1
                    If lv.Index Mod 2 = 0 Then
                        lv.BackColor = Color.Honeydew
                        lv.SubItems(0).BackColor = Color.Honeydew
                        lv.SubItems(1).BackColor = Color.Honeydew
                    End If
                Next
            Next

        ElseIf gICDSQL.Substring(0, 3) = "V83" Or gICDSQL.Substring(0, 3) = "V84" Or gICDSQL.Substring(0, 3) = "V85" Or gICDSQL.Substring(0, 3) = "V86" Then
            ' Nine rows for V83 through V86, with codes 0 to 7 and then 9. Here i = 8 maps to "9",
            ' so code 8 is not offered.
            For i As Integer = 0 To 8
                Dim strTmpCode As String = ""
                Dim tmpString As String = ""
                Dim lv As New ListViewItem
                If i = 0 Then
                    strTmpCode = "0"
                    tmpString = "เป็นผู้ขับขี่ บาดเจ็บในอุบัติเหตุจราจร"
                ElseIf i = 1 Then
                    strTmpCode = "1"
                    tmpString = "เป็นผู้โดยสาร บาดเจ็บในอุบัติเหตุจราจร"
                ElseIf i = 2 Then
                    strTmpCode = "2"
                    tmpString = "ผู้อยู่นอกยานพาหนะ บาดเจ็บในอุบัติเหตุจราจร"
                ElseIf i = 3 Then
                    strTmpCode = "3"
                    tmpString = "ผู้ใช้ยานพาหนะ บาดเจ็บในอุบัติเหตุจราจร"
                ElseIf i = 4 Then
                    strTmpCode = "4"
                    tmpString = "บุคคลบาดเจ็บขณะขึ้นหรือลงจากยานพาหนะ"
                ElseIf i = 5 Then
                    strTmpCode = "5"
                    tmpString = "เป็นผู้ขับขี่ าดเจ็บในอุบัติเหตุที่ไม่ใช่อุบัติเหตุจราจร"
                ElseIf i = 6 Then
                    strTmpCode = "6"
                    tmpString = "เป็นผู้โดยสาร บาดเจ็บในอุบัติเหตุที่ไม่ใช่อุบัติเหตุจราจร"
                ElseIf i = 7 Then
                    strTmpCode = "7"
                    tmpString = "ผู้อยู่นอกยานพาหนะ บาดเจ็บในอุบัติเหตุที่ไม่ใช่อุบัติเหตุจราจร"
                ElseIf i = 8 Then
                    strTmpCode = "9"
                    tmpString = "ผู้ใช้ยานพาหนะ บาดเจ็บในอุบัติเหตุที่ไม่ใช่อุบัติเหตุจราจร"
                End If
                lv.UseItemStyleForSubItems = False
                lv.Text = strTmpCode
                lv.SubItems.Add(tmpString)

                ListView1.Items.Add(lv)
                For j As Integer = 0 To ListView1.Items.Count - 1
                    If lv.Index Mod 2 = 0 Then
                        lv.BackColor = Color.Honeydew
                        lv.SubItems(0).BackColor = Color.Honeydew
                        lv.SubItems(1).BackColor = Color.Honeydew
                    End If
                Next
            Next

        ElseIf gICDSQL.Substring(0, 3) = "V87" Or gICDSQL.Substring(0, 3) = "V88" Then
            ' Ten rows for V87 or V88, with the code equal to i, from 0 to 9.
            For i As Integer = 0 To 9
                Dim strTmpCode As String = ""
                Dim tmpString As String = ""
                Dim lv As New ListViewItem
                If i = 0 Then
                    strTmpCode = "0"
                    tmpString = "บุคคลบาดเจ็บในการชนระหว่างรถยนต์กับยานยนต์สองหรือสามล้อ"
                ElseIf i = 1 Then
                    strTmpCode = "1"
                    tmpString = "บุคคลบาดเจ็บในการชนระหว่างรถยนต์อื่นกับยานยนต์สองหรือสามล้อ"
                ElseIf i = 2 Then
                    strTmpCode = "2"
                    tmpString = "บุคคลบาดเจ็บในการชนระหว่างรถยนต์กับรถบรรทุกเล็กและรถตู้"
                ElseIf i = 3 Then
                    strTmpCode = "3"
                    tmpString = "บุคคลบาดเจ็บในการชนระหว่างรถยนต์กับรถโดยสาร"
                ElseIf i = 4 Then
                    strTmpCode = "4"
                    tmpString = "บุคคลบาดเจ็บในการชนระหว่างรถยนต์กับรถบรรทุกหนัก"
                ElseIf i = 5 Then
                    strTmpCode = "5"
                    tmpString = "บุคคลบาดเจ็บในการชนระหว่างรถบรรทุกหนักกับรถโดยสาร"
                ElseIf i = 6 Then
                    strTmpCode = "6"
                    tmpString = "บุคคลบาดเจ็บในการชนระหว่างรถไฟหรือพาหนะที่ใช้ร่างกับรถยนต์ "
                ElseIf i = 7 Then
                    strTmpCode = "7"
                    tmpString = "บุคคลบาดเจ็บในการชนระหว่างยานพาหนะพิเศษอื่น"
                ElseIf i = 8 Then
                    strTmpCode = "8"
                    tmpString = "บุคคลบาดเจ็บในอุบัติเหตุการขนส่งที่ไม่ใช่การชนที่เกี่ยวกับยานยนต์"
                ElseIf i = 9 Then
                    strTmpCode = "9"
                    tmpString = "บุคคลบาดเจ็บในอุบัติเหตุการขนส่งที่ระบุรายละเอียด ที่เกี่ยวกับพาหนะที่ไม่มีเครื่องยนต์"
                End If
                lv.UseItemStyleForSubItems = False
                lv.Text = strTmpCode
                lv.SubItems.Add(tmpString)

                ListView1.Items.Add(lv)
                For j As Integer = 0 To ListView1.Items.Count - 1
                    If lv.Index Mod 2 = 0 Then
                        lv.BackColor = Color.Honeydew
                        lv.SubItems(0).BackColor = Color.Honeydew
                        lv.SubItems(1).BackColor = Color.Honeydew
                    End If
                Next
            Next

        ElseIf gICDSQL.Substring(0, 3) = "V89" Then
            ' Five rows for V89, with codes 0 to 3 and then 9. Here i = 4 maps to "9".
            For i As Integer = 0 To 4
                Dim strTmpCode As String = ""
                Dim tmpString As String = ""
                Dim lv As New ListViewItem
                If i = 0 Then
                    strTmpCode = "0"
                    tmpString = "บุคคลบาดเจ็บในอุบัติเหตุยานยนต์ไม่ระบุชนิด"
                ElseIf i = 1 Then
                    strTmpCode = "1"
                    tmpString = "บุคคลบาดเจ็บในอุบัติเหตุยานยนต์ไม่มีเครื่องยนต์ไม่ระบุชนิด"
                ElseIf i = 2 Then
                    strTmpCode = "2"
                    tmpString = "บุคคลบาดเจ็บในอุบัติเหตุยานยนต์ไม่ระบุชนิดการจราจร"
                ElseIf i = 3 Then
                    strTmpCode = "3"
                    tmpString = "บุคคลบาดเจ็บในอุบัติเหตุยานพาหนะไม่มีเครื่องยนต์ไม่ระบุชนิด การจราจร"
                ElseIf i = 4 Then
                    strTmpCode = "9"
                    tmpString = "บุคคลบาดเจ็บในอุบัติเหตุยานพาหนะไม่ระบุชนิด"
                End If
                lv.UseItemStyleForSubItems = False
                lv.Text = strTmpCode
                lv.SubItems.Add(tmpString)

                ListView1.Items.Add(lv)
                For j As Integer = 0 To ListView1.Items.Count - 1
                    If lv.Index Mod 2 = 0 Then
                        lv.BackColor = Color.Honeydew
                        lv.SubItems(0).BackColor = Color.Honeydew
                        lv.SubItems(1).BackColor = Color.Honeydew
                    End If
                Next
            Next

        ElseIf gICDSQL.Substring(0, 3) = "V90" Or gICDSQL.Substring(0, 3) = "V91" Or gICDSQL.Substring(0, 3) = "V92" Or gICDSQL.Substring(0, 3) = "V93" Or gICDSQL.Substring(0, 3) = "V94" Then
            ' Ten rows for V90 through V94, with the code equal to i, from 0 to 9.
            For i As Integer = 0 To 9
                Dim strTmpCode As String = ""
                Dim tmpString As String = ""
                Dim lv As New ListViewItem
                If i = 0 Then
                    strTmpCode = "0"
                    tmpString = "จากเรือสินค้า"
                ElseIf i = 1 Then
                    strTmpCode = "1"
                    tmpString = "จากเรือโดยสาร"
                ElseIf i = 2 Then
                    strTmpCode = "2"
                    tmpString = "จากเรือตกปลา"
                ElseIf i = 3 Then
                    strTmpCode = "3"
                    tmpString = "จากยานพาหนะทางน้ำอื่นที่มีเครื่องยนต์"
                ElseIf i = 4 Then
                    strTmpCode = "4"
                    tmpString = "จากเรือใบ"
                ElseIf i = 5 Then
                    strTmpCode = "5"
                    tmpString = "จากเรือแคนูหรือคายัค"
                ElseIf i = 6 Then
                    strTmpCode = "6"
                    tmpString = "จากเรือยาง(ไม่มีเครื่องยนต์)"
                ElseIf i = 7 Then
                    strTmpCode = "7"
                    tmpString = "จากสกีน้ำ"
                ElseIf i = 8 Then
                    strTmpCode = "8"
                    tmpString = "จากยานพาหนะทางน้ำอื่นที่ไม่มีเครื่องยนต์"
                ElseIf i = 9 Then
                    strTmpCode = "9"
                    tmpString = "จากยานพาหนะทางน้ำไม่ระบุรายละเอียด"
                End If
                lv.UseItemStyleForSubItems = False
                lv.Text = strTmpCode
                lv.SubItems.Add(tmpString)

                ListView1.Items.Add(lv)
                For j As Integer = 0 To ListView1.Items.Count - 1
                    If lv.Index Mod 2 = 0 Then
                        lv.BackColor = Color.Honeydew
                        lv.SubItems(0).BackColor = Color.Honeydew
                        lv.SubItems(1).BackColor = Color.Honeydew
                    End If
                Next
            Next

        ElseIf gICDSQL.Substring(0, 3) = "V95" Then
            ' Seven rows for V95, with codes 0 to 4, then 8 and 9. Here i = 5 gives "8" and i = 6
            ' gives "9", so codes 5 to 7 are absent.
            For i As Integer = 0 To 6
                Dim strTmpCode As String = ""
                Dim tmpString As String = ""
                Dim lv As New ListViewItem
                If i = 0 Then
                    strTmpCode = "0"
                    tmpString = "อุบัติเหตุเฮลิคอปเตอร์"
                ElseIf i = 1 Then
                    strTmpCode = "1"
                    tmpString = "อุบัติเหตุเครื่องบินอัลตร้าไลต์ ไม่โครไลต์ หรือเครื่องร่อนที่มีเครื่องยนต์"
                ElseIf i = 2 Then
                    strTmpCode = "2"
                    tmpString = "อุบัติเหตุอากาศยานส่วนตัวปีกตรึงแบบอื่น"
                ElseIf i = 3 Then
                    strTmpCode = "3"
                    tmpString = "อุบัติเหตุอากาศยานพาณิชย์ปีกตรึง"
                ElseIf i = 4 Then
                    strTmpCode = "4"
                    tmpString = "อุบัติเหตุยานอวกาศ"
                ElseIf i = 5 Then
                    strTmpCode = "8"
                    tmpString = "อุบัติเหตุอากาศยานอื่น"
                ElseIf i = 6 Then
                    strTmpCode = "9"
                    tmpString = "อุบัติเหตุอากาศยานไม่ระบุรายละเอียด"
                End If
                lv.UseItemStyleForSubItems = False
                lv.Text = strTmpCode
                lv.SubItems.Add(tmpString)

                ListView1.Items.Add(lv)
                For j As Integer = 0 To ListView1.Items.Count - 1
                    If lv.Index Mod 2 = 0 Then
                        lv.BackColor = Color.Honeydew
                        lv.SubItems(0).BackColor = Color.Honeydew
                        lv.SubItems(1).BackColor = Color.Honeydew
                    End If
                Next
            Next

        ElseIf gICDSQL.Substring(0, 3) = "V96" Then
            ' Four rows for V96, with codes 0, 1, 8 and 9. The index maps as i = 2 to "8" and i =
            ' 3 to "9".
            For i As Integer = 0 To 3
                Dim strTmpCode As String = ""
                Dim tmpString As String = ""
                Dim lv As New ListViewItem
                If i = 0 Then
                    strTmpCode = "0"
                    tmpString = "อุบัติเหตุเครื่องร่อนชนิดแขวนทำให้ผู้ใช้บาดเจ็บ"
                ElseIf i = 1 Then
                    strTmpCode = "1"
                    tmpString = "อุบัติเหตุเครื่องร่อน (ไม่มีเครื่องยนต์) ทำให้ผู้ใช้บาดเจ็บ"
                ElseIf i = 2 Then
                    strTmpCode = "8"
                    tmpString = "อุบัติเหตุอากาศไม่มีเครื่องยนต์อื่นทำให้ผู้ใช้บาดเจ็บ"
                ElseIf i = 3 Then
                    strTmpCode = "9"
                    tmpString = "อุบัติเหตุอากาศไม่มีเครื่องยนต์ที่ไม่ระบุรายละเอียดทำให้ผู้ใช้บาดเจ็บ"
                End If
                lv.UseItemStyleForSubItems = False
                lv.Text = strTmpCode
                lv.SubItems.Add(tmpString)

                ListView1.Items.Add(lv)
                For j As Integer = 0 To ListView1.Items.Count - 1
                    If lv.Index Mod 2 = 0 Then
                        lv.BackColor = Color.Honeydew
                        lv.SubItems(0).BackColor = Color.Honeydew
                        lv.SubItems(1).BackColor = Color.Honeydew
                    End If
                Next
            Next

        ElseIf gICDSQL.Substring(0, 3) = "V97" Then
            ' Five rows for V97, with codes 0 to 3 and then 8. No row carries 9 in this branch.
            For i As Integer = 0 To 4
                Dim strTmpCode As String = ""
                Dim tmpString As String = ""
                Dim lv As New ListViewItem
                If i = 0 Then
                    strTmpCode = "0"
                    tmpString = "ผู้ใช้อากาศยานบาดเจ็บในอุบัติเหตุการขนส่งทางอากาศอื่นที่ระบุรายละเอียด"
                ElseIf i = 1 Then
                    strTmpCode = "1"
                    tmpString = "บุคคลบาดเจ็บขณะขึ้นหรือลงจากอากาศยาน"
                ElseIf i = 2 Then
                    strTmpCode = "2"
                    tmpString = "ผู้กระโดดร่มบาดเจ็บในอุบัติเหตุการขนส่งทางอากาศ"
                ElseIf i = 3 Then
                    strTmpCode = "3"
                    tmpString = "บุคคลบนพื้นเดินบาดเจ็บในอุบัติเหตุการขนส่งทางอากาศ"
                ElseIf i = 4 Then
                    strTmpCode = "8"
                    tmpString = "อุบัติเหตุการขนส่งทางอากาศอื่นมิได้จำแนกไว้ที่ใด"
                End If
                lv.UseItemStyleForSubItems = False
                lv.Text = strTmpCode
                lv.SubItems.Add(tmpString)

                ListView1.Items.Add(lv)
                For j As Integer = 0 To ListView1.Items.Count - 1
                    If lv.Index Mod 2 = 0 Then
                        lv.BackColor = Color.Honeydew
                        lv.SubItems(0).BackColor = Color.Honeydew
                        lv.SubItems(1).BackColor = Color.Honeydew
                    End If
                Next
            Next

        ElseIf gICDSQL.Substring(0, 3) = "V98" Or gICDSQL.Substring(0, 3) = "V99" Then
            ' For V98 or V99, the seven activity rows go straight into ListView2 and ListView1
            ' stays empty. With no ListView1 pick, tmpCodeA remains "", so picking activity "2"
            ' with gICDSQL "V98" makes gICD "V98" & "" & "2" = "V982".
            For i As Integer = 0 To 6
                Dim strTmpCode As String = ""
                Dim tmpString As String = ""
                Dim lv As New ListViewItem
                If i = 0 Then
                    strTmpCode = "0"
                    tmpString = "กีฬา"
                ElseIf i = 1 Then
                    strTmpCode = "1"
                    tmpString = "ยามว่าง"
                ElseIf i = 2 Then
                    strTmpCode = "2"
                    tmpString = "ทำงานในหน้าที่ หารายได้"
                ElseIf i = 3 Then
                    strTmpCode = "3"
                    tmpString = "ทำงานอื่นๆ ที่ไม่ได้ค่าจ้าง รวมการเรียน"
                ElseIf i = 4 Then
                    strTmpCode = "4"
                    tmpString = "ดื่ม กิน ทำความสะอาดร่างกาย"
                ElseIf i = 5 Then
                    strTmpCode = "8"
                    tmpString = "กิจกรรมอื่นๆ"
                ElseIf i = 6 Then
                    strTmpCode = "9"
                    tmpString = "ไม่ทราบกิจกรรม"
                End If
                lv.UseItemStyleForSubItems = False
                lv.Text = strTmpCode
                lv.SubItems.Add(tmpString)

                ' Rows are added to ListView2 here, unlike every other branch. ListView1_Click
                ' never runs for this prefix because ListView1 has no rows, so these rows are not
                ' replaced.
                ListView2.Items.Add(lv)
                For j As Integer = 0 To ListView2.Items.Count - 1
                    If lv.Index Mod 2 = 0 Then
                        lv.BackColor = Color.Honeydew
                        lv.SubItems(0).BackColor = Color.Honeydew
                        lv.SubItems(1).BackColor = Color.Honeydew
                    End If
                Next
            Next

        ElseIf gICDSQL.Substring(0, 1) = "W" Or gICDSQL.Substring(0, 1) = "X" Or gICDSQL.Substring(0, 1) = "Y" Then
            ' Ten place rows with the code equal to i, from 0 to 9. Only the first character is
            ' tested, so any gICDSQL starting with W, X or Y reaches this branch.
            For i As Integer = 0 To 9
                Dim strTmpCode As String = ""
                Dim tmpString As String = ""
                Dim lv As New ListViewItem
                If i = 0 Then
                    strTmpCode = "0"
                    tmpString = "บ้าน"
                ElseIf i = 1 Then
                    strTmpCode = "1"
                    tmpString = "ที่พักอาศัยรวม"
                ElseIf i = 2 Then
                    strTmpCode = "2"
                    tmpString = "ที่สาธารณะ"
                ElseIf i = 3 Then
                    strTmpCode = "3"
                    tmpString = "สนามกีฬา"
                ElseIf i = 4 Then
                    strTmpCode = "4"
                    tmpString = "ถนน ทางสาธารณะ"
                ElseIf i = 5 Then
                    strTmpCode = "5"
                    tmpString = "ย่านการค้า ที่เอกชน"
                ElseIf i = 6 Then
                    strTmpCode = "6"
                    tmpString = "โรงงาน สถานที่ก่อสร้าง"
                ElseIf i = 7 Then
                    strTmpCode = "7"
                    tmpString = "ไร่ นา สวน พื้นที่การเกษตร"
                ElseIf i = 8 Then
                    strTmpCode = "8"
                    tmpString = "สถานที่อื่นๆ"
                ElseIf i = 9 Then
                    strTmpCode = "9"
                    tmpString = "ไม่ทราบสถานที่"
                End If
                lv.UseItemStyleForSubItems = False
                lv.Text = strTmpCode
                lv.SubItems.Add(tmpString)

                ' Added to ListView1, so the user picks a place digit first and then an activity
                ' digit in ListView2.
                ListView1.Items.Add(lv)
                For j As Integer = 0 To ListView1.Items.Count - 1
                    If lv.Index Mod 2 = 0 Then
                        lv.BackColor = Color.Honeydew
                        lv.SubItems(0).BackColor = Color.Honeydew
                        lv.SubItems(1).BackColor = Color.Honeydew
                    End If
                Next
            Next
        End If

    End Sub

    ''' <summary>
    ''' Records the digit of the clicked ListView1 row and rebuilds ListView2 from scratch. The
    ''' activity list is the same whichever row was picked; only tmpCodeA changes.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ' If several rows are selected, the loop leaves the last one's digit in tmpCodeA. If none
        ' is selected, tmpCodeA keeps its previous value.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim lvItem As ListViewItem = ListView1.SelectedItems(i)
            ' Column 0 is the digit set as lv.Text in the load handler, not the description.
            tmpCodeA = lvItem.SubItems(0).Text
        Next

        ' Clearing first stops a repeated click from appending a second set of seven rows.
        ListView2.Items.Clear()

        ' Seven activity rows with codes 0 to 4, then 8 and 9. Here i = 5 maps to "8" and i = 6 to
        ' "9", the same codes as the V98/V99 list in the load handler.
        For i As Integer = 0 To 6
            Dim strTmpCode As String = ""
            Dim tmpString As String = ""
            Dim lv As New ListViewItem
            If i = 0 Then
                strTmpCode = "0"
                tmpString = "กีฬา"
            ElseIf i = 1 Then
                strTmpCode = "1"
                tmpString = "ยามว่าง เพลิดเพลิน"
            ElseIf i = 2 Then
                strTmpCode = "2"
                tmpString = "ทำงานในหน้าที่ หารายได้"
            ElseIf i = 3 Then
                strTmpCode = "3"
                tmpString = "ทำงานอื่นๆ ที่ไม่ได้ค่าจ้าง รวมการเรียน"
            ElseIf i = 4 Then
                strTmpCode = "4"
                tmpString = "ดื่ม กิน ทำความสะอาดร่างกาย"
            ElseIf i = 5 Then
                strTmpCode = "8"
                tmpString = "กิจกรรมอื่นๆ"
            ElseIf i = 6 Then
                strTmpCode = "9"
                tmpString = "ไม่ทราบกิจกรรม"
            End If
            ' Per-subitem coloring is enabled so that the Honeydew shading below applies to both
            ' columns.
            lv.UseItemStyleForSubItems = False
            lv.Text = strTmpCode
            lv.SubItems.Add(tmpString)

            ListView2.Items.Add(lv)
            ' The shading depends only on lv.Index, so rows 0, 2, 4 and 6 become Honeydew and rows
            ' 1, 3 and 5 keep the default color.
            For j As Integer = 0 To ListView2.Items.Count - 1
                If lv.Index Mod 2 = 0 Then
                    lv.BackColor = Color.Honeydew
                    lv.SubItems(0).BackColor = Color.Honeydew
                    lv.SubItems(1).BackColor = Color.Honeydew
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Fills ListView2 with one row per DataRow of the first table. CODE becomes the item text, and
    ''' VALID, DESC_THAI, DESC_ENG, SEX, AGEMIN, AGEMAX and AGEDMIN follow as subitems in that
    ''' order. Any of these that is DBNull is shown as "-".
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim sFields As String() = Nothing
        ' Shows the wait cursor while the rows are built.
        Cursor.Current = Cursors.WaitCursor
        Try
            ListView2.Items.Clear() ' clear the view before going to add another
            ' BeginUpdate holds repainting until EndUpdate below, so the list is drawn once after
            ' all rows are added rather than after each one.
            ListView2.BeginUpdate() ' begin upating data to listview
            ' ds must contain at least one table with every column read below. A missing table or
            ' column throws, and the exception is handled by the Catch block.
            For Each row As DataRow In ds.Tables(0).Rows
                Dim lvi As ListViewItem
                If Not IsDBNull(row("CODE")) Then
                    ' Items.Add returns the new item, so lvi is the row that receives the subitems
                    ' that follow.
                    lvi = ListView2.Items.Add(row("CODE"))
                Else
                    lvi = ListView2.Items.Add("-")
                End If

                If Not IsDBNull(row("VALID")) Then
                    lvi.SubItems.Add(row("VALID"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(row("DESC_THAI")) Then
                    lvi.SubItems.Add(row("DESC_THAI"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(row("DESC_ENG")) Then
                    lvi.SubItems.Add(row("DESC_ENG"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(row("SEX")) Then
                    lvi.SubItems.Add(row("SEX"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(row("AGEMIN")) Then
                    lvi.SubItems.Add(row("AGEMIN"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(row("AGEMAX")) Then
                    lvi.SubItems.Add(row("AGEMAX"))
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(row("AGEDMIN")) Then
                    lvi.SubItems.Add(row("AGEDMIN"))
                Else
                    lvi.SubItems.Add("-")
                End If

                ' Even-index rows are shaded Ivory. The STATUS check runs after this, so a row
                ' with STATUS "0" shows LightPink even at an even index.
                If (lvi.Index Mod 2 = 0) Then
                    lvi.BackColor = Color.Ivory
                End If
                ' STATUS is compared with the text "0"; rows with any other value keep the shading
                ' set above.
                If (row("STATUS") = "0") Then
                    lvi.BackColor = Color.LightPink
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            ' Any exception raised while filling the list is shown in a message box titled
            ' Error002.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes the final code into gICD each time a ListView2 row is clicked. Each click overwrites
    ''' the previous value, so the last pick before closing is what remains.
    ''' </summary>
    Private Sub ListView2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.Click
        ' With several rows selected, the last one in SelectedItems determines gICD.
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Dim lvItem As ListViewItem = ListView2.SelectedItems(i)

            ' The parts are joined in order. For example, gICDSQL "V43", tmpCodeA "5" and activity
            ' "2" give "V4352". If no ListView1 row was clicked, the middle part is empty.
            gICD = gICDSQL & tmpCodeA & lvItem.SubItems(0).Text
        Next
    End Sub

    ''' <summary>
    ''' Only closes the form. gICD is not changed or reset here, so it keeps whatever the last
    ''' ListView2 click set.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
