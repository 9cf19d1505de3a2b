' Fills the person-health form when it loads, using the first n_person_health row whose PID
' matches pPID. When a row exists, the handler decodes the fixed-position character strings in
' PARENT, BROTHER and HX into checkboxes and radio buttons, maps single-code columns such as SMOKE
' and CONDOM to one radio button each, copies three text columns and shows the last update time.
' Answers taken from the stored row are coloured red so the saved state stands out. When no row
' exists, it sets tmpUpdate to False and only preselects the smoking and drinking options from
' nSmoke and nAlcohol, without colour. pPID, nSmoke and nAlcohol are read during Load, so they
' must already hold this person's values when the form is shown.
Partial Public Class frmPersonHealth
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Everything runs once, on Load, before the user can interact with the form; controls that no
    ''' branch sets keep their designer defaults.
    ''' </summary>
    Private Sub frmPersonHealth_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clearing the label first means it only shows text if a saved row is found and its date
        ' parses.
        lblUpdate.Text = ""
        ' The PID is placed inside quotes in the WHERE text, with each backslash doubled and each
        ' single quote doubled first, for example O'Neil becomes O''Neil and a\b becomes a\\b.
        ' Only Tables(0) of the returned DataSet is read, and later only its first row.
        Dim sSQL As DataSet = Lc_Business.SELECT_TABLE("*", "n_person_health", " WHERE PID = '" & Replace(Replace(pPID, "\", "\\"), "'", "''") & "'")
        ' Any row count above zero counts as saved data; if several rows match, only Rows(0) is
        ' used.
        If sSQL.Tables(0).Rows.Count > 0 Then   'ตรวจสอบประวัติการใส่ข้อมูล
            ' tmpUpdate records whether a saved row was found, and it is set before any decoding
            ' so it holds True even if a later step throws.
            tmpUpdate = True    'เป็น true ถ้ามีการใส่ข้อมูลแล้ว
            ' PARENT is read as ten flags at even positions 0, 2, 4 … 18, so the character after
            ' each flag is skipped and the string needs at least 19 characters or Substring
            ' throws. A "1" at position 2k checks box k+1; for example "1,0,1,…" checks chkParent1
            ' and chkParent3. Any other character leaves that box as designed.
            If sSQL.Tables(0).Rows(0)!PARENT.ToString.Substring(0, 1) = "1" Then    'กลุ่มโรคในครอบครัว
                chkParent1.Checked = True
                chkParent1.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            ' Each block tests only its own position, so several boxes can be checked at once and
            ' none of them clears another.
            If sSQL.Tables(0).Rows(0)!PARENT.ToString.Substring(2, 1) = "1" Then
                chkParent2.Checked = True
                chkParent2.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            If sSQL.Tables(0).Rows(0)!PARENT.ToString.Substring(4, 1) = "1" Then
                chkParent3.Checked = True
                chkParent3.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            If sSQL.Tables(0).Rows(0)!PARENT.ToString.Substring(6, 1) = "1" Then
                chkParent4.Checked = True
                chkParent4.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            If sSQL.Tables(0).Rows(0)!PARENT.ToString.Substring(8, 1) = "1" Then
                chkParent5.Checked = True
                chkParent5.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            If sSQL.Tables(0).Rows(0)!PARENT.ToString.Substring(10, 1) = "1" Then
                chkParent6.Checked = True
                chkParent6.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            If sSQL.Tables(0).Rows(0)!PARENT.ToString.Substring(12, 1) = "1" Then
                chkParent7.Checked = True
                chkParent7.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            If sSQL.Tables(0).Rows(0)!PARENT.ToString.Substring(14, 1) = "1" Then
                chkParent8.Checked = True
                chkParent8.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            If sSQL.Tables(0).Rows(0)!PARENT.ToString.Substring(16, 1) = "1" Then
                chkParent9.Checked = True
                chkParent9.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            If sSQL.Tables(0).Rows(0)!PARENT.ToString.Substring(18, 1) = "1" Then
                chkParent10.Checked = True
                chkParent10.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            ' BROTHER uses the same layout as PARENT: ten flags at positions 0 to 18, step 2,
            ' feeding chkBrother1 to chkBrother10, with the same length requirement.
            If sSQL.Tables(0).Rows(0)!BROTHER.ToString.Substring(0, 1) = "1" Then    'กลุ่มโรคในครอบครัว
                chkBrother1.Checked = True
                chkBrother1.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            If sSQL.Tables(0).Rows(0)!BROTHER.ToString.Substring(2, 1) = "1" Then
                chkBrother2.Checked = True
                chkBrother2.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            If sSQL.Tables(0).Rows(0)!BROTHER.ToString.Substring(4, 1) = "1" Then
                chkBrother3.Checked = True
                chkBrother3.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            If sSQL.Tables(0).Rows(0)!BROTHER.ToString.Substring(6, 1) = "1" Then
                chkBrother4.Checked = True
                chkBrother4.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            If sSQL.Tables(0).Rows(0)!BROTHER.ToString.Substring(8, 1) = "1" Then
                chkBrother5.Checked = True
                chkBrother5.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            If sSQL.Tables(0).Rows(0)!BROTHER.ToString.Substring(10, 1) = "1" Then
                chkBrother6.Checked = True
                chkBrother6.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            If sSQL.Tables(0).Rows(0)!BROTHER.ToString.Substring(12, 1) = "1" Then
                chkBrother7.Checked = True
                chkBrother7.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            If sSQL.Tables(0).Rows(0)!BROTHER.ToString.Substring(14, 1) = "1" Then
                chkBrother8.Checked = True
                chkBrother8.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            If sSQL.Tables(0).Rows(0)!BROTHER.ToString.Substring(16, 1) = "1" Then
                chkBrother9.Checked = True
                chkBrother9.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            If sSQL.Tables(0).Rows(0)!BROTHER.ToString.Substring(18, 1) = "1" Then
                chkBrother10.Checked = True
                chkBrother10.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            ' HX holds fifteen answers at even positions 0 to 28, so it needs at least 29
            ' characters. Items 1 to 6 accept "1", "2" or "3"; items 7 to 15 accept only "1" or
            ' "2", and any other character selects no option for that item.
            If sSQL.Tables(0).Rows(0)!HX.ToString.Substring(0, 1) = "1" Then    'การออกกำลังกาย
                optHx1_1.Checked = True
                ' For HX only the answer "1" is coloured, and the colour goes on the item's
                ' question label rather than on the radio button.
                Label3.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(0, 1) = "2" Then
                optHx1_2.Checked = True
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(0, 1) = "3" Then
                optHx1_3.Checked = True
            End If
            If sSQL.Tables(0).Rows(0)!HX.ToString.Substring(2, 1) = "1" Then    'การกินอาหาร
                optHx2_1.Checked = True
                Label4.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(2, 1) = "2" Then
                optHx2_2.Checked = True
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(2, 1) = "3" Then
                optHx2_3.Checked = True
            End If
            If sSQL.Tables(0).Rows(0)!HX.ToString.Substring(4, 1) = "1" Then    'นอนหลับพักผ่อน
                optHx3_1.Checked = True
                Label5.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(4, 1) = "2" Then
                optHx3_2.Checked = True
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(4, 1) = "3" Then
                optHx3_3.Checked = True
            End If
            If sSQL.Tables(0).Rows(0)!HX.ToString.Substring(6, 1) = "1" Then    'อารมณ์ สุขภาพจิต
                optHx4_1.Checked = True
                Label6.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(6, 1) = "2" Then
                optHx4_2.Checked = True
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(6, 1) = "3" Then
                optHx4_3.Checked = True
            End If
            If sSQL.Tables(0).Rows(0)!HX.ToString.Substring(8, 1) = "1" Then    'อนามัยอื่นเกี่ยวกับคน
                optHx5_1.Checked = True
                Label7.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(8, 1) = "2" Then
                optHx5_2.Checked = True
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(8, 1) = "3" Then
                optHx5_3.Checked = True
            End If
            ' The labels are not in numeric order here: item 6 colours Label10 and item 7 colours
            ' Label9, so keep this mapping when adding or moving items.
            If sSQL.Tables(0).Rows(0)!HX.ToString.Substring(10, 1) = "1" Then    'อนามัยสิ่งแวดล้อม/สถานที่ทำงาน 
                optHx6_1.Checked = True
                Label10.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(10, 1) = "2" Then
                optHx6_2.Checked = True
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(10, 1) = "3" Then
                optHx6_3.Checked = True
            End If
            ' From item 7 onward only two options exist, so a stored "3" at these positions
            ' selects nothing.
            If sSQL.Tables(0).Rows(0)!HX.ToString.Substring(12, 1) = "1" Then    'อนามัยสิ่งแวดล้อม/ที่พักอาศัย 
                optHx7_1.Checked = True
                Label9.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(12, 1) = "2" Then
                optHx7_2.Checked = True
            End If
            ' Items 8 to 15 pair with labels counting downward, Label8 and then Label17 to
            ' Label11, so the option index and the label number do not line up.
            If sSQL.Tables(0).Rows(0)!HX.ToString.Substring(14, 1) = "1" Then    'ระบบประกันคุณภาพ
                optHx8_1.Checked = True
                Label8.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(14, 1) = "2" Then
                optHx8_2.Checked = True
            End If
            If sSQL.Tables(0).Rows(0)!HX.ToString.Substring(16, 1) = "1" Then    'ความเสี่ยงฉุกเฉิน
                optHx9_1.Checked = True
                Label17.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(16, 1) = "2" Then
                optHx9_2.Checked = True
            End If
            If sSQL.Tables(0).Rows(0)!HX.ToString.Substring(18, 1) = "1" Then    'องค์ประกอบการเรียนรู้
                optHx10_1.Checked = True
                Label16.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(18, 1) = "2" Then
                optHx10_2.Checked = True
            End If
            ' Items 11 to 15 all carry the same existing comment, but each one reads its own
            ' position: 20, 22, 24, 26 and 28.
            If sSQL.Tables(0).Rows(0)!HX.ToString.Substring(20, 1) = "1" Then    'องค์ประกอบการเรียนรู้
                optHx11_1.Checked = True
                Label15.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(20, 1) = "2" Then
                optHx11_2.Checked = True
            End If
            If sSQL.Tables(0).Rows(0)!HX.ToString.Substring(22, 1) = "1" Then    'องค์ประกอบการเรียนรู้
                optHx12_1.Checked = True
                Label14.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(22, 1) = "2" Then
                optHx12_2.Checked = True
            End If
            If sSQL.Tables(0).Rows(0)!HX.ToString.Substring(24, 1) = "1" Then    'องค์ประกอบการเรียนรู้
                optHx13_1.Checked = True
                Label13.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(24, 1) = "2" Then
                optHx13_2.Checked = True
            End If
            If sSQL.Tables(0).Rows(0)!HX.ToString.Substring(26, 1) = "1" Then    'องค์ประกอบการเรียนรู้
                optHx14_1.Checked = True
                Label12.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(26, 1) = "2" Then
                optHx14_2.Checked = True
            End If
            If sSQL.Tables(0).Rows(0)!HX.ToString.Substring(28, 1) = "1" Then    'องค์ประกอบการเรียนรู้
                optHx15_1.Checked = True
                Label11.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!HX.ToString.Substring(28, 1) = "2" Then
                optHx15_2.Checked = True
            End If


            ' Unlike the fixed-position strings, SMOKE is compared as a whole field value, so "1"
            ' to "4" each select one option, and any other value selects none.
            If sSQL.Tables(0).Rows(0)!SMOKE = "1" Then  'ความสูบบุหรี่
                optSmoke1.Checked = True
                ' For the single-code fields the chosen radio button itself turns red whatever the
                ' answer, unlike HX, where only answer "1" is coloured.
                optSmoke1.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!SMOKE = "2" Then
                optSmoke2.Checked = True
                optSmoke2.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!SMOKE = "3" Then
                optSmoke3.Checked = True
                optSmoke3.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!SMOKE = "4" Then
                optSmoke4.Checked = True
                optSmoke4.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            If sSQL.Tables(0).Rows(0)!ALCOHOL = "1" Then    'ความดื่มสุรา
                optAlcohol1.Checked = True
                optAlcohol1.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!ALCOHOL = "2" Then
                optAlcohol2.Checked = True
                optAlcohol2.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!ALCOHOL = "3" Then
                optAlcohol3.Checked = True
                optAlcohol3.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!ALCOHOL = "4" Then
                optAlcohol4.Checked = True
                optAlcohol4.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            If sSQL.Tables(0).Rows(0)!EXERCISE = "1" Then   'การออกกำลังกาย
                optExercise1.Checked = True
                optExercise1.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!EXERCISE = "2" Then
                optExercise2.Checked = True
                optExercise2.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!EXERCISE = "3" Then
                optExercise3.Checked = True
                optExercise3.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!EXERCISE = "4" Then
                optExercise4.Checked = True
                optExercise4.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            ' TAST follows the same four-code pattern as SMOKE, ALCOHOL and EXERCISE, feeding
            ' optTast1 to optTast4.
            If sSQL.Tables(0).Rows(0)!TAST = "1" Then
                optTast1.Checked = True
                optTast1.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!TAST = "2" Then
                optTast2.Checked = True
                optTast2.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!TAST = "3" Then
                optTast3.Checked = True
                optTast3.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!TAST = "4" Then
                optTast4.Checked = True
                optTast4.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            If sSQL.Tables(0).Rows(0)!CAR = "1" Then    'การขับขี่ปลอดภัย
                optCar1.Checked = True
                optCar1.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!CAR = "2" Then
                optCar2.Checked = True
                optCar2.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!CAR = "3" Then
                optCar3.Checked = True
                optCar3.ForeColor = Color.Red    'เปลี่ยนสี
            ElseIf sSQL.Tables(0).Rows(0)!CAR = "4" Then
                optCar4.Checked = True
                optCar4.ForeColor = Color.Red    'เปลี่ยนสี
            End If
            ' CONDOM is the only single-code field with five codes, "1" to "5", mapped to
            ' optCondom1 to optCondom5.
            If sSQL.Tables(0).Rows(0)!CONDOM = "1" Then   'การใช้ถุงยางอนามัย
                optCondom1.Checked = True
                optCondom1.ForeColor = Color.Red
            ElseIf sSQL.Tables(0).Rows(0)!CONDOM = "2" Then
                optCondom2.Checked = True
                optCondom2.ForeColor = Color.Red
            ElseIf sSQL.Tables(0).Rows(0)!CONDOM = "3" Then
                optCondom3.Checked = True
                optCondom3.ForeColor = Color.Red
            ElseIf sSQL.Tables(0).Rows(0)!CONDOM = "4" Then
                optCondom4.Checked = True
                optCondom4.ForeColor = Color.Red
            ElseIf sSQL.Tables(0).Rows(0)!CONDOM = "5" Then
                optCondom5.Checked = True
                optCondom5.ForeColor = Color.Red
            End If

            ' A null SMOKE_OFF leaves txtSMOKE as designed; any other value is converted to text
            ' when it is assigned.
            If Not IsDBNull(sSQL.Tables(0).Rows(0)!SMOKE_OFF) Then  'เลิกสูบ
                txtSMOKE.Text = sSQL.Tables(0).Rows(0)!SMOKE_OFF
            End If
            If Not IsDBNull(sSQL.Tables(0).Rows(0)!ALCOHOL_OFF) Then    'เลิกดื่ม
                txtALCOHOL.Text = sSQL.Tables(0).Rows(0)!ALCOHOL_OFF
            End If
            ' PI is copied the same way, so a null PI leaves txtPI unchanged while an empty string
            ' clears it.
            If Not IsDBNull(sSQL.Tables(0).Rows(0)!PI) Then
                txtPI.Text = sSQL.Tables(0).Rows(0)!PI
            End If
            ' D_UPDATE must read as a 14-character yyyyMMddHHmmss value. Its first four characters
            ' are added to 543 as a number, then the remaining ten are appended before parsing;
            ' for example 20100315143000 becomes 25530315143000. Parsing and formatting both use
            ' the current culture, so the calendar that culture uses decides how that year is read
            ' and shown, and its month names appear in the output. A value that fails to parse
            ' throws here, after all the controls above have been filled.
            lblUpdate.Text = "ปรับปรุงข้อมูลเมื่อ " & Date.ParseExact((sSQL.Tables(0).Rows(0)!D_UPDATE.ToString.Substring(0, 4) + 543) & sSQL.Tables(0).Rows(0)!D_UPDATE.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")     'แสดง จากฐานระบบ
        Else
            ' A False tmpUpdate marks the person as having no saved health record.
            tmpUpdate = False   'ไม่เคย บันทึกข้อมูล
            ' The label is cleared again, so it stays empty whenever no saved row is found.
            lblUpdate.Text = ""
            'ต้องหาข้อมูลจาก n_home_2_person กลับมาดู  ในกรณี pcu นอก ข้อมูลส่วนนี้จะไม่มี
            'สูบบุหรี่
            If nSmoke = "1" Then
                ' These preselections come from nSmoke and are not coloured red, so the user can
                ' tell them apart from answers read from n_person_health; a value outside "1" to
                ' "4" selects nothing.
                optSmoke1.Checked = True
            ElseIf nSmoke = "2" Then
                optSmoke2.Checked = True
            ElseIf nSmoke = "3" Then
                optSmoke3.Checked = True
            ElseIf nSmoke = "4" Then
                optSmoke4.Checked = True
            End If
            'ดื่มสุรา
            If nAlcohol = "1" Then
                ' nAlcohol is mapped the same way onto optAlcohol1 to optAlcohol4. No other
                ' question is preset when there is no saved row.
                optAlcohol1.Checked = True
            ElseIf nAlcohol = "2" Then
                optAlcohol2.Checked = True
            ElseIf nAlcohol = "3" Then
                optAlcohol3.Checked = True
            ElseIf nAlcohol = "4" Then
                optAlcohol4.Checked = True
            End If
        End If
    End Sub


End Class
