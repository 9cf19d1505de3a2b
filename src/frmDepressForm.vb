' Screens one patient visit with two yes/no questions and nine questions scored 0 to 3, stores the
' answers in n_depression and lists the person's earlier screenings. On load, an existing row for
' the visit's sSEQ is mapped back onto the option buttons. Check9Q then recomputes the total into
' tmpQ9, ShowData fills the history list, and CalAge sets tmpYear, which decides whether CheckBox1
' starts checked. cmdSave_Click soft-deletes, inserts or updates depending on chkDelete and
' tmpUPDATE; the insert path also writes m_community_service and m_specialpp rows whose codes
' depend on the 2Q answers, the optQ choice, CheckBox1 and the tmpQ9 band. Button1_Click copies
' the on-screen answers into a one-row table and opens a local report over it.
Imports Microsoft.Reporting.WinForms
Imports System.Globalization
''' <summary>
''' Form state lives in class fields shared by the handlers: tmpUPDATE picks insert or update on
''' save, tmpQ9 holds the 9Q total, tmpYear holds the computed age, and dsRpt with
''' CurrentReportDataSource carries report data.
''' </summary>
Public Class frmDepressForm

    Dim chkData As Boolean = False
    Private Sub frmDepressForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Start locked: the 9Q group, the report button and the delete box stay off until an
        ' existing record is found or the user answers yes to a 2Q question.
        GroupBox2.Enabled = False
        Button1.Enabled = False
        chkDelete.Visible = False

        With ListView1
            ' ROWID and SEQ get width 0 so each item carries its identifiers without showing them;
            ' DisplayData adds subitems in exactly this column order, so the two lists must change
            ' together.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
            .Columns.Add("วันทีรับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("2Q", 40, HorizontalAlignment.Center)
            .Columns.Add("9Q", 40, HorizontalAlignment.Left)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Looks up the current visit by SEQ only, skipping rows with STATUS_AF '8', which is what
        ' the delete path in cmdSave_Click writes; a soft-deleted record therefore counts as
        ' absent and the form opens in insert mode.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_depression", " WHERE SEQ = '" & sSEQ & "' AND STATUS_AF <> '8' ")
        ' A live record puts the form in edit mode: tmpUPDATE True sends the next save to the
        ' update branch, and the report button and delete box become available.
        If ds.Tables(0).Rows.Count > 0 Then
            Button1.Enabled = True
            tmpUPDATE = True
            chkDelete.Visible = True

            ' 2Q answers are stored as "1" for the RadioButton1/RadioButton4 choice and "0"
            ' otherwise; either "1" enables GroupBox2, the same rule the radio click handlers
            ' apply.
            If ds.Tables(0).Rows(0)("2Q_1") = "1" Then
                RadioButton1.Checked = True
                GroupBox2.Enabled = True
            Else
                RadioButton2.Checked = True
            End If

            If ds.Tables(0).Rows(0)("2Q_2") = "1" Then
                RadioButton4.Checked = True
                GroupBox2.Enabled = True
            Else
                RadioButton3.Checked = True
            End If

            ' Each 9Q column holds "0" to "3", mapped to the first to fourth option of its row;
            ' any other value leaves that row with nothing checked, which Check9Q and
            ' cmdSave_Click then read as 0.
            If ds.Tables(0).Rows(0)("9Q_1") = "0" Then
                Q911.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_1") = "1" Then
                Q912.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_1") = "2" Then
                Q913.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_1") = "3" Then
                Q914.Checked = True
            End If

            If ds.Tables(0).Rows(0)("9Q_2") = "0" Then
                Q921.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_2") = "1" Then
                Q922.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_2") = "2" Then
                Q923.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_2") = "3" Then
                Q924.Checked = True
            End If

            If ds.Tables(0).Rows(0)("9Q_3") = "0" Then
                Q931.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_3") = "1" Then
                Q932.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_3") = "2" Then
                Q933.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_3") = "3" Then
                Q934.Checked = True
            End If

            If ds.Tables(0).Rows(0)("9Q_4") = "0" Then
                Q941.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_4") = "1" Then
                Q942.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_4") = "2" Then
                Q943.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_4") = "3" Then
                Q944.Checked = True
            End If

            If ds.Tables(0).Rows(0)("9Q_5") = "0" Then
                Q951.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_5") = "1" Then
                Q952.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_5") = "2" Then
                Q953.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_5") = "3" Then
                Q954.Checked = True
            End If

            If ds.Tables(0).Rows(0)("9Q_6") = "0" Then
                Q961.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_6") = "1" Then
                Q962.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_6") = "2" Then
                Q963.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_6") = "3" Then
                Q964.Checked = True
            End If

            If ds.Tables(0).Rows(0)("9Q_7") = "0" Then
                Q971.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_7") = "1" Then
                Q972.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_7") = "2" Then
                Q973.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_7") = "3" Then
                Q974.Checked = True
            End If

            If ds.Tables(0).Rows(0)("9Q_8") = "0" Then
                Q981.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_8") = "1" Then
                Q982.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_8") = "2" Then
                Q983.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_8") = "3" Then
                Q984.Checked = True
            End If

            If ds.Tables(0).Rows(0)("9Q_9") = "0" Then
                Q991.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_9") = "1" Then
                Q992.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_9") = "2" Then
                Q993.Checked = True
            ElseIf ds.Tables(0).Rows(0)("9Q_9") = "3" Then
                Q994.Checked = True
            End If
            ' Must run after the options are restored so tmpQ9 matches the loaded answers; without
            ' it a save made without clicking any option would band the 9Q total as 0.
            Check9Q()
        End If

        ' The history list covers every non-deleted screening for the person (PID), not only this
        ' visit.
        ShowData()
        CalAge()

        ' tmpYear stays "" when CalAge could not compute an age, and AndAlso stops the "" from
        ' being converted to a number. For example "60" checks the box, while "59" unchecks and
        ' disables it so the user cannot tick it.
        If tmpYear <> "" AndAlso tmpYear >= 60 Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
            CheckBox1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Computes whole years between the person's BIRTH and the visit date sDATE_SERV and stores
    ''' them in tmpYear and tmpMonth. Nothing is assigned when there is no person row, the birth
    ''' value is empty, ModEnCrypt.CheckDate rejects it, or the birth date is not before the visit
    ''' date.
    ''' </summary>
    Private Sub CalAge()
        Dim birth As String = ""
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("BIRTH", " m_person ", " WHERE PID = '" & pPID & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            If Not IsDBNull(ds.Tables(0).Rows(0)("BIRTH")) And ds.Tables(0).Rows(0)("BIRTH") <> "" Then
                ' BIRTH is read as yyyyMMdd and 543 is added to its four-digit year before parsing
                ' with the current culture, so a year part of 1980 becomes 2523; the result is
                ' correct only when the current culture's calendar counts years 543 ahead. The
                ' string must have at least eight characters or Substring throws.
                birth = (ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                Dim xDate As DateTime = DateTime.ParseExact(birth, "yyyyMMdd", CultureInfo.CurrentCulture)
                ' The parsed date is re-formatted as dd/MM/yyyy for ModEnCrypt.CheckDate, and the
                ' age is computed only when that check returns True.
                If ModEnCrypt.CheckDate(xDate.ToString("dd/MM/yyyy")) Then
                    Dim dateValue As DateTime = DateTime.ParseExact(birth, "yyyyMMdd", CultureInfo.CurrentCulture)
                    ' Formatting sDATE_SERV as yyyyMMdd and parsing it back drops any time of day,
                    ' so the span below counts whole days.
                    Dim yyyy As String = CDate(sDATE_SERV).ToString("yyyyMMdd")
                    Dim DatePly As DateTime = DateTime.ParseExact(yyyy, "yyyyMMdd", CultureInfo.CurrentCulture)

                    Dim years As Integer = 0
                    Dim months As Integer = 0
                    Dim days As Integer = 0
                    Dim spn As TimeSpan
                    Dim tspDate As DateTime
                    Dim strAge As String = Nothing
                    If dateValue < DatePly Then
                        spn = DatePly - dateValue
                        ' Treats the span as a date counted from 1 January of year 1, so year
                        ' minus one gives whole years and month minus one gives leftover months.
                        ' For example, a span of 366 days lands on 2 January of year 2, giving 1
                        ' year and 0 months.
                        tspDate = New DateTime(spn.Ticks)
                        years = tspDate.Year - 1
                        months = tspDate.Month - 1
                        days = tspDate.Day - 1
                        ' Only years and months leave this method; the days value is not stored.
                        tmpYear = years.ToString
                        tmpMonth = months.ToString
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Lets the database add the stored answer columns, so each row shows a 2Q total of 0 to 2 and
    ''' a 9Q total of 0 to 27, newest visit first. An empty result clears the list instead of
    ''' calling DisplayData.
    ''' </summary>
    Private Sub ShowData()
        Dim sql As String = "ROWID,SEQ,DATE_SERV,2Q_1 + 2Q_2 AS 2Q,9Q_1 + 9Q_2 + 9Q_3  + 9Q_4 + 9Q_5 + 9Q_6 + " & _
        "9Q_7  + 9Q_8 + 9Q_9 AS 9Q"
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(sql, " n_depression ", " WHERE PID = '" & pPID & "'" & _
                                                     " AND STATUS_AF <> '8' " & _
                                                     " ORDER BY DATE_SERV DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds ListView1 from the first table of ds, adding values in the column order set up in
    ''' the Load handler: ROWID, SEQ, visit date, 2Q total and 9Q total.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strAry() As String = Nothing
        Dim dr As DataRow
        Dim lvitems As System.Windows.Forms.ListViewItem
        Dim viewOrder As String = ""
        Dim i As Integer
        Try
            ListView1.Items.Clear()
            ' Suspends repainting while rows are added; EndUpdate below repaints once.
            Me.ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                lvitems = ListView1.Items.Add(dr("ROWID"))

                'seq
                lvitems.SubItems.Add(dr("SEQ"))
                'date_serv
                If Not IsDBNull(dr("DATE_SERV")) Then
                    ' Uses the same +543 year conversion as CalAge, then shows the date as "d MMM
                    ' yyyy" in the current culture; DATE_SERV needs at least eight characters.
                    lvitems.SubItems.Add(DateTime.ParseExact((dr("DATE_SERV").ToString.Substring(0, 4) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    lvitems.SubItems.Add("")
                End If

                '2Q
                If Not IsDBNull(dr("2Q")) Then
                    ' A total comes back null when any summed column is null, and it is then shown
                    ' as "0".
                    lvitems.SubItems.Add(dr("2Q"))
                Else
                    lvitems.SubItems.Add("0")
                End If

                '9Q
                If Not IsDBNull(dr("9Q")) Then
                    lvitems.SubItems.Add(dr("9Q"))
                Else
                    lvitems.SubItems.Add("0")
                End If

                ' Index is zero-based, so the first, third, fifth and later odd-numbered rows on
                ' screen get the light blue stripe.
                If lvitems.Index Mod 2 = 0 Then
                    lvitems.BackColor = Color.LightBlue
                End If
            Next
            Me.ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' RadioButton1 and RadioButton4 are the choices saved as "1"; either one opens the 9Q group.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton1.Click
        If RadioButton1.Checked Then
            GroupBox2.Enabled = True
        End If
    End Sub

    Private Sub RadioButton4_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton4.Click
        If RadioButton4.Checked Then
            GroupBox2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' This handler tests RadioButton3, not the button clicked, so GroupBox2 closes only when both
    ''' questions have their "0" choice. Clicking RadioButton2 closes it only if RadioButton3 is
    ''' already checked, and the RadioButton3 handler below mirrors this.
    ''' </summary>
    Private Sub RadioButton2_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton2.Click
        If RadioButton3.Checked Then
            GroupBox2.Enabled = False
        End If
    End Sub

    Private Sub RadioButton3_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton3.Click
        If RadioButton2.Checked Then
            GroupBox2.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Latest 9Q total, written only by Check9Q; the insert path in cmdSave_Click picks the
    ''' m_specialpp band code from it.
    ''' </summary>
    Dim tmpQ9 As Integer = 0
    ''' <summary>
    ''' False until a record is loaded or inserted; it decides between the insert and update
    ''' branches of cmdSave_Click.
    ''' </summary>
    Dim tmpUPDATE As Boolean = False
    ''' <summary>
    ''' Collects the answers as strings, then takes one of three paths: soft delete when chkDelete
    ''' is checked, insert with extra coding rows when tmpUPDATE is False, otherwise an update of
    ''' the n_depression row. Every path refreshes the history list at the end.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        Dim tmpProvider As String = sPROVIDER
        ' Takes the first four characters of MySQL_Sysdate as a year, subtracts 543, and appends
        ' the next ten characters. For example, a year part of 2567 becomes 2024, so the sysdate
        ' string must be at least 14 characters long.
        Dim tmpD_Update As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Dim tmpDateserv As String = CDate(sDATE_SERV).ToString("yyyyMMdd")
        ' The visit date is formatted in the current culture and then shifted back 543 years,
        ' which reverses the conversion used when dates are displayed.
        tmpDateserv = (tmpDateserv.ToString.Substring(0, 4) - 543) & tmpDateserv.ToString.Substring(4, 4)
        Dim tmp2Q1 As String = ""
        ' 2Q is stored as "1" for RadioButton1/RadioButton4 and "0" for anything else, including
        ' no choice.
        If RadioButton1.Checked = True Then
            tmp2Q1 = "1"
        Else
            tmp2Q1 = "0"
        End If
        Dim tmp2Q2 As String = ""
        If RadioButton4.Checked = True Then
            tmp2Q2 = "1"
        Else
            tmp2Q2 = "0"
        End If
        ' Each 9Q row starts at "0", so an unanswered row is saved as 0; this is the reverse of
        ' the mapping in the Load handler.
        Dim tmp9Q1 As String = "0"
        If Q911.Checked = True Then
            tmp9Q1 = "0"
        ElseIf Q912.Checked = True Then
            tmp9Q1 = "1"
        ElseIf Q913.Checked = True Then
            tmp9Q1 = "2"
        ElseIf Q914.Checked = True Then
            tmp9Q1 = "3"
        End If
        Dim tmp9Q2 As String = "0"
        If Q921.Checked = True Then
            tmp9Q2 = "0"
        ElseIf Q922.Checked = True Then
            tmp9Q2 = "1"
        ElseIf Q923.Checked = True Then
            tmp9Q2 = "2"
        ElseIf Q924.Checked = True Then
            tmp9Q2 = "3"
        End If
        Dim tmp9Q3 As String = "0"
        If Q931.Checked = True Then
            tmp9Q3 = "0"
        ElseIf Q932.Checked = True Then
            tmp9Q3 = "1"
        ElseIf Q933.Checked = True Then
            tmp9Q3 = "2"
        ElseIf Q934.Checked = True Then
            tmp9Q3 = "3"
        End If
        Dim tmp9Q4 As String = "0"
        If Q941.Checked = True Then
            tmp9Q4 = "0"
        ElseIf Q942.Checked = True Then
            tmp9Q4 = "1"
        ElseIf Q943.Checked = True Then
            tmp9Q4 = "2"
        ElseIf Q944.Checked = True Then
            tmp9Q4 = "3"
        End If
        Dim tmp9Q5 As String = "0"
        If Q951.Checked = True Then
            tmp9Q5 = "0"
        ElseIf Q952.Checked = True Then
            tmp9Q5 = "1"
        ElseIf Q953.Checked = True Then
            tmp9Q5 = "2"
        ElseIf Q954.Checked = True Then
            tmp9Q5 = "3"
        End If
        Dim tmp9Q6 As String = "0"
        If Q961.Checked = True Then
            tmp9Q6 = "0"
        ElseIf Q962.Checked = True Then
            tmp9Q6 = "1"
        ElseIf Q963.Checked = True Then
            tmp9Q6 = "2"
        ElseIf Q964.Checked = True Then
            tmp9Q6 = "3"
        End If
        Dim tmp9Q7 As String = "0"
        If Q971.Checked = True Then
            tmp9Q7 = "0"
        ElseIf Q972.Checked = True Then
            tmp9Q7 = "1"
        ElseIf Q973.Checked = True Then
            tmp9Q7 = "2"
        ElseIf Q974.Checked = True Then
            tmp9Q7 = "3"
        End If
        Dim tmp9Q8 As String = "0"
        If Q981.Checked = True Then
            tmp9Q8 = "0"
        ElseIf Q982.Checked = True Then
            tmp9Q8 = "1"
        ElseIf Q983.Checked = True Then
            tmp9Q8 = "2"
        ElseIf Q984.Checked = True Then
            tmp9Q8 = "3"
        End If
        Dim tmp9Q9 As String = "0"
        If Q991.Checked = True Then
            tmp9Q9 = "0"
        ElseIf Q992.Checked = True Then
            tmp9Q9 = "1"
        ElseIf Q993.Checked = True Then
            tmp9Q9 = "2"
        ElseIf Q994.Checked = True Then
            tmp9Q9 = "3"
        End If

        ' Soft delete: STATUS_AF '8' hides the row from every query in this form. The m_specialpp
        ' and m_community_service rows written at insert time are not touched.
        If chkDelete.Checked Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_depression", "STATUS_AF = '8' ", "PID = '" & pPID & "' AND SEQ = '" & sSEQ & "'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        ElseIf tmpUPDATE = False Then

            ' An exception from either insert is caught with no message, and the m_specialpp
            ' inserts and the success message below still run.
            Try
                'insert 
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_depression (HOSPCODE,PID,SEQ,DATE_SERV,2Q_1,2Q_2,9Q_1,9Q_2,9Q_3,9Q_4,9Q_5,9Q_6,9Q_7,9Q_8,9Q_9," & _
                                               "PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "'," & sSEQ & ",'" & tmpDateserv & "','" & tmp2Q1 & "','" & _
                                               tmp2Q2 & "','" & tmp9Q1 & "','" & tmp9Q2 & "','" & tmp9Q3 & "','" & tmp9Q4 & "','" & tmp9Q5 & "','" & _
                                               tmp9Q6 & "','" & tmp9Q7 & "','" & tmp9Q8 & "','" & tmp9Q9 & "','" & _
                                                tmpProvider & "','" & tmpD_Update & "','" & vUSERID & "','1'")

                'm_community_service insert
                If sSERVPLACE = "2" Then
                    ' Only for sSERVPLACE "2": adds one m_community_service row with the fixed
                    ' code 1B021 and STATUS_AF '2'.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_community_service (HOSPCODE,PID,SEQ,DATE_SERV,COMSERVICE," & _
                                     "PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "','" & sSEQ & "','" & tmpDateserv & "','1B021','" & _
                                                                              tmpProvider & "','" & tmpD_Update & "','" & vUSERID & "','2'")
                End If

            Catch ex As Exception

            End Try

            ' "1" when neither yes choice is checked and "0" when either is. It picks the last
            ' digit of the optQ code and decides whether the 9Q band row is written.
            Dim p43TrueUCAE As String = "1"
            If RadioButton1.Checked = True Or RadioButton4.Checked = True Then
                p43TrueUCAE = "0"
            End If
            'insert m_specialpp 2Q
            Dim tmp2Q As String = ""
            ' optQ2 to optQ7 each select a pair of codes, ending in 0 when p43TrueUCAE is "1" and
            ' in 1 otherwise. For example, optQ4 with a yes answer gives 1B151.
            If optQ2.Checked = True Then
                If p43TrueUCAE = "1" Then
                    tmp2Q = "1B130"
                Else
                    tmp2Q = "1B131"
                End If

            ElseIf optQ3.Checked = True Then
                If p43TrueUCAE = "1" Then
                    tmp2Q = "1B140"
                Else
                    tmp2Q = "1B141"
                End If
            ElseIf optQ4.Checked = True Then
                If p43TrueUCAE = "1" Then
                    tmp2Q = "1B150"
                Else
                    tmp2Q = "1B151"
                End If
            ElseIf optQ5.Checked = True Then
                If p43TrueUCAE = "1" Then
                    tmp2Q = "1B160"
                Else
                    tmp2Q = "1B161"
                End If
            ElseIf optQ6.Checked = True Then
                If p43TrueUCAE = "1" Then
                    tmp2Q = "1B170"
                Else
                    tmp2Q = "1B171"
                End If
            ElseIf optQ7.Checked = True Then
                If p43TrueUCAE = "1" Then
                    tmp2Q = "1B180"
                Else
                    tmp2Q = "1B181"
                End If
            End If

            ' optQ1 means no row here. If none of optQ1 to optQ7 is checked, tmp2Q stays "" and a
            ' row with an empty PPSPECIAL is written.
            If optQ1.Checked = False Then
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL," & _
                                                                  "PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & _
                                                                  "','" & sSEQ & "','" & tmpDateserv & "','" & sSERVPLACE & "','" & tmp2Q & "','" & vHcode & "','" & tmpProvider & "','" & tmpD_Update & _
                                                                  "','" & vUSERID & "','2'")
            End If

            ' The band code chosen from tmpQ9; it depends on whether CheckBox1 is checked.
            Dim tmpQ9Special As String = ""
            'insert m_specialpp Q9
            If CheckBox1.Checked = True Then
                'เป็นผู้สูงอายุ ให้บันทึก 1B0280/1B0281(OTHER)
                If p43TrueUCAE = "1" Then
                    'บันทึก 1B0280(OTHER)
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL," & _
                                                               "PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & _
                                                               "','" & sSEQ & "','" & tmpDateserv & "','" & sSERVPLACE & "','1B0280','" & vHcode & "','" & tmpProvider & "','" & tmpD_Update & _
                                                               "','" & vUSERID & "','2'")
                Else
                    'บันทึก 1B0281(OTHER)
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL," & _
                                                               "PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & _
                                                               "','" & sSEQ & "','" & tmpDateserv & "','" & sSERVPLACE & "','1B0281','" & vHcode & "','" & tmpProvider & "','" & tmpD_Update & _
                                                               "','" & vUSERID & "','2'")
                End If

                ' With CheckBox1 checked, bands are below 7, 7 to 12, 13 to 18, and 19 or more.
                ' For example, a total of 12 gives 1B0283 and 13 gives 1B0284.
                If tmpQ9 < 7 Then
                    tmpQ9Special = "1B0282"
                ElseIf tmpQ9 >= 7 And tmpQ9 <= 12 Then
                    tmpQ9Special = "1B0283"
                ElseIf tmpQ9 >= 13 And tmpQ9 <= 18 Then
                    tmpQ9Special = "1B0284"
                ElseIf tmpQ9 >= 19 Then
                    tmpQ9Special = "1B0285"
                End If

            Else
                ' Same bands with the other code set. For example, a total of 6 gives 1B0260 and
                ' 20 gives 1B0263.
                If tmpQ9 < 7 Then
                    tmpQ9Special = "1B0260"
                ElseIf tmpQ9 >= 7 And tmpQ9 <= 12 Then
                    tmpQ9Special = "1B0261"
                ElseIf tmpQ9 >= 13 And tmpQ9 <= 18 Then
                    tmpQ9Special = "1B0262"
                ElseIf tmpQ9 >= 19 Then
                    tmpQ9Special = "1B0263"
                End If
            End If

            ' The band row is written only with at least one yes 2Q answer. With both answers "0",
            ' only the CheckBox1 row (1B0280) and the optQ row can be written.
            If p43TrueUCAE = "0" Then
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL," & _
                                                                  "PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & _
                                                                  "','" & sSEQ & "','" & tmpDateserv & "','" & sSERVPLACE & "','" & tmpQ9Special & "','" & vHcode & "','" & tmpProvider & "','" & tmpD_Update & _
                                                                  "','" & vUSERID & "','2'")
            End If


            ' Switching to edit mode means a second save on the same form updates n_depression
            ' instead of inserting a duplicate visit row and coding rows; the report button
            ' becomes usable.
            Button1.Enabled = True
            tmpUPDATE = True
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            'update

            Try
                ' Rewrites the answers, PROVIDER and D_UPDATE of the live row and sets STATUS_AF
                ' back to '1'. The m_specialpp rows from the insert are not changed, so their band
                ' codes keep the total that applied at insert time.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_depression", "2Q_1 = '" & tmp2Q1 & "',2Q_2 = '" & _
                                                                  tmp2Q2 & "',9Q_1 = '" & tmp9Q1 & "',9Q_2 = '" & _
                                                                  tmp9Q2 & "',9Q_3 = '" & tmp9Q3 & "',9Q_4 = '" & _
                                                                  tmp9Q4 & "',9Q_5 = '" & tmp9Q5 & "',9Q_6 = '" & _
                                                                  tmp9Q6 & "',9Q_7 = '" & tmp9Q7 & "',9Q_8 = '" & _
                                                                  tmp9Q8 & "',9Q_9 = '" & tmp9Q9 & "',PROVIDER = '" & _
                                                                tmpProvider & "',D_UPDATE = '" & tmpD_Update & "', STATUS_AF = '1' ", "PID = '" & pPID & _
                                                                  "' AND SEQ = '" & sSEQ & "' AND STATUS_AF <> '8' ")
                ' The message appears only when the update call does not throw; an exception ends
                ' the branch with no message.
                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception

            End Try
        End If

        ' Reloads the history so added, changed or deleted totals appear at once.
        ShowData()
    End Sub
    ''' <summary>
    ''' Maps the checked option in each of the nine rows to 0 to 3, with unanswered rows counted as
    ''' 0, and adds them into tmpQ9, a total from 0 to 27. For example, Q912, Q923 and Q934 with all
    ''' other rows on their first option give 1+2+3 = 6.
    ''' </summary>
    Private Sub Check9Q()
        Dim sum1 As String = "0"
        If Q911.Checked = True Then
            sum1 = "0"
        ElseIf Q912.Checked = True Then
            sum1 = "1"
        ElseIf Q913.Checked = True Then
            sum1 = "2"
        ElseIf Q914.Checked = True Then
            sum1 = "3"
        End If
        Dim sum2 As String = "0"
        If Q921.Checked = True Then
            sum2 = "0"
        ElseIf Q922.Checked = True Then
            sum2 = "1"
        ElseIf Q923.Checked = True Then
            sum2 = "2"
        ElseIf Q924.Checked = True Then
            sum2 = "3"
        End If
        Dim sum3 As String = "0"
        If Q931.Checked = True Then
            sum3 = "0"
        ElseIf Q932.Checked = True Then
            sum3 = "1"
        ElseIf Q933.Checked = True Then
            sum3 = "2"
        ElseIf Q934.Checked = True Then
            sum3 = "3"
        End If
        Dim sum4 As String = "0"
        If Q941.Checked = True Then
            sum4 = "0"
        ElseIf Q942.Checked = True Then
            sum4 = "1"
        ElseIf Q943.Checked = True Then
            sum4 = "2"
        ElseIf Q944.Checked = True Then
            sum4 = "3"
        End If
        Dim sum5 As String = "0"
        If Q951.Checked = True Then
            sum5 = "0"
        ElseIf Q952.Checked = True Then
            sum5 = "1"
        ElseIf Q953.Checked = True Then
            sum5 = "2"
        ElseIf Q954.Checked = True Then
            sum5 = "3"
        End If
        Dim sum6 As String = "0"
        If Q961.Checked = True Then
            sum6 = "0"
        ElseIf Q962.Checked = True Then
            sum6 = "1"
        ElseIf Q963.Checked = True Then
            sum6 = "2"
        ElseIf Q964.Checked = True Then
            sum6 = "3"
        End If
        Dim sum7 As String = "0"
        If Q971.Checked = True Then
            sum7 = "0"
        ElseIf Q972.Checked = True Then
            sum7 = "1"
        ElseIf Q973.Checked = True Then
            sum7 = "2"
        ElseIf Q974.Checked = True Then
            sum7 = "3"
        End If
        Dim sum8 As String = "0"
        If Q981.Checked = True Then
            sum8 = "0"
        ElseIf Q982.Checked = True Then
            sum8 = "1"
        ElseIf Q983.Checked = True Then
            sum8 = "2"
        ElseIf Q984.Checked = True Then
            sum8 = "3"
        End If
        Dim sum9 As String = "0"
        If Q991.Checked = True Then
            sum9 = "0"
        ElseIf Q992.Checked = True Then
            sum9 = "1"
        ElseIf Q993.Checked = True Then
            sum9 = "2"
        ElseIf Q994.Checked = True Then
            sum9 = "3"
        End If
        tmpQ9 = CInt(sum1) + CInt(sum2) + CInt(sum3) + CInt(sum4) + CInt(sum5) + CInt(sum6) + CInt(sum7) + CInt(sum8) + CInt(sum9)
        ' The label shows the same sum as tmpQ9; Button1_Click later copies this text into the
        ' report.
        Label16.Text = "คะแนนรวม 9Q = " & (CInt(sum1) + CInt(sum2) + CInt(sum3) + CInt(sum4) + CInt(sum5) + CInt(sum6) + CInt(sum7) + CInt(sum8) + CInt(sum9)) & " คะแนน"
    End Sub

    ''' <summary>
    ''' Each of the 36 option handlers below calls Check9Q, so tmpQ9 and Label16 follow every click.
    ''' </summary>
    Private Sub Q911_Click(sender As System.Object, e As System.EventArgs) Handles Q911.Click
        Check9Q()
    End Sub
    Private Sub Q912_Click(sender As System.Object, e As System.EventArgs) Handles Q912.Click
        Check9Q()
    End Sub
    Private Sub Q913_Click(sender As System.Object, e As System.EventArgs) Handles Q913.Click
        Check9Q()
    End Sub
    Private Sub Q914_Click(sender As System.Object, e As System.EventArgs) Handles Q914.Click
        Check9Q()
    End Sub
    Private Sub Q921_Click(sender As System.Object, e As System.EventArgs) Handles Q921.Click
        Check9Q()
    End Sub
    Private Sub Q922_Click(sender As System.Object, e As System.EventArgs) Handles Q922.Click
        Check9Q()
    End Sub
    Private Sub Q923_Click(sender As System.Object, e As System.EventArgs) Handles Q923.Click
        Check9Q()
    End Sub
    Private Sub Q924_Click(sender As System.Object, e As System.EventArgs) Handles Q924.Click
        Check9Q()
    End Sub
    Private Sub Q931_Click(sender As System.Object, e As System.EventArgs) Handles Q931.Click
        Check9Q()
    End Sub
    Private Sub Q932_Click(sender As System.Object, e As System.EventArgs) Handles Q932.Click
        Check9Q()
    End Sub
    Private Sub Q933_Click(sender As System.Object, e As System.EventArgs) Handles Q933.Click
        Check9Q()
    End Sub
    Private Sub Q934_Click(sender As System.Object, e As System.EventArgs) Handles Q934.Click
        Check9Q()
    End Sub
    Private Sub Q941_Click(sender As System.Object, e As System.EventArgs) Handles Q941.Click
        Check9Q()
    End Sub
    Private Sub Q942_Click(sender As System.Object, e As System.EventArgs) Handles Q942.Click
        Check9Q()
    End Sub
    Private Sub Q943_Click(sender As System.Object, e As System.EventArgs) Handles Q943.Click
        Check9Q()
    End Sub
    Private Sub Q944_Click(sender As System.Object, e As System.EventArgs) Handles Q944.Click
        Check9Q()
    End Sub
    Private Sub Q951_Click(sender As System.Object, e As System.EventArgs) Handles Q951.Click
        Check9Q()
    End Sub
    Private Sub Q952_Click(sender As System.Object, e As System.EventArgs) Handles Q952.Click
        Check9Q()
    End Sub
    Private Sub Q953_Click(sender As System.Object, e As System.EventArgs) Handles Q953.Click
        Check9Q()
    End Sub
    Private Sub Q954_Click(sender As System.Object, e As System.EventArgs) Handles Q954.Click
        Check9Q()
    End Sub
    Private Sub Q961_Click(sender As System.Object, e As System.EventArgs) Handles Q961.Click
        Check9Q()
    End Sub
    Private Sub Q962_Click(sender As System.Object, e As System.EventArgs) Handles Q962.Click
        Check9Q()
    End Sub
    Private Sub Q963_Click(sender As System.Object, e As System.EventArgs) Handles Q963.Click
        Check9Q()
    End Sub
    Private Sub Q964_Click(sender As System.Object, e As System.EventArgs) Handles Q964.Click
        Check9Q()
    End Sub
    Private Sub Q971_Click(sender As System.Object, e As System.EventArgs) Handles Q971.Click
        Check9Q()
    End Sub
    Private Sub Q972_Click(sender As System.Object, e As System.EventArgs) Handles Q972.Click
        Check9Q()
    End Sub
    Private Sub Q973_Click(sender As System.Object, e As System.EventArgs) Handles Q973.Click
        Check9Q()
    End Sub
    Private Sub Q974_Click(sender As System.Object, e As System.EventArgs) Handles Q974.Click
        Check9Q()
    End Sub
    Private Sub Q981_Click(sender As System.Object, e As System.EventArgs) Handles Q981.Click
        Check9Q()
    End Sub
    Private Sub Q982_Click(sender As System.Object, e As System.EventArgs) Handles Q982.Click
        Check9Q()
    End Sub
    Private Sub Q983_Click(sender As System.Object, e As System.EventArgs) Handles Q983.Click
        Check9Q()
    End Sub
    Private Sub Q984_Click(sender As System.Object, e As System.EventArgs) Handles Q984.Click
        Check9Q()
    End Sub
    Private Sub Q991_Click(sender As System.Object, e As System.EventArgs) Handles Q991.Click
        Check9Q()
    End Sub
    Private Sub Q992_Click(sender As System.Object, e As System.EventArgs) Handles Q992.Click
        Check9Q()
    End Sub
    Private Sub Q993_Click(sender As System.Object, e As System.EventArgs) Handles Q993.Click
        Check9Q()
    End Sub
    Private Sub Q994_Click(sender As System.Object, e As System.EventArgs) Handles Q994.Click
        Check9Q()
    End Sub

    ''' <summary>
    ''' Builds a one-row, 18-column table from the person record and the current on-screen answers,
    ''' then opens rptDepressForm.rdlc over it in frmReportView. Saved and unsaved answers are
    ''' treated the same.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim PatientInfo() As String = Nothing
        Dim header_id, name, birth, chwpart, who, who1, who9, who10 As DataColumn
        Dim dsP As DataSet
        Dim dtH As DataTable
        Dim strProvince As String = ""
        Dim tmpBirth As String = ""
        Dim strBirth As String = ""
        Dim tmpAge As String = ""
        Dim tmpCID As String = ""
        ' Reads Rows(0) without checking the count, so it relies on a live m_person row existing
        ' for pPID.
        dsP = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8'")
        If Not IsDBNull(dsP.Tables(0).Rows(0)("CID")) Then
            ' CID, NAME and LNAME pass through Decode before they are shown.
            tmpCID = Decode(dsP.Tables(0).Rows(0)("CID")).ToString
        End If
        ' strProvince first holds the PRENAME code. It then becomes the prefix name from
        ' SELECT_NAME_PRENAME followed by the decoded first and last names, separated by two
        ' spaces.
        strProvince = dsP.Tables(0).Rows(0)("PRENAME").ToString
        strProvince = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(strProvince) & Decode(dsP.Tables(0).Rows(0)("NAME")).ToString & "  " & _
                                  Decode(dsP.Tables(0).Rows(0)("LNAME")).ToString

        ' Uses the same birth conversion as CalAge but measures against DateTime.Now, so the
        ' report shows the age today rather than at the visit. A missing, rejected or future birth
        ' date leaves tmpBirth empty and puts a fixed text in tmpAge.
        If Not IsDBNull(dsP.Tables(0).Rows(0)("BIRTH")) And dsP.Tables(0).Rows(0)("BIRTH") <> "" Then
            strBirth = (dsP.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4) + 543) & dsP.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
            Dim xDate As DateTime = DateTime.ParseExact(strBirth, "yyyyMMdd", CultureInfo.CurrentCulture)
            If ModEnCrypt.CheckDate(xDate.ToString("dd/MM/yyyy")) Then
                tmpBirth = DateTime.ParseExact(strBirth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Dim dateValue As DateTime = DateTime.ParseExact(strBirth, "yyyyMMdd", CultureInfo.CurrentCulture)

                Dim years As Integer = 0
                Dim months As Integer = 0
                Dim days As Integer = 0
                Dim spn As TimeSpan
                Dim tspDate As DateTime
                Dim strAge As String = Nothing
                If dateValue < DateTime.Now Then
                    spn = DateTime.Now - dateValue
                    ' Uses the same tick-to-date step as CalAge: year minus one gives whole years.
                    tspDate = New DateTime(spn.Ticks)
                    years = tspDate.Year - 1
                    months = tspDate.Month - 1
                    days = tspDate.Day - 1
                    tmpAge = years.ToString & " ปี "
                Else
                    tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
            End If
        Else
            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
        End If
        Dim strAddress As String = ""
        Erase PatientInfo
        ' The report reads fields by the names FIELD1 to FIELD18; they are added in numeric order
        ' even though the variable names do not follow it.
        dtH = New DataTable
        dtH.Clear()
        header_id = New DataColumn("FIELD1", Type.GetType("System.String"))
        name = New DataColumn("FIELD2", Type.GetType("System.String"))
        birth = New DataColumn("FIELD3", Type.GetType("System.String"))
        chwpart = New DataColumn("FIELD4", Type.GetType("System.String"))
        who = New DataColumn("FIELD5", Type.GetType("System.String"))
        who1 = New DataColumn("FIELD6", Type.GetType("System.String"))
        who9 = New DataColumn("FIELD7", Type.GetType("System.String"))
        who10 = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim who11 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim who2 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim who3 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim who4 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim who5 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim who6 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim who7 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim who8 As New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim who12 As New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim who13 As New DataColumn("FIELD18", Type.GetType("System.String"))
        dtH.Columns.Add(header_id)
        dtH.Columns.Add(name)
        dtH.Columns.Add(birth)
        dtH.Columns.Add(chwpart)
        dtH.Columns.Add(who)
        dtH.Columns.Add(who1)
        dtH.Columns.Add(who9)
        dtH.Columns.Add(who10)
        dtH.Columns.Add(who11)
        dtH.Columns.Add(who2)
        dtH.Columns.Add(who3)
        dtH.Columns.Add(who4)
        dtH.Columns.Add(who5)
        dtH.Columns.Add(who6)
        dtH.Columns.Add(who7)
        dtH.Columns.Add(who8)
        dtH.Columns.Add(who12)
        dtH.Columns.Add(who13)

        'แบบคัดกรองโรคซึมเศร้า 9 คำถาม  (คำถาม 2 ข้อ)
        Dim tmp2Q1 As String = ""
        ' Read from the controls rather than the database, with the same encoding as
        ' cmdSave_Click, so the report shows whatever is on screen now.
        If RadioButton1.Checked = True Then
            tmp2Q1 = "1"
        Else
            tmp2Q1 = "0"
        End If
        Dim tmp2Q2 As String = ""
        If RadioButton4.Checked = True Then
            tmp2Q2 = "1"
        Else
            tmp2Q2 = "0"
        End If
        Dim tmp9Q1 As String = "0"
        If Q911.Checked = True Then
            tmp9Q1 = "0"
        ElseIf Q912.Checked = True Then
            tmp9Q1 = "1"
        ElseIf Q913.Checked = True Then
            tmp9Q1 = "2"
        ElseIf Q914.Checked = True Then
            tmp9Q1 = "3"
        End If
        Dim tmp9Q2 As String = "0"
        If Q921.Checked = True Then
            tmp9Q2 = "0"
        ElseIf Q922.Checked = True Then
            tmp9Q2 = "1"
        ElseIf Q923.Checked = True Then
            tmp9Q2 = "2"
        ElseIf Q924.Checked = True Then
            tmp9Q2 = "3"
        End If
        Dim tmp9Q3 As String = "0"
        If Q931.Checked = True Then
            tmp9Q3 = "0"
        ElseIf Q932.Checked = True Then
            tmp9Q3 = "1"
        ElseIf Q933.Checked = True Then
            tmp9Q3 = "2"
        ElseIf Q934.Checked = True Then
            tmp9Q3 = "3"
        End If
        Dim tmp9Q4 As String = "0"
        If Q941.Checked = True Then
            tmp9Q4 = "0"
        ElseIf Q942.Checked = True Then
            tmp9Q4 = "1"
        ElseIf Q943.Checked = True Then
            tmp9Q4 = "2"
        ElseIf Q944.Checked = True Then
            tmp9Q4 = "3"
        End If
        Dim tmp9Q5 As String = "0"
        If Q951.Checked = True Then
            tmp9Q5 = "0"
        ElseIf Q952.Checked = True Then
            tmp9Q5 = "1"
        ElseIf Q953.Checked = True Then
            tmp9Q5 = "2"
        ElseIf Q954.Checked = True Then
            tmp9Q5 = "3"
        End If
        Dim tmp9Q6 As String = "0"
        If Q961.Checked = True Then
            tmp9Q6 = "0"
        ElseIf Q962.Checked = True Then
            tmp9Q6 = "1"
        ElseIf Q963.Checked = True Then
            tmp9Q6 = "2"
        ElseIf Q964.Checked = True Then
            tmp9Q6 = "3"
        End If
        Dim tmp9Q7 As String = "0"
        If Q971.Checked = True Then
            tmp9Q7 = "0"
        ElseIf Q972.Checked = True Then
            tmp9Q7 = "1"
        ElseIf Q973.Checked = True Then
            tmp9Q7 = "2"
        ElseIf Q974.Checked = True Then
            tmp9Q7 = "3"
        End If
        Dim tmp9Q8 As String = "0"
        If Q981.Checked = True Then
            tmp9Q8 = "0"
        ElseIf Q982.Checked = True Then
            tmp9Q8 = "1"
        ElseIf Q983.Checked = True Then
            tmp9Q8 = "2"
        ElseIf Q984.Checked = True Then
            tmp9Q8 = "3"
        End If
        Dim tmp9Q9 As String = "0"
        If Q991.Checked = True Then
            tmp9Q9 = "0"
        ElseIf Q992.Checked = True Then
            tmp9Q9 = "1"
        ElseIf Q993.Checked = True Then
            tmp9Q9 = "2"
        ElseIf Q994.Checked = True Then
            tmp9Q9 = "3"
        End If
        Try
            ' Clearing dsRpt keeps this click's table at index 0, which is the table bound below.
            dsRpt.Tables.Clear()
            Dim header_row As DataRow = dtH.NewRow
            ' The facility name comes from SELECT_NAME_HCODE, with one abbreviation replaced by
            ' its full form.
            header_row("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            ' The visit date is printed in the short "d MMM yy" format of the current culture.
            header_row("FIELD2") = "วันที่คัดกรอง " & CDate(sDATE_SERV).ToString("d MMM yy")
            header_row("FIELD3") = "ชื่อ-สกุล " & strProvince

            header_row("FIELD4") = "วดป. เกิด " & tmpBirth & " อายุ: " & tmpAge
            header_row("FIELD5") = "ที่อยู่: " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(pPID)
            header_row("FIELD6") = "เลขที่บัตรประชาชน " & tmpCID

            ' A string plus 1 is added numerically in VB, so "0" becomes 1 and "3" becomes 4. The
            ' 2Q fields therefore hold 1 or 2, and the 9Q fields hold 1 to 4.
            header_row("FIELD7") = tmp2Q1 + 1
            header_row("FIELD8") = tmp2Q2 + 1
            header_row("FIELD9") = tmp9Q1 + 1
            header_row("FIELD10") = tmp9Q2 + 1
            header_row("FIELD11") = tmp9Q3 + 1
            header_row("FIELD12") = tmp9Q4 + 1
            header_row("FIELD13") = tmp9Q5 + 1
            header_row("FIELD14") = tmp9Q6 + 1
            header_row("FIELD15") = tmp9Q7 + 1
            header_row("FIELD16") = tmp9Q8 + 1
            header_row("FIELD17") = tmp9Q9 + 1
            ' FIELD18 copies Label16, so the printed total is whatever Check9Q last displayed.
            header_row("FIELD18") = Label16.Text

            dtH.Rows.Add(header_row)
            dsRpt.Tables.Add(dtH)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' If building the row fails, the report is not opened.
            Exit Sub
        End Try
        '-----------------------------------------------------------------------
        Dim objForm As New frmReportView
        Dim rp1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        ' The report definition is loaded from a Reports folder beside the executable.
        objForm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDepressForm.rdlc"
        objForm.ReportViewer1.LocalReport.DataSources.Clear()
        ' The name must match the dataset name defined inside the rdlc, or the report finds no
        ' data for its fields.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        objForm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the viewer is prepared but not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            objForm.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' One data source object is reused by every report click; Name and value are set again each
    ''' time before it is attached to a fresh viewer.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Holds only the latest report table, because Button1_Click clears it before each use.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Age in whole years as text, or "" when CalAge could not compute it; the Load handler
    ''' compares it with 60.
    ''' </summary>
    Dim tmpYear As String = ""
    Dim tmpMonth As String = ""

End Class
