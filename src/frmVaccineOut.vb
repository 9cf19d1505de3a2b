' Shows the vaccination history for the person in pPID, merging records from two databases into
' one list. On load the form sets up the list columns and starts a one-shot timer, so the data is
' fetched after the form appears. Each ShowData routine reads a connection row from
' l_config_mypcu_pro, copies it into the shared G_DB*3 globals and queries m_epi joined to
' m_person. DisplayData then appends the rows. ShowData1 must run before ShowData2, because only
' ShowData1 clears the list.
Imports FenvaTro.ClsBusiness3
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsDataAccess3
Imports FenvaTro.ClsDataAccess
Imports FenvaTro.ClsBusiness2
Imports FenvaTro.ClsDataAccess2
Imports System.Globalization

Public Class frmVaccineOut

    ''' <summary>
    ''' Sets the column layout that DisplayData fills by position. The zero-width DATE_SERV and
    ''' VACCINEPLACE columns hold raw values out of sight, and every row must get exactly six
    ''' subitems in this order.
    ''' </summary>
    Private Sub frmVaccineOut_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me.ListView1
                .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
                .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
                .Columns.Add("อายุ", 100, HorizontalAlignment.Center)
                .Columns.Add("รหัสวัคซีน", 80, HorizontalAlignment.Center)
                .Columns.Add("ความหมาย", 200, HorizontalAlignment.Left)
                .Columns.Add("สถานที่รับบริการ", 280, HorizontalAlignment.Left)
                .Columns.Add("VACCINEPLACE", 0, HorizontalAlignment.Left)
            End With

            Me.ListView1.View = View.Details   ' Choose the view
            Me.ListView1.GridLines = True     ' Show Grid Lines

            Timer1.Enabled = True

    End Sub
    ''' <summary>
    ''' Runs once, because it disables itself at the end. Moving the loading here lets the form
    ''' paint before the database work blocks the UI thread.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        Timer1.Interval = 100

        Cursor.Current = Cursors.WaitCursor

        ShowData1()
        ShowData2()

        Cursor.Current = Cursors.Default
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Loads the first source, config row '01'. The G_DB*3 globals keep these values until
    ''' ShowData2 overwrites them with row '02'.
    ''' </summary>
    Private Sub ShowData1()
        Dim Dset As DataSet
        '-------------- TestData i-PCU --------------
        Dim Host As String = ""
        Dim User As String = ""
        Dim Password As String = ""
        Dim Port As String = ""
        Dim Database As String = ""

        '============== DB Center==============
        Dset = Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If Dset.Tables(0).Rows.Count > 0 Then

            Host = Dset.Tables(0).Rows(0).Item("HOST")
            User = Dset.Tables(0).Rows(0).Item("USERNAME")
            Password = Dset.Tables(0).Rows(0).Item("PASSWORD")
            Port = Dset.Tables(0).Rows(0).Item("PORT")
            Database = Dset.Tables(0).Rows(0).Item("DATABASENAME")

            ' The globals are assigned just before the Lc_Business3 query, and nothing else
            ' changes them between the two steps.
            G_DBIPServer3 = Host
            G_DBPortServer3 = Port
            G_DBUserName3 = User
            G_DBPassword3 = Password
            G_DBName3 = Database

            ' The value from ModEnCrypt.Encode(pPID) has backslashes doubled and single quotes
            ' doubled before it goes inside the quoted literal, so a value like a'b becomes a''b.
            ' Rows come back ordered by DATE_SERV.
            Dim Ds1 As DataSet = Lc_Business3.SELECT_TABLE("A.DATE_SERV,A.VACCINETYPE,A.VACCINEPLACE,BIRTH", _
                                        "m_epi A JOIN m_person B ON(A.PID = B.PID AND A.HOSPCODE = B.HOSPCODE) ", _
                                               " WHERE B.CID = '" & Replace(Replace(ModEnCrypt.Encode(pPID), "\", "\\"), "'", "''") & "' ORDER BY A.DATE_SERV ")

            If Ds1.Tables(0).Rows.Count > 0 Then
                DisplayData(Ds1)
            Else
                ' Clears the list when the first source has no rows for this person. If config row
                ' '01' is missing, this step is skipped entirely.
                Me.ListView1.Items.Clear()
            End If

        End If

    End Sub
    ''' <summary>
    ''' Loads the second source, config row '02', the same way as ShowData1. It never clears the
    ''' list, so its rows are appended after those from the first source.
    ''' </summary>
    Private Sub ShowData2()
        Dim Dset As DataSet
        '-------------- Test-Data --------------
        Dim Host As String = ""
        Dim User As String = ""
        Dim Password As String = ""
        Dim Port As String = ""
        Dim Database As String = ""

        '---------------test data --------------
        Dset = Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '02' ")
        If Dset.Tables(0).Rows.Count > 0 Then

            Host = Dset.Tables(0).Rows(0).Item("HOST")
            User = Dset.Tables(0).Rows(0).Item("USERNAME")
            Password = Dset.Tables(0).Rows(0).Item("PASSWORD")
            Port = Dset.Tables(0).Rows(0).Item("PORT")
            Database = Dset.Tables(0).Rows(0).Item("DATABASENAME")

            G_DBIPServer3 = Host
            G_DBPortServer3 = Port
            G_DBUserName3 = User
            G_DBPassword3 = Password
            G_DBName3 = Database

            Dim Ds2 As DataSet = Lc_Business3.SELECT_TABLE("A.DATE_SERV,A.VACCINETYPE,A.VACCINEPLACE,BIRTH", _
                                        "m_epi A JOIN m_person B ON(A.PID = B.PID AND A.HOSPCODE = B.HOSPCODE) ", _
                                               " WHERE B.CID = '" & Replace(Replace(ModEnCrypt.Encode(pPID), "\", "\\"), "'", "''") & "' ORDER BY A.DATE_SERV ")
            If Ds2.Tables(0).Rows.Count > 0 Then
                DisplayData(Ds2)
            Else
            End If

        End If


    End Sub
    ''' <summary>
    ''' Appends one ListView item per DataRow. The item text is the raw DATE_SERV value, followed by
    ''' six subitems. Every branch below adds the same number of subitems, so the cells stay aligned
    ''' with the columns from Load.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim Lvs() As String = Nothing
        Dim dr As DataRow
        Dim litem As ListViewItem
        Dim Sex_Name As String = ""
        Dim Ages As String = ""
        Dim BirthDays, Age As String
        Dim DateServ As String
        Dim datetimeA As DateTime
        Dim datetimeB As DateTime
        Dim Years As Integer
        Dim Months As Integer
        Dim Days As Integer
        Dim Last_update As String
        Dim rowCount As Integer

        Try
            Me.ListView1.BeginUpdate()
            For rowCount = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(rowCount)

                If dr("DATE_SERV") <> "" Then
                    litem = ListView1.Items.Add(dr("DATE_SERV"))
                    ' DATE_SERV is read as yyyyMMdd, and 543 is added to the year digits before
                    ' parsing. For example, "20230415" becomes "2566" & "0415" = "25660415". The +
                    ' converts the four-character substring to a number before the &
                    ' concatenation.
                    litem.SubItems.Add(DateTime.ParseExact((dr("DATE_SERV").ToString.Substring(0, 4) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    litem = Me.ListView1.Items.Add("")
                    litem.SubItems.Add("")
                End If


                If IsDBNull(dr("BIRTH")) = True Then
                    litem.SubItems.Add("")
                Else
                    If dr("BIRTH") <> "" Then

                        ' The birth date gets the same +543 year shift so that it can be compared
                        ' with the shifted service date.
                        BirthDays = (dr("BIRTH").ToString.Substring(0, 4) + 543) & dr("BIRTH").ToString.Substring(4, 4)

                        Age = DateTime.ParseExact(BirthDays, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

                        ' If CheckDate rejects the birth date formatted as dd/MM/yyyy, the age
                        ' cell is left empty.
                        If ModEnCrypt.CheckDate(Age) = True Then

                            DateServ = (dr("DATE_SERV").ToString.Substring(0, 4) + 543) & dr("DATE_SERV").ToString.Substring(4, 4)

                            datetimeA = DateTime.ParseExact(DateServ, "yyyyMMdd", CultureInfo.CurrentCulture)
                            datetimeB = DateTime.ParseExact(BirthDays, "yyyyMMdd", CultureInfo.CurrentCulture)

                            Years = 0
                            Months = 0
                            Days = 0

                            Last_update = Nothing

                            ' The age is counted only when birth comes before service; otherwise
                            ' it is reported as "0/0/0".
                            If datetimeB < datetimeA Then

                                Dim diff As System.TimeSpan = datetimeA - datetimeB

                                ' The elapsed ticks are turned into a date counted from 1 January
                                ' of year 1, so each part is one too high and is reduced by 1
                                ' below. For example, 400 days gives 5 February of year 2, which
                                ' yields "1/1/4".
                                Dim dateTimeWithNoBirth As DateTime = New DateTime(diff.Ticks)

                                Years = dateTimeWithNoBirth.Year - 1
                                Months = dateTimeWithNoBirth.Month - 1
                                Days = dateTimeWithNoBirth.Day - 1

                                Ages = Years.ToString & "/" & Months.ToString & "/" & Days.ToString
                            Else
                                Ages = "0/0/0"
                            End If


                            litem.SubItems.Add(Ages)
                        Else
                            litem.SubItems.Add("")
                            Ages = ""
                        End If
                    Else
                        Ages = "ไม่มีข้อมูล"
                        litem.SubItems.Add("")
                    End If
                End If

                ' A code that is present fills two cells: the raw code, then its name from
                ' SELECT_NAME_VACCINETYPE.
                If IsDBNull(dr("VACCINETYPE")) = False Then
                    litem.SubItems.Add(dr("VACCINETYPE"))
                    litem.SubItems.Add(Lc_Business.SELECT_NAME_VACCINETYPE(dr("VACCINETYPE")))
                Else
                    litem.SubItems.Add("")
                    litem.SubItems.Add("")
                End If

                If IsDBNull(dr("VACCINEPLACE")) = False Then
                    ' The visible cell shows "code : hospital name", and the hidden last column
                    ' keeps the bare code.
                    litem.SubItems.Add(dr("VACCINEPLACE") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(dr("VACCINEPLACE")))
                    litem.SubItems.Add(dr("VACCINEPLACE"))
                Else
                    litem.SubItems.Add("")
                    litem.SubItems.Add("")
                End If


                ' Even-indexed rows are tinted. The index runs across both sources, because
                ' ShowData2 appends after ShowData1.
                If litem.Index Mod 2 = 0 Then
                    litem.BackColor = Color.MintCream
                End If
            Next
            Me.ListView1.EndUpdate()
        Catch ex As Exception
            ' Any failure stops processing of the remaining rows and reports the message in a
            ' dialog.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
