' Collects the person-health form's check boxes, option buttons and free-text boxes into coded
' strings and saves them as one n_person_health row for the person in pPID. Each check box becomes
' "1" or "0", each option group becomes the number of a checked button or "0", and the parent,
' sibling and history groups are each joined with "#" into a single column. The tmpUpdate flag
' chooses between inserting a new row and updating the existing row by PID, and it is set after
' the first insert so later saves update. The date column is built from the server's current time,
' with its leading year reduced by 543.
Partial Public Class frmPersonHealth
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every value starts as "0", so an unticked box or a group with nothing selected is stored as
    ''' "0" rather than left empty. The order of these variables is the order of the slots in the
    ''' joined strings built further down.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        Dim sParent1 As String = "0"
        Dim sParent2 As String = "0"
        Dim sParent3 As String = "0"
        Dim sParent4 As String = "0"
        Dim sParent5 As String = "0"
        Dim sParent6 As String = "0"
        Dim sParent7 As String = "0"
        Dim sParent8 As String = "0"
        Dim sParent9 As String = "0"
        Dim sParent10 As String = "0"

        Dim sBrother1 As String = "0"
        Dim sBrother2 As String = "0"
        Dim sBrother3 As String = "0"
        Dim sBrother4 As String = "0"
        Dim sBrother5 As String = "0"
        Dim sBrother6 As String = "0"
        Dim sBrother7 As String = "0"
        Dim sBrother8 As String = "0"
        Dim sBrother9 As String = "0"
        Dim sBrother10 As String = "0"

        Dim sHx1 As String = "0"
        Dim sHx2 As String = "0"
        Dim sHx3 As String = "0"
        Dim sHx4 As String = "0"
        Dim sHx5 As String = "0"
        Dim sHx6 As String = "0"
        Dim sHx7 As String = "0"
        Dim sHx8 As String = "0"
        Dim sHx9 As String = "0"
        Dim sHx10 As String = "0"

        Dim sHx11 As String = "0"
        Dim sHx12 As String = "0"
        Dim sHx13 As String = "0"
        Dim sHx14 As String = "0"
        Dim sHx15 As String = "0"

        Dim sSmoke As String = "0"
        Dim sAlcohol As String = "0"
        Dim sExercise As String = "0"
        Dim sTast As String = "0"
        Dim sCar As String = "0"
        Dim sCondom As String = "0"

        ' A ticked box turns its slot to "1". Each box is tested on its own, so several parent
        ' boxes can be ticked at once and all of them are kept.
        If chkParent1.Checked = True Then sParent1 = "1" 'บิดา
        If chkParent2.Checked = True Then sParent2 = "1" 'มารดา
        If chkParent3.Checked = True Then sParent3 = "1" 'บิดาหรือมารดาเลี้ยง
        If chkParent4.Checked = True Then sParent4 = "1" 'บิดาเลี้ยง
        If chkParent5.Checked = True Then sParent5 = "1" 'มารดาเลี้ยง
        If chkParent6.Checked = True Then sParent6 = "1" 'อยู่ด้วยกัน
        If chkParent7.Checked = True Then sParent7 = "1" 'แยกกันอยู่
        If chkParent8.Checked = True Then sParent8 = "1" 'หย่า
        If chkParent9.Checked = True Then sParent9 = "1" 'เสียชีวิต
        If chkParent10.Checked = True Then sParent10 = "1" 'ไม่ทราบ

        ' Sibling boxes follow the same rule, so living arrangement and any number of condition
        ' boxes can be set together.
        If chkBrother1.Checked = True Then sBrother1 = "1" 'อยู่ร่วมบ้าน
        If chkBrother2.Checked = True Then sBrother2 = "1" 'อยู่ต่างบ้าน
        If chkBrother3.Checked = True Then sBrother3 = "1" 'NON
        If chkBrother4.Checked = True Then sBrother4 = "1" 'HT
        If chkBrother5.Checked = True Then sBrother5 = "1" 'DM
        If chkBrother6.Checked = True Then sBrother6 = "1" 'Cancer
        If chkBrother7.Checked = True Then sBrother7 = "1" 'Paralysis
        If chkBrother8.Checked = True Then sBrother8 = "1" 'Mental Ill
        If chkBrother9.Checked = True Then sBrother9 = "1" 'Thalassemia
        If chkBrother10.Checked = True Then sBrother10 = "1" 'Hemophilia

        '   TAB4  Hx
        If optHx1_1.Checked = True Then
            sHx1 = "1"
        Else
            ' The nested Else chain tests the buttons in order and stops at the first checked one,
            ' so the stored code is "1", "2" or "3", or it stays "0" when none is checked.
            If optHx1_2.Checked = True Then
                sHx1 = "2"
            Else
                If optHx1_3.Checked = True Then sHx1 = "3"
            End If
        End If

        If optHx2_1.Checked = True Then
            sHx2 = "1"
        Else
            If optHx2_2.Checked = True Then
                sHx2 = "2"
            Else
                If optHx2_3.Checked = True Then sHx2 = "3"
            End If
        End If

        If optHx3_1.Checked = True Then
            sHx3 = "1"
        Else
            If optHx3_2.Checked = True Then
                sHx3 = "2"
            Else
                If optHx3_3.Checked = True Then sHx3 = "3"
            End If
        End If

        If optHx4_1.Checked = True Then
            sHx4 = "1"
        Else
            If optHx4_2.Checked = True Then
                sHx4 = "2"
            Else
                If optHx4_3.Checked = True Then sHx4 = "3"
            End If
        End If

        If optHx5_1.Checked = True Then
            sHx5 = "1" 'DM
        Else
            If optHx5_2.Checked = True Then
                sHx5 = "2" 'NO
            Else
                If optHx5_3.Checked = True Then sHx5 = "3" 'No Data
            End If
        End If

        If optHx6_1.Checked = True Then
            sHx6 = "1"
        Else
            If optHx6_2.Checked = True Then
                sHx6 = "2"
            Else
                If optHx3_3.Checked = True Then sHx6 = "3" 'ตอนนี้ยัง เด็กเล็กเกิน
            End If
        End If

        ' History items 7 to 15 have only two buttons each, so their codes are "0", "1" or "2".
        If optHx7_1.Checked = True Then
            sHx7 = "1"
        Else
            If optHx7_2.Checked = True Then sHx7 = "2" 'ไม่เคยสำลัก
        End If

        If optHx8_1.Checked = True Then
            sHx8 = "1"
        Else
            If optHx8_2.Checked = True Then sHx8 = "2"
        End If

        If optHx9_1.Checked = True Then
            sHx9 = "1"
        Else
            If optHx9_2.Checked = True Then sHx9 = "2"
        End If

        '   TAB5  Hx
        If optHx10_1.Checked = True Then
            sHx10 = "1"
        Else
            If optHx10_2.Checked = True Then sHx10 = "2"
        End If

        If optHx11_1.Checked = True Then
            sHx11 = "1"
        Else
            If optHx11_2.Checked = True Then sHx11 = "2"
        End If

        If optHx12_1.Checked = True Then
            sHx12 = "1"
        Else
            If optHx12_2.Checked = True Then sHx12 = "2"
        End If

        If optHx13_1.Checked = True Then
            sHx13 = "1"
        Else
            If optHx13_2.Checked = True Then sHx13 = "2"
        End If

        If optHx14_1.Checked = True Then
            sHx14 = "1"
        Else
            If optHx14_2.Checked = True Then sHx14 = "2"
        End If

        If optHx15_1.Checked = True Then
            sHx15 = "1"
        Else
            If optHx15_2.Checked = True Then sHx15 = "2"
        End If

        ' The lifestyle groups have four buttons, coded "1" to "4" by the same first-checked-wins
        ' chain, and "0" means no answer was picked.
        If optSmoke1.Checked = True Then
            sSmoke = "1"
        Else
            If optSmoke2.Checked = True Then
                sSmoke = "2"
            Else
                If optSmoke3.Checked = True Then
                    sSmoke = "3"
                Else
                    If optSmoke4.Checked = True Then sSmoke = "4"
                End If
            End If
        End If

        If optAlcohol1.Checked = True Then
            sAlcohol = "1"
        Else
            If optAlcohol2.Checked = True Then
                sAlcohol = "2"
            Else
                If optAlcohol3.Checked = True Then
                    sAlcohol = "3"
                Else
                    If optAlcohol4.Checked = True Then sAlcohol = "4" 'Alcohol
                End If
            End If
        End If

        If optExercise1.Checked = True Then
            sExercise = "1"
        Else
            If optExercise2.Checked = True Then
                sExercise = "2"
            Else
                If optExercise3.Checked = True Then
                    sExercise = "3"
                Else
                    If optExercise4.Checked = True Then sExercise = "4" 'exercise
                End If
            End If
        End If

        If optTast1.Checked = True Then
            sTast = "1"
        Else
            If optTast2.Checked = True Then
                sTast = "2"
            Else
                If optTast3.Checked = True Then
                    sTast = "3"
                Else
                    If optTast4.Checked = True Then sTast = "4" 'taste
                End If
            End If
        End If

        If optCar1.Checked = True Then
            sCar = "1"
        Else
            If optCar2.Checked = True Then
                sCar = "2"
            Else
                If optCar3.Checked = True Then
                    sCar = "3"
                Else
                    If optCar4.Checked = True Then sCar = "4" 'Car
                End If
            End If
        End If

        ' The condom group has a fifth button, so its code can reach "5".
        If optCondom1.Checked = True Then
            sCondom = "1"
        Else
            If optCondom2.Checked = True Then
                sCondom = "2"
            Else
                If optCondom3.Checked = True Then
                    sCondom = "3"
                Else
                    If optCondom4.Checked = True Then
                        sCondom = "4"
                    Else
                        If optCondom5.Checked = True Then sCondom = "5" 'Condom
                    End If
                End If
            End If
        End If

        ' Ten parent flags are joined with nine "#" separators. For example, ticking only
        ' chkParent1 and chkParent6 gives "1#0#0#0#0#1#0#0#0#0". A flag's position is its only
        ' label, so reordering these terms changes the meaning of the stored data.
        Dim sPARENT As String = ""
        sPARENT = sParent1 & "#" & sParent2 & "#" & sParent3 & "#" & sParent4 & "#" & sParent5 & _
        "#" & sParent6 & "#" & sParent7 & "#" & sParent8 & "#" & sParent9 & "#" & sParent10

        ' Ten sibling flags use the same fixed-position layout as the parent string.
        Dim sBROTHER As String = ""
        sBROTHER = sBrother1 & "#" & sBrother2 & "#" & sBrother3 & "#" & sBrother4 & "#" & sBrother5 & "#" & _
        sBrother6 & "#" & sBrother7 & "#" & sBrother8 & "#" & sBrother9 & "#" & sBrother10

        ' Fifteen history codes go into one string. Items 1 to 6 can hold "0" to "3", and items 7
        ' to 15 can hold "0" to "2".
        Dim sHX As String = ""
        sHX = sHx1 & "#" & sHx2 & "#" & sHx3 & "#" & sHx4 & "#" & sHx5 & "#" & sHx6 & "#" & sHx7 & "#" & sHx8 & "#" & sHx9 & "#" & sHx10 & _
        "#" & sHx11 & "#" & sHx12 & "#" & sHx13 & "#" & sHx14 & "#" & sHx15
        ' The first four characters of the server time text are taken as the year, converted with
        ' CDbl, reduced by 543 and then followed by characters 4 to 13. Text beginning "2567"
        ' therefore gives "2024" plus the next ten characters, and anything past the fourteenth
        ' character is dropped. Shorter text makes Substring throw, and a non-numeric prefix makes
        ' CDbl throw.
        Dim sDate As String = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        ' When tmpUpdate is False, no row is known for this person yet, so a full row is inserted,
        ' including PID.
        If tmpUpdate = False Then
            ' Free text is escaped by doubling backslashes first and then putting a backslash
            ' before each quote. In the other order, the backslash added before a quote would
            ' itself be doubled, leaving the quote unescaped and ending the SQL string early. For
            ' example, it's is stored as it\'s.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_person_health (PID,PARENT,BROTHER,HX,SMOKE,ALCOHOL,EXERCISE,TAST,CAR,CONDOM,D_UPDATE,USER_REC,SMOKE_OFF,ALCOHOL_OFF,PI)", "'" & pPID & "','" & sPARENT & "','" & _
     sBROTHER & "','" & sHX & "','" & sSmoke & "','" & sAlcohol & "','" & sExercise & "','" & sTast & "','" & sCar & "','" & sCondom & "','" & sDate & "','" & _
      vUSERID & "','" & txtSMOKE.Text.Replace("\", "\\").Replace("'", "\'") & "','" & txtALCOHOL.Text.Replace("\", "\\").Replace("'", "\'") & "','" & txtPI.Text.Replace("\", "\\").Replace("'", "\'") & "'")
            ' Marking the row as existing makes a second click on Save update that row instead of
            ' inserting another one with the same PID.
            tmpUpdate = True
        Else
            ' The update rewrites every coded column, the user and date, and the three texts (with
            ' the same escaping) on the row whose PID equals pPID. PID itself is left unchanged.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_person_health", "SMOKE = '" & sSmoke & "',ALCOHOL = '" & sAlcohol & "',EXERCISE = '" & _
              sExercise & "',TAST = '" & sTast & "',CAR = '" & sCar & "',CONDOM = '" & sCondom & "',PARENT = '" & _
              sPARENT & "', BROTHER = '" & sBROTHER & "', HX = '" & sHX & "', USER_REC = '" & _
              vUSERID & "',D_UPDATE = '" & sDate & "',SMOKE_OFF = '" & txtSMOKE.Text.Replace("\", "\\").Replace("'", "\'") & "',ALCOHOL_OFF = '" & txtALCOHOL.Text.Replace("\", "\\").Replace("'", "\'") & "',PI = '" & txtPI.Text.Replace("\", "\\").Replace("'", "\'") & "' ", "PID = '" & pPID & "'")
        End If

        ' The confirmation appears once the insert or update call has returned, with vProgram as
        ' its caption.
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK)
    End Sub

End Class
