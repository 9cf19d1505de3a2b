' Builds surveillance case exports for a chosen service-date range from local m_surveillance rows
' joined to person and home data. The process button fills two dBASE tables under the application
' folder, EP2MAIN in EPIDEM and EP2MAIN2 in EPIDEM2 (the second also carries the decoded CID),
' then previews the one the radio buttons select. Save picks a target folder, and send copies that
' file there and flags the rows as sent. After a non-empty first export, Conntest loads remote
' database settings into ClsDataAccess3 and, if the connection works, enables cmd506, which writes
' each case row into the remote m_ep2main table. Buttons unlock in that order, and tmpHSERV, set
' on load, is written into every exported row.
Imports System.Data.OleDb
Imports System.IO
Imports System.Globalization

Public Class frmSend506
    ''' <summary>
    ''' Each method here that opens a dBASE file declares its own local connection with this same
    ''' name, so this field is hidden inside those methods.
    ''' </summary>
    Dim dBaseConnection As New OleDbConnection
    ''' <summary>
    ''' Shared command for the EPIDEM table. cmdProcess_Click binds it to a fresh connection on
    ''' every run before it issues the DELETE and the INSERTs.
    ''' </summary>
    Dim com As OleDbCommand = New OleDbCommand
    ''' <summary>
    ''' Same role as com but for the EPIDEM2 table, so each of the two exports keeps its own
    ''' connection.
    ''' </summary>
    Dim com2 As OleDbCommand = New OleDbCommand
    ''' <summary>
    ''' Service-unit value written into the HSERV position of every EP2MAIN, EP2MAIN2 and m_ep2main
    ''' row. It stays empty until the Load handler fills it, so the exports depend on Load having
    ''' run.
    ''' </summary>
    Dim tmpHSERV As String = ""

    ''' <summary>
    ''' Starts with cmd506, save and send disabled, so the user has to run the process step first.
    ''' It then resolves tmpHSERV from the HSERV column of this hospital's l_confighcode row. When
    ''' that column is null (IFNULL turns it into an empty string) or empty, it falls back to
    ''' SELECT_NAME_HCODE506. Row 0 is read without a count check, so a configuration row for vHcode
    ''' must exist.
    ''' </summary>
    Private Sub frmSend506_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        cmd506.Enabled = False
        Label2.Text = ""
        cmdSave.Enabled = False
        cmdSend.Enabled = False
        Dim ds_config As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" IFNULL(HSERV,'') AS HSERV", " l_confighcode ", " WHERE HOSPCODE = '" & vHcode & "'")
        If ds_config.Tables(0).Rows(0).Item("HSERV") = "" Then
            tmpHSERV = ClsBusiness.Lc_Business.SELECT_NAME_HCODE506(vHcode)
        Else
            tmpHSERV = ds_config.Tables(0).Rows(0).Item("HSERV")
        End If
    End Sub
    ''' <summary>
    ''' Copies the export built by the last processing run into the folder chosen with cmdSave,
    ''' overwriting any file with the same name. With RadioButton1, EP2MAIN.DBF is copied under its
    ''' own name; otherwise EP2MAIN2.DBF arrives as EP2MAIN_IDCARD.DBF. The copy comes first, so if
    ''' it throws, the rows are not flagged as sent.
    ''' </summary>
    Private Sub cmdSend_Click(sender As System.Object, e As System.EventArgs) Handles cmdSend.Click
        If RadioButton1.Checked = True Then
            File.Copy(Application.StartupPath & "\EPIDEM\EP2MAIN.DBF", TextBox1.Text & "\EP2MAIN.DBF", True)
        Else
            File.Copy(Application.StartupPath & "\EPIDEM2\EP2MAIN2.DBF", TextBox1.Text & "\EP2MAIN_IDCARD.DBF", True)
        End If

        ' Sets SEND_DBF and SEND_ONLINE to '1' on every local surveillance row in the picker range
        ' except status 8. Each picker value is formatted as yyyyMMdd, its first four digits are
        ' reduced by 543, and the month and day are kept: 25670315 gives 20240315, which is
        ' compared unquoted against DATE_SERV. This filter accepts any STATUS_AF other than 8,
        ' which is wider than the STATUS_AF = '1' filter used to build the files.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_surveillance", "SEND_DBF = '1',SEND_ONLINE = '1'", " (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND STATUS_AF <> '8'")

        'Open the folder for file copied
        Dim pl As Process = New Process()
        ' Opens the target folder in Explorer. The trailing backslash makes the argument a
        ' directory path, and WaitForExit keeps this handler waiting until the started process
        ' ends.
        pl.StartInfo.FileName = "explorer.exe"
        pl.StartInfo.Arguments = TextBox1.Text & "\"
        pl.Start()
        pl.WaitForExit()
        pl.Close()
        pl.Dispose()
    End Sub

    ''' <summary>
    ''' Rebuilds both dBASE exports from scratch for the picker range, then previews one of them.
    ''' Save and send are disabled first, so a folder can only be chosen after a fresh preview. Each
    ''' table has its own Try block. A failure on any row shows a message and stops the remaining
    ''' rows of that table only, and processing still goes on to the next table and the preview.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        cmdSave.Enabled = False
        cmdSend.Enabled = False
        ' Create the DBase connection string for .dbf file
        Dim dBaseConnectionString As String = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                                "Data Source=" & Application.StartupPath & "\EPIDEM" & ";" & _
                                "Extended Properties=dBASE IV;User ID=Admin;Password="
        Dim da As OleDbDataAdapter = New OleDbDataAdapter
        Dim dBaseConnection As OleDbConnection
        Dim DS As New DataSet
        ' Range bounds are built as in cmdSend_Click. Subtracting a number from the year text
        ' relies on VB's implicit conversion, so "2567" - 543 yields 2024, and "0315" is appended
        ' to give 20240315.
        Dim DateAsString1 As String = (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim DateAsString2 As String = (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        dBaseConnection = New OleDbConnection(dBaseConnectionString)
        Try
            dBaseConnection.Open()
            com.Connection = dBaseConnection
            ' Empties the export table first, so it holds only the current range. Nothing from an
            ' earlier run survives, even when the query below returns no rows.
            com.CommandText = "DELETE FROM EP2MAIN "
            com.ExecuteNonQuery()

            ' Selects only surveillance rows with STATUS_AF = '1' whose person is neither status 8
            ' nor 0. A missing person yields an empty status and passes. Rows are ordered by
            ' service date, illness date and name, and the file rows follow that order.
            Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,SEX,CID,PRENAME,NAME,LNAME,BIRTH,IFNULL(FATHER,'') AS FATHER,IFNULL(MOTHER,'') AS MOTHER,MSTATUS,OCCUPATION_OLD,NATION,DIAGCODE,CODE506,ILLDATE,DATE_SERV,DATE_DEATH,ILLHOUSE,IFNULL(ILLVILLAGE,'0') AS ILLVILLAGE,ILLTAMBON,ILLAMPUR,ILLCHANGWAT,PTSTATUS,B.D_UPDATE,IFNULL(RACE1,'') AS RACE1,IFNULL(SCHOOL,'') AS SCHOOL,IFNULL(CLASS,'') AS CLASS1", "m_surveillance A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)", "WHERE (A.STATUS_AF = '1' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) " & _
                                            " AND (DATE_SERV >= " & DateAsString1 & " AND DATE_SERV <= " & DateAsString2 & ") ORDER BY DATE_SERV,ILLDATE,NAME,LNAME ")
            Cursor.Current = Cursors.WaitCursor
            If ds1.Tables(0).Rows.Count > 0 Then
                For r = 0 To ds1.Tables(0).Rows.Count - 1
                    Dim CODE506 As String = ds1.Tables(0).Rows(r).Item("CODE506")
                    ' Names are stored encoded. ModEnCrypt.Decode turns first and last name back
                    ' into text, and they are joined by a single space.
                    Dim NAME As String = ModEnCrypt.Decode(ds1.Tables(0).Rows(r).Item("NAME")) & " " & ModEnCrypt.Decode(ds1.Tables(0).Rows(r).Item("LNAME"))
                    Dim HN As String = ds1.Tables(0).Rows(r).Item("HN")
                    Dim SEX As String = ds1.Tables(0).Rows(r).Item("SEX")
                    Dim MSTATUS As String = ds1.Tables(0).Rows(r).Item("MSTATUS")
                    ' Marital status is remapped for the export: 1 and 2 stay the same, 3 and 4
                    ' swap, and anything else, including an empty value, becomes 5.
                    If MSTATUS = "1" Then
                        MSTATUS = "1"
                    ElseIf MSTATUS = "2" Then
                        MSTATUS = "2"
                    ElseIf MSTATUS = "3" Then
                        MSTATUS = "4"
                    ElseIf MSTATUS = "4" Then
                        MSTATUS = "3"
                    Else
                        MSTATUS = "5"
                    End If

                    Dim NATION As String = ds1.Tables(0).Rows(r).Item("NATION")
                    ' Nationality codes are collapsed into export groups 1 to 7 by the listed
                    ' values. Any code not listed becomes group 8.
                    If NATION = "099" Then
                        NATION = "1"
                    ElseIf NATION = "252" Or NATION = "214" Or NATION = "212" Or NATION = "087" Or NATION = "220" Or NATION = "219" Or NATION = "086" Then
                        NATION = "2"
                    ElseIf NATION = "265" Or NATION = "048" Then
                        NATION = "3"
                    ElseIf NATION = "050" Or NATION = "251" Then
                        NATION = "4"
                    ElseIf NATION = "057" Or NATION = "257" Or NATION = "264" Then
                        NATION = "5"
                    ElseIf NATION = "056" Or NATION = "090" Or NATION = "266" Then
                        NATION = "6"
                    ElseIf NATION = "046" Or NATION = "250" Then
                        NATION = "7"
                    Else
                        NATION = "8"
                    End If
                    Dim OOCUPAT As String = ""
                    Dim YEAR As Integer = 0
                    Dim MONTH As Integer = 0
                    Dim DAY As Integer = 0
                    ' Age at illness is computed only from a non-empty BIRTH that CheckDate
                    ' accepts and that lies before now after the year shift. Every other case
                    ' leaves year, month and day at 0.
                    If Not IsDBNull(ds1.Tables(0).Rows(r).Item("BIRTH")) And ds1.Tables(0).Rows(r).Item("BIRTH") <> "" Then
                        ' The same 543 is added to the years of both BIRTH and ILLDATE before they
                        ' are parsed with the current culture, so the age below is the gap between
                        ' two dates shifted alike. Both columns must start with eight yyyyMMdd
                        ' digits; otherwise Substring or ParseExact throws, and the Catch stops
                        ' this table.
                        Dim StartDateString As String = CDbl(ds1.Tables(0).Rows(r).Item("BIRTH").ToString.Substring(0, 4)) + 543 & ds1.Tables(0).Rows(r).Item("BIRTH").ToString.Substring(4, 4)
                        Dim EndDateString As String = CDbl(ds1.Tables(0).Rows(r).Item("ILLDATE").ToString.Substring(0, 4)) + 543 & ds1.Tables(0).Rows(r).Item("ILLDATE").ToString.Substring(4, 4)

                        If ModEnCrypt.CheckDate(DateTime.ParseExact(StartDateString, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                            Dim StartDate As DateTime = DateTime.ParseExact(StartDateString, "yyyyMMdd", CultureInfo.CurrentCulture)
                            Dim EndDate As DateTime = DateTime.ParseExact(EndDateString, "yyyyMMdd", CultureInfo.CurrentCulture)
                            Dim errormsg As String = Nothing
                            If StartDate < DateTime.Now Then
                                ' The span is turned into a DateTime counted from 1 January of
                                ' year 1, and 1 is taken off each part. A span of 1261 days lands
                                ' on 15 June of year 4, giving 3 years, 5 months and 14 days,
                                ' which is the age from 1 January 2020 to 15 June 2023. If ILLDATE
                                ' is earlier than BIRTH, the span is negative and New DateTime
                                ' throws.
                                Dim span = EndDate - StartDate
                                Dim dateAsDate As Date = New DateTime(span.Ticks)
                                YEAR = dateAsDate.Year - 1
                                MONTH = dateAsDate.Month - 1
                                DAY = dateAsDate.Day - 1
                            Else
                                YEAR = 0
                                MONTH = 0
                                DAY = 0
                            End If

                        Else
                            YEAR = 0
                            MONTH = 0
                            DAY = 0

                        End If
                    Else
                        YEAR = 0
                        MONTH = 0
                        DAY = 0
                    End If

                    ' Cases under 15 get a parent's name in OOCUPAT: the father's when FATHER is
                    ' not empty, otherwise the mother's. This includes every row left at 0 because
                    ' no usable birth date was found. Older cases keep OOCUPAT empty.
                    If YEAR < 15 Then
                        If ds1.Tables(0).Rows(r).Item("FATHER") <> "" Then
                            OOCUPAT = ClsBusiness.Lc_Business.SELECT_NAME_PAT506(ds1.Tables(0).Rows(r).Item("FATHER"))
                        Else
                            OOCUPAT = ClsBusiness.Lc_Business.SELECT_NAME_PAT506(ds1.Tables(0).Rows(r).Item("MOTHER"))
                        End If

                    End If
                    ' OCCUPATION_OLD is converted to the export's occupation code through
                    ' SELECT_NAME_OCCU506.
                    Dim OOCUPATCODE As String = ClsBusiness.Lc_Business.SELECT_NAME_OCCU506(ds1.Tables(0).Rows(r).Item("OCCUPATION_OLD"))
                    Dim ADDRESS As String = ds1.Tables(0).Rows(r).Item("ILLHOUSE")
                    ' The area code joins the district, subdistrict and village values with no
                    ' separator. The query has already turned a null village into '0'.
                    Dim METROPOL As String = ds1.Tables(0).Rows(r).Item("ILLAMPUR") & ds1.Tables(0).Rows(r).Item("ILLTAMBON") & ds1.Tables(0).Rows(r).Item("ILLVILLAGE")
                    Dim PROVINCE As String = ds1.Tables(0).Rows(r).Item("ILLCHANGWAT")
                    Dim RESULT As String = ds1.Tables(0).Rows(r).Item("PTSTATUS")
                    ' Patient status 9 is exported as 4; every other value passes through
                    ' unchanged.
                    If RESULT = "9" Then
                        RESULT = "4"
                    End If
                    Dim DATESICK As String = ""
                    ' When optDate1 is checked, the stored year is kept; otherwise 543 is added.
                    ' The digits are then parsed and rewritten as dd/MM/yyyy in the current
                    ' culture. With optDate1 and a culture on the Gregorian calendar, 20240315
                    ' becomes 15/03/2024.
                    If optDate1.Checked = True Then
                        DATESICK = ds1.Tables(0).Rows(r).Item("ILLDATE").ToString.Substring(0, 4) & ds1.Tables(0).Rows(r).Item("ILLDATE").ToString.Substring(4, 4)
                    Else
                        DATESICK = CDbl(ds1.Tables(0).Rows(r).Item("ILLDATE").ToString.Substring(0, 4)) + 543 & ds1.Tables(0).Rows(r).Item("ILLDATE").ToString.Substring(4, 4)
                    End If
                    DATESICK = DateTime.ParseExact(DATESICK, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                    ' The service date gets the same year handling and format, and the insert
                    ' reuses it for three date positions.
                    Dim DATEDEFINE As String = ""
                    If optDate1.Checked = True Then
                        DATEDEFINE = ds1.Tables(0).Rows(r).Item("DATE_SERV").ToString.Substring(0, 4) & ds1.Tables(0).Rows(r).Item("DATE_SERV").ToString.Substring(4, 4)
                    Else
                        DATEDEFINE = CDbl(ds1.Tables(0).Rows(r).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & ds1.Tables(0).Rows(r).Item("DATE_SERV").ToString.Substring(4, 4)
                    End If
                    DATEDEFINE = DateTime.ParseExact(DATEDEFINE, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                    Dim DATEDEATH As String = ""
                    ' The death date is optional: null or empty gives an empty string. Otherwise
                    ' it gets the same year handling and dd/MM/yyyy format as the illness date.
                    If Not IsDBNull(ds1.Tables(0).Rows(r).Item("DATE_DEATH")) Then
                        If ds1.Tables(0).Rows(r).Item("DATE_DEATH") <> "" Then
                            If optDate1.Checked = True Then
                                DATEDEATH = ds1.Tables(0).Rows(r).Item("DATE_DEATH").ToString.Substring(0, 4) & ds1.Tables(0).Rows(r).Item("DATE_DEATH").ToString.Substring(4, 4)
                            Else
                                DATEDEATH = CDbl(ds1.Tables(0).Rows(r).Item("DATE_DEATH").ToString.Substring(0, 4)) + 543 & ds1.Tables(0).Rows(r).Item("DATE_DEATH").ToString.Substring(4, 4)
                            End If
                            DATEDEATH = DateTime.ParseExact(DATEDEATH, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                        Else
                            DATEDEATH = ""
                        End If

                    Else
                        DATEDEATH = ""
                    End If
                    Dim RACE As String = ds1.Tables(0).Rows(r).Item("RACE1")
                    Dim SCHOOL As String = ds1.Tables(0).Rows(r).Item("SCHOOL")
                    Dim CLASS1 As String = ds1.Tables(0).Rows(r).Item("CLASS1")
                    ' Values are inserted by position, so their order must match the column order
                    ' of EP2MAIN.DBF. Fixed literals fill the positions this form does not derive,
                    ' and DATEDEFINE is written three times. Single quotes are doubled in the
                    ' free-text values, so a value like it's stays inside its literal.
                    com.CommandText = "INSERT INTO EP2MAIN VALUES ('0','0','0','0','" & CODE506 & "','" & Replace(NAME, "'", "''") & "','" & Replace(HN, "'", "''") & "','" & Replace(OOCUPAT, "'", "''") & "','" & SEX & "','" & YEAR & "','" & MONTH & "','" & DAY & "','" & MSTATUS & "','" & NATION & "','" & Replace(OOCUPATCODE, "'", "''") & "','" & Replace(ADDRESS, "'", "''") & "','" & METROPOL & "','" & PROVINCE & "','3','5','1','" & RESULT & "','" & tmpHSERV & "','0',NULL,'" & DATESICK & "','" & DATEDEFINE & "','" & DATEDEATH & "','" & DATEDEFINE & "','" & DATEDEFINE & "','TRUE','FALSE',NULL,NULL)"
                    com.ExecuteNonQuery()
                Next
                ' Reached only when EP2MAIN received at least one row. It tests the remote
                ' database so that cmd506 can be enabled.
                Conntest()
            End If

            Cursor.Current = Cursors.Default

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' Closed after the Try, so the connection is released whether or not a row failed. It is
        ' opened again later for the preview when RadioButton1 is checked.
        dBaseConnection.Close()

        ' Create the DBase connection string for .dbf file
        Dim dBaseConnectionString2 As String = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                                "Data Source=" & Application.StartupPath & "\EPIDEM2" & ";" & _
                                "Extended Properties=dBASE IV;User ID=Admin;Password="

        Dim dBaseConnection2 As OleDbConnection
        dBaseConnection2 = New OleDbConnection(dBaseConnectionString2)
        Try
            dBaseConnection2.Open()
            com2.Connection = dBaseConnection2
            ' EP2MAIN2 is emptied and refilled the same way, whatever happened to the first table.
            com2.CommandText = "DELETE FROM EP2MAIN2 "
            com2.ExecuteNonQuery()

            ' Same filter and order as the first query, with the date bounds computed inline.
            ' RACE1, SCHOOL and CLASS1 are not selected here.
            Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,SEX,CID,PRENAME,NAME,LNAME,BIRTH,IFNULL(FATHER,'') AS FATHER,IFNULL(MOTHER,'') AS MOTHER,MSTATUS,OCCUPATION_OLD,NATION,DIAGCODE,CODE506,ILLDATE,DATE_SERV,DATE_DEATH,ILLHOUSE,IFNULL(ILLVILLAGE,'0') AS ILLVILLAGE,ILLTAMBON,ILLAMPUR,ILLCHANGWAT,PTSTATUS,B.D_UPDATE", "m_surveillance A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)", "WHERE (A.STATUS_AF = '1' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) " & _
                                            " AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") ORDER BY DATE_SERV,ILLDATE,NAME,LNAME ")
            Cursor.Current = Cursors.WaitCursor
            If ds1.Tables(0).Rows.Count > 0 Then
                For r = 0 To ds1.Tables(0).Rows.Count - 1
                    ' CID is decoded here because only this table carries it, in its last column.
                    Dim CID As String = ModEnCrypt.Decode(ds1.Tables(0).Rows(r).Item("CID"))
                    Dim CODE506 As String = ds1.Tables(0).Rows(r).Item("CODE506")
                    Dim NAME As String = ModEnCrypt.Decode(ds1.Tables(0).Rows(r).Item("NAME")) & " " & ModEnCrypt.Decode(ds1.Tables(0).Rows(r).Item("LNAME"))
                    Dim HN As String = ds1.Tables(0).Rows(r).Item("HN")
                    Dim SEX As String = ds1.Tables(0).Rows(r).Item("SEX")
                    Dim MSTATUS As String = ds1.Tables(0).Rows(r).Item("MSTATUS")
                    If MSTATUS = "1" Then
                        MSTATUS = "1"
                    ElseIf MSTATUS = "2" Then
                        MSTATUS = "2"
                    ElseIf MSTATUS = "3" Then
                        MSTATUS = "4"
                    ElseIf MSTATUS = "4" Then
                        MSTATUS = "3"
                    Else
                        MSTATUS = "5"
                    End If

                    Dim NATION As String = ds1.Tables(0).Rows(r).Item("NATION")
                    If NATION = "099" Then
                        NATION = "1"
                    ElseIf NATION = "252" Or NATION = "214" Or NATION = "212" Or NATION = "087" Or NATION = "220" Or NATION = "219" Or NATION = "086" Then
                        NATION = "2"
                    ElseIf NATION = "265" Or NATION = "048" Then
                        NATION = "3"
                    ElseIf NATION = "050" Or NATION = "251" Then
                        NATION = "4"
                    ElseIf NATION = "057" Or NATION = "257" Or NATION = "264" Then
                        NATION = "5"
                    ElseIf NATION = "056" Or NATION = "090" Or NATION = "266" Then
                        NATION = "6"
                    ElseIf NATION = "046" Or NATION = "250" Then
                        NATION = "7"
                    Else
                        NATION = "8"
                    End If
                    Dim OOCUPAT As String = ""
                    Dim YEAR As Integer = 0
                    Dim MONTH As Integer = 0
                    Dim DAY As Integer = 0
                    If Not IsDBNull(ds1.Tables(0).Rows(r).Item("BIRTH")) And ds1.Tables(0).Rows(r).Item("BIRTH") <> "" Then
                        Dim StartDateString As String = CDbl(ds1.Tables(0).Rows(r).Item("BIRTH").ToString.Substring(0, 4)) + 543 & ds1.Tables(0).Rows(r).Item("BIRTH").ToString.Substring(4, 4)
                        Dim EndDateString As String = CDbl(ds1.Tables(0).Rows(r).Item("ILLDATE").ToString.Substring(0, 4)) + 543 & ds1.Tables(0).Rows(r).Item("ILLDATE").ToString.Substring(4, 4)

                        If ModEnCrypt.CheckDate(DateTime.ParseExact(StartDateString, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                            Dim StartDate As DateTime = DateTime.ParseExact(StartDateString, "yyyyMMdd", CultureInfo.CurrentCulture)
                            Dim EndDate As DateTime = DateTime.ParseExact(EndDateString, "yyyyMMdd", CultureInfo.CurrentCulture)
                            Dim errormsg As String = Nothing
                            If StartDate < DateTime.Now Then
                                Dim span = EndDate - StartDate
                                Dim dateAsDate As Date = New DateTime(span.Ticks)
                                YEAR = dateAsDate.Year - 1
                                MONTH = dateAsDate.Month - 1
                                DAY = dateAsDate.Day - 1
                            Else
                                YEAR = 0
                                MONTH = 0
                                DAY = 0
                            End If

                        Else
                            YEAR = 0
                            MONTH = 0
                            DAY = 0

                        End If
                    Else
                        YEAR = 0
                        MONTH = 0
                        DAY = 0
                    End If

                    If YEAR < 15 Then
                        If ds1.Tables(0).Rows(r).Item("FATHER") <> "" Then
                            OOCUPAT = ClsBusiness.Lc_Business.SELECT_NAME_PAT506(ds1.Tables(0).Rows(r).Item("FATHER"))
                        Else
                            OOCUPAT = ClsBusiness.Lc_Business.SELECT_NAME_PAT506(ds1.Tables(0).Rows(r).Item("MOTHER"))
                        End If

                    End If
                    Dim OOCUPATCODE As String = ClsBusiness.Lc_Business.SELECT_NAME_OCCU506(ds1.Tables(0).Rows(r).Item("OCCUPATION_OLD"))
                    Dim ADDRESS As String = ds1.Tables(0).Rows(r).Item("ILLHOUSE")
                    Dim METROPOL As String = ds1.Tables(0).Rows(r).Item("ILLAMPUR") & ds1.Tables(0).Rows(r).Item("ILLTAMBON") & ds1.Tables(0).Rows(r).Item("ILLVILLAGE")
                    Dim PROVINCE As String = ds1.Tables(0).Rows(r).Item("ILLCHANGWAT")
                    Dim RESULT As String = ds1.Tables(0).Rows(r).Item("PTSTATUS")
                    If RESULT = "9" Then
                        RESULT = "4"
                    End If
                    Dim DATESICK As String = ""
                    If optDate1.Checked = True Then
                        DATESICK = ds1.Tables(0).Rows(r).Item("ILLDATE").ToString.Substring(0, 4) & ds1.Tables(0).Rows(r).Item("ILLDATE").ToString.Substring(4, 4)
                    Else
                        DATESICK = CDbl(ds1.Tables(0).Rows(r).Item("ILLDATE").ToString.Substring(0, 4)) + 543 & ds1.Tables(0).Rows(r).Item("ILLDATE").ToString.Substring(4, 4)
                    End If

                    DATESICK = DateTime.ParseExact(DATESICK, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                    Dim DATEDEFINE As String = ""
                    If optDate1.Checked = True Then
                        DATEDEFINE = ds1.Tables(0).Rows(r).Item("DATE_SERV").ToString.Substring(0, 4) & ds1.Tables(0).Rows(r).Item("DATE_SERV").ToString.Substring(4, 4)
                    Else
                        DATEDEFINE = CDbl(ds1.Tables(0).Rows(r).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & ds1.Tables(0).Rows(r).Item("DATE_SERV").ToString.Substring(4, 4)
                    End If

                    DATEDEFINE = DateTime.ParseExact(DATEDEFINE, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                    Dim DATEDEATH As String = ""
                    If Not IsDBNull(ds1.Tables(0).Rows(r).Item("DATE_DEATH")) Then
                        If ds1.Tables(0).Rows(r).Item("DATE_DEATH") <> "" Then
                            If optDate1.Checked = True Then
                                DATEDEATH = ds1.Tables(0).Rows(r).Item("DATE_DEATH").ToString.Substring(0, 4) & ds1.Tables(0).Rows(r).Item("DATE_DEATH").ToString.Substring(4, 4)
                            Else
                                DATEDEATH = CDbl(ds1.Tables(0).Rows(r).Item("DATE_DEATH").ToString.Substring(0, 4)) + 543 & ds1.Tables(0).Rows(r).Item("DATE_DEATH").ToString.Substring(4, 4)
                            End If
                            DATEDEATH = DateTime.ParseExact(DATEDEATH, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                        Else
                            DATEDEATH = ""
                        End If

                    Else
                        DATEDEATH = ""
                    End If

                    ' Same positional layout as the EP2MAIN insert, with the decoded CID appended
                    ' as the final value, so EP2MAIN2.DBF needs one extra trailing column.
                    com2.CommandText = "INSERT INTO EP2MAIN2 VALUES ('0','0','0','0','" & CODE506 & "','" & Replace(NAME, "'", "''") & "','" & Replace(HN, "'", "''") & "','" & Replace(OOCUPAT, "'", "''") & "','" & SEX & "','" & YEAR & "','" & MONTH & "','" & DAY & "','" & MSTATUS & "','" & NATION & "','" & Replace(OOCUPATCODE, "'", "''") & "','" & Replace(ADDRESS, "'", "''") & "','" & METROPOL & "','" & PROVINCE & "','3','5','1','" & RESULT & "','" & tmpHSERV & "','0',NULL,'" & DATESICK & "','" & DATEDEFINE & "','" & DATEDEATH & "','" & DATEDEFINE & "','" & DATEDEFINE & "','TRUE','FALSE',NULL,NULL,'" & CID & "')"
                    com2.ExecuteNonQuery()
                Next
            End If
            Cursor.Current = Cursors.Default

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        dBaseConnection2.Close()
        ' The preview reads back the file that the send step would copy for the current radio
        ' choice, and the grid and count label show its contents. cmdSave is unlocked only when
        ' that table has rows.
        If RadioButton1.Checked = True Then
            Try
                ' The local connection closed earlier is opened again here; an OleDbConnection can
                ' be reopened after Close.
                dBaseConnection.Open()
                da.SelectCommand = New OleDbCommand("SELECT * FROM EP2MAIN ", dBaseConnection)
                da.Fill(DS)
                ' The row count is shown with thousands separators, for example 1,234.
                Label2.Text = "จำนวน " & DS.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
                DataGridView1.DataSource = DS.Tables(0)
                DataGridView1.Refresh()
                If DS.Tables(0).Rows.Count > 0 Then
                    cmdSave.Enabled = True
                End If

            Catch ex As Exception
                MsgBox("Error while connecting to databse." & vbNewLine & ex.Message)
            End Try
            dBaseConnection.Close()
        Else
            Try
                dBaseConnection2.Open()
                da.SelectCommand = New OleDbCommand("SELECT * FROM EP2MAIN2 ", dBaseConnection2)
                da.Fill(DS)
                Label2.Text = "จำนวน " & DS.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
                DataGridView1.DataSource = DS.Tables(0)
                DataGridView1.Refresh()
                If DS.Tables(0).Rows.Count > 0 Then
                    cmdSave.Enabled = True
                End If

            Catch ex As Exception
                MsgBox("Error while connecting to databse." & vbNewLine & ex.Message)
            End Try
            dBaseConnection2.Close()
        End If


    End Sub
    ''' <summary>
    ''' Lets the user pick the target folder for cmdSend. The dialog result is not checked, so send
    ''' is enabled whenever SelectedPath is non-empty, including a path kept from an earlier choice.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        FolderBrowserDialog1.ShowDialog()
        TextBox1.Text = FolderBrowserDialog1.SelectedPath
        If TextBox1.Text <> "" Then
            cmdSend.Enabled = True
        Else
            cmdSend.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Switching to the EP2MAIN export only reloads EPIDEM\EP2MAIN.DBF as it stands, without
    ''' rebuilding it, so the grid may show rows from an earlier run. cmdSave is enabled when rows
    ''' exist but is not disabled when the table is empty.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        Dim dBaseConnectionString As String = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                                "Data Source=" & Application.StartupPath & "\EPIDEM" & ";" & _
                                "Extended Properties=dBASE IV;User ID=Admin;Password="
        ' Open the connection with the .dbf file housed in the specified directory.

        Dim da As OleDbDataAdapter = New OleDbDataAdapter
        Dim dBaseConnection As OleDbConnection
        Dim DS As New DataSet
        dBaseConnection = New OleDbConnection(dBaseConnectionString)
        Try
            dBaseConnection.Open()

            da.SelectCommand = New OleDbCommand("SELECT * FROM EP2MAIN ", dBaseConnection)
            da.Fill(DS)
            Label2.Text = "จำนวน " & DS.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            DataGridView1.DataSource = DS.Tables(0)
            DataGridView1.Refresh()
            If DS.Tables(0).Rows.Count > 0 Then
                cmdSave.Enabled = True
            End If

        Catch ex As Exception
            MsgBox("Error while connecting to databse." & vbNewLine & ex.Message)
        End Try
        dBaseConnection.Close()
    End Sub

    ''' <summary>
    ''' Same as RadioButton1_Click for EPIDEM\EP2MAIN2.DBF, the table that send copies as
    ''' EP2MAIN_IDCARD.DBF.
    ''' </summary>
    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        Dim dBaseConnectionString As String = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                                "Data Source=" & Application.StartupPath & "\EPIDEM2" & ";" & _
                                "Extended Properties=dBASE IV;User ID=Admin;Password="
        ' Open the connection with the .dbf file housed in the specified directory.

        Dim da As OleDbDataAdapter = New OleDbDataAdapter
        Dim dBaseConnection As OleDbConnection
        Dim DS As New DataSet
        dBaseConnection = New OleDbConnection(dBaseConnectionString)
        Try
            dBaseConnection.Open()

            da.SelectCommand = New OleDbCommand("SELECT * FROM EP2MAIN2 ", dBaseConnection)
            da.Fill(DS)
            Label2.Text = "จำนวน " & DS.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            DataGridView1.DataSource = DS.Tables(0)
            DataGridView1.Refresh()
            If DS.Tables(0).Rows.Count > 0 Then
                cmdSave.Enabled = True
            End If

        Catch ex As Exception
            MsgBox("Error while connecting to databse." & vbNewLine & ex.Message)
        End Try
        dBaseConnection.Close()
    End Sub
    ''' <summary>
    ''' Loads remote connection settings from the l_config_mypcu_pro row with ROWID '01' into the
    ''' shared ClsDataAccess3 fields. It then enables cmd506 only if getDB_Conn_db3 returns True.
    ''' Without that row, the button keeps its previous state. These fields are set here, before
    ''' cmd506_Click uses ClsBusiness3 and ClsBusinessEntity3.
    ''' </summary>
    Private Sub Conntest()
        Cursor.Current = Cursors.WaitCursor
        Dim ds_config As DataSet
        Dim dbname As String
        Dim host As String = ""
        Dim user As String = ""
        Dim pass As String = ""
        Dim port As String = ""
        Dim database As String = ""

        ds_config = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If ds_config.Tables(0).Rows.Count > 0 Then
            host = ds_config.Tables(0).Rows(0).Item("HOST")
            user = ds_config.Tables(0).Rows(0).Item("USERNAME")
            pass = ds_config.Tables(0).Rows(0).Item("PASSWORD")
            port = ds_config.Tables(0).Rows(0).Item("PORT")
            dbname = ds_config.Tables(0).Rows(0).Item("DATABASENAME")

            ClsDataAccess3.G_DBIPServer3 = host
            ClsDataAccess3.G_DBPortServer3 = port
            ClsDataAccess3.G_DBUserName3 = user
            ClsDataAccess3.G_DBPassword3 = pass
            ClsDataAccess3.G_DBName3 = dbname

            'Check Conntest
            Try
                ' An exception from the connection test is treated like False: both leave cmd506
                ' disabled.
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() = True Then
                    cmd506.Enabled = True
                Else
                    cmd506.Enabled = False
                End If

            Catch ex As Exception
                cmd506.Enabled = False
            End Try
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Sends the range to the remote m_ep2main table row by row, with no dBASE step. It selects
    ''' rows with any STATUS_AF except 8, not only '1' as the file export does, and also reads SEQ.
    ''' Together with hospital, PID and ICD10, SEQ identifies a remote row. There is no Try here, so
    ''' a failing row stops the loop, and the earlier rows stay sent and flagged.
    ''' </summary>
    Private Sub cmd506_Click(sender As System.Object, e As System.EventArgs) Handles cmd506.Click
        Cursor.Current = Cursors.WaitCursor

        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,SEX,CID,PRENAME,NAME,LNAME,BIRTH,IFNULL(FATHER,'') AS FATHER,IFNULL(MOTHER,'') AS MOTHER,MSTATUS,OCCUPATION_OLD,NATION,SEQ,DIAGCODE,CODE506,ILLDATE,DATE_SERV,DATE_DEATH,ILLHOUSE,IFNULL(ILLVILLAGE,'0') AS ILLVILLAGE,ILLTAMBON,ILLAMPUR,ILLCHANGWAT,PTSTATUS,B.D_UPDATE,IFNULL(RACE1,'') AS RACE1,IFNULL(SCHOOL,'') AS SCHOOL,IFNULL(CLASS,'0') AS CLASS1", "m_surveillance A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)", "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  ORDER BY DATE_SERV,ILLDATE,NAME,LNAME")
        If ds1.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds1.Tables(0).Rows.Count - 1
                Dim CODE506 As String = ds1.Tables(0).Rows(i).Item("CODE506")
                ' SEQ is part of the key used to find, replace and flag both the remote row and
                ' the local row.
                Dim SEQ As String = ds1.Tables(0).Rows(i).Item("SEQ")
                Dim PID As String = ds1.Tables(0).Rows(i).Item("PID")
                Dim ICD10 As String = ds1.Tables(0).Rows(i).Item("DIAGCODE")
                Dim FULLNAME As String = ModEnCrypt.Decode(ds1.Tables(0).Rows(i).Item("NAME")) & " " & ModEnCrypt.Decode(ds1.Tables(0).Rows(i).Item("LNAME"))
                Dim HN As String = ds1.Tables(0).Rows(i).Item("HN")
                Dim SEX As String = ds1.Tables(0).Rows(i).Item("SEX")
                Dim STATUS As String = ds1.Tables(0).Rows(i).Item("MSTATUS")
                ' CID is decoded for the remote IDCARD column.
                Dim CID As String = ModEnCrypt.Decode(ds1.Tables(0).Rows(i).Item("CID"))
                If STATUS = "1" Then
                    STATUS = "1"
                ElseIf STATUS = "2" Then
                    STATUS = "2"
                ElseIf STATUS = "3" Then
                    STATUS = "4"
                ElseIf STATUS = "4" Then
                    STATUS = "3"
                Else
                    STATUS = "5"
                End If
                Dim NATIONCODE As String = ds1.Tables(0).Rows(i).Item("NATION")
                If NATIONCODE = "099" Then
                    NATIONCODE = "1"
                ElseIf NATIONCODE = "252" Or NATIONCODE = "214" Or NATIONCODE = "212" Or NATIONCODE = "087" Or NATIONCODE = "220" Or NATIONCODE = "219" Or NATIONCODE = "086" Then
                    NATIONCODE = "2"
                ElseIf NATIONCODE = "265" Or NATIONCODE = "048" Then
                    NATIONCODE = "3"
                ElseIf NATIONCODE = "050" Or NATIONCODE = "251" Then
                    NATIONCODE = "4"
                ElseIf NATIONCODE = "057" Or NATIONCODE = "257" Or NATIONCODE = "264" Then
                    NATIONCODE = "5"
                ElseIf NATIONCODE = "056" Or NATIONCODE = "090" Or NATIONCODE = "266" Then
                    NATIONCODE = "6"
                ElseIf NATIONCODE = "046" Or NATIONCODE = "250" Then
                    NATIONCODE = "7"
                Else
                    NATIONCODE = "8"
                End If
                Dim OOCUPAT As String = ""
                Dim YEAR As Integer = 0
                Dim MONTH As Integer = 0
                Dim DAY As Integer = 0
                ' Age and the under-15 parent name are derived as in cmdProcess_Click, with the
                ' same 543 shift and the same zero cases.
                If Not IsDBNull(ds1.Tables(0).Rows(i).Item("BIRTH")) And ds1.Tables(0).Rows(i).Item("BIRTH") <> "" Then
                    Dim StartDateString As String = CDbl(ds1.Tables(0).Rows(i).Item("BIRTH").ToString.Substring(0, 4)) + 543 & ds1.Tables(0).Rows(i).Item("BIRTH").ToString.Substring(4, 4)
                    Dim EndDateString As String = CDbl(ds1.Tables(0).Rows(i).Item("ILLDATE").ToString.Substring(0, 4)) + 543 & ds1.Tables(0).Rows(i).Item("ILLDATE").ToString.Substring(4, 4)

                    If ModEnCrypt.CheckDate(DateTime.ParseExact(StartDateString, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim StartDate As DateTime = DateTime.ParseExact(StartDateString, "yyyyMMdd", CultureInfo.CurrentCulture)
                        Dim EndDate As DateTime = DateTime.ParseExact(EndDateString, "yyyyMMdd", CultureInfo.CurrentCulture)
                        Dim errormsg As String = Nothing
                        If StartDate < DateTime.Now Then
                            Dim span = EndDate - StartDate
                            Dim dateAsDate As Date = New DateTime(span.Ticks)
                            YEAR = dateAsDate.Year - 1
                            MONTH = dateAsDate.Month - 1
                            DAY = dateAsDate.Day - 1
                        Else
                            YEAR = 0
                            MONTH = 0
                            DAY = 0
                        End If

                    Else
                        YEAR = 0
                        MONTH = 0
                        DAY = 0

                    End If
                Else
                    YEAR = 0
                    MONTH = 0
                    DAY = 0
                End If
                If YEAR < 15 Then
                    If ds1.Tables(0).Rows(i).Item("FATHER") <> "" Then
                        OOCUPAT = ClsBusiness.Lc_Business.SELECT_NAME_PAT506(ds1.Tables(0).Rows(i).Item("FATHER"))
                    Else
                        OOCUPAT = ClsBusiness.Lc_Business.SELECT_NAME_PAT506(ds1.Tables(0).Rows(i).Item("MOTHER"))
                    End If

                End If
                Dim OOCUPATCODE As String = ClsBusiness.Lc_Business.SELECT_NAME_OCCU506(ds1.Tables(0).Rows(i).Item("OCCUPATION_OLD"))
                Dim ADDRESS As String = ds1.Tables(0).Rows(i).Item("ILLHOUSE")
                Dim METROPOL As String = ds1.Tables(0).Rows(i).Item("ILLAMPUR") & ds1.Tables(0).Rows(i).Item("ILLTAMBON") & ds1.Tables(0).Rows(i).Item("ILLVILLAGE")
                Dim PROVINCE As String = ds1.Tables(0).Rows(i).Item("ILLCHANGWAT")
                Dim RESULT As String = ds1.Tables(0).Rows(i).Item("PTSTATUS")
                If RESULT = "9" Then
                    RESULT = "4"
                End If
                ' Unlike the file export, dates are sent in their stored yyyyMMdd form, with no
                ' year offset or reformatting; optDate1 has no effect here.
                Dim DATESICK As String = ds1.Tables(0).Rows(i).Item("ILLDATE")
                Dim DATEDEFINE As String = ds1.Tables(0).Rows(i).Item("DATE_SERV")
                Dim DATEDEATH As String = ""
                If Not IsDBNull(ds1.Tables(0).Rows(i).Item("DATE_DEATH")) Then
                    If ds1.Tables(0).Rows(i).Item("DATE_DEATH") <> "" Then
                        DATEDEATH = ds1.Tables(0).Rows(i).Item("DATE_DEATH")
                    Else
                        DATEDEATH = ""
                    End If
                Else
                    DATEDEATH = ""
                End If
                Dim SCHOOL As String = ds1.Tables(0).Rows(i).Item("SCHOOL")
                Dim CLASS1 As String = ""
                ' An empty class is sent as '0'. Because the query's IFNULL already gives '0' for
                ' null, CLASS is never empty in the remote row.
                If ds1.Tables(0).Rows(i).Item("CLASS1") = "" Then
                    CLASS1 = "0"
                Else
                    CLASS1 = ds1.Tables(0).Rows(i).Item("CLASS1")
                End If


                Dim RACE As String = ds1.Tables(0).Rows(i).Item("RACE1")

                Dim ds_ep2 As DataSet

                ' Looks for a remote row with the same hospital, SEQ, PID and ICD10 and deletes it
                ' before inserting, so repeating a send replaces the earlier copy of each case.
                ds_ep2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("*", "m_ep2main", " where hospcode = '" & RemoteText(vHcode) & "' and seq = '" & RemoteText(SEQ) & "' and pid = '" & RemoteText(PID) & "' and icd10 = '" & RemoteText(ICD10) & "'")
                If ds_ep2.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity3.Lc_BusinessEntity3.Delete_table("m_ep2main", " where hospcode = '" & RemoteText(vHcode) & "' and seq = '" & RemoteText(SEQ) & "' and pid = '" & RemoteText(PID) & "' and icd10 = '" & RemoteText(ICD10) & "'")
                End If

                ' Columns are mapped by position: the parent name goes to NMEPAT, the occupation
                ' code to OOCUPAT, the joined area code to ADDRCODE, the nationality group to
                ' RACE, and RACE1 to RACE1. vHcode fills both HOSPCODE and OFFICEID, and every
                ' text value passes through RemoteText.
                ClsBusinessEntity3.Lc_BusinessEntity3.Insertm_table("m_ep2main (HOSPCODE,PID,SEQ,E0,E1,PE0,PE1,DISEASE,NAME,HN,NMEPAT,SEX,YEAR,MONTH,DAY,MARIETAL,RACE,RACE1,OOCUPAT,ADDRESS,ADDRCODE,PROVINCE,METROPOL,HOSPITAL,TYPE,RESULT,HSERV,CLASS,SCHOOL,DATESICK,DATEDEFINE,DATEDEATH,DATERECORD,DATEREACH,INTIME,TO_E1,ORGANISM,COMPLICA,IDCARD,ICD10,OFFICEID)", "'" & RemoteText(vHcode) & "','" & RemoteText(PID) & "','" & RemoteText(SEQ) & "','0','0','0','0','" & RemoteText(CODE506) & "','" & RemoteText(FULLNAME) & "','" & RemoteText(HN) & "','" & RemoteText(OOCUPAT) & "','" & RemoteText(SEX) & "','" & YEAR & "','" & MONTH & "','" & DAY & "','" & RemoteText(STATUS) & "','" & RemoteText(NATIONCODE) & "','" & RemoteText(RACE) & "','" & RemoteText(OOCUPATCODE) & "','" & RemoteText(ADDRESS) & "','" & RemoteText(METROPOL) & "','" & RemoteText(PROVINCE) & "','3','5','1','" & RemoteText(RESULT) & "','" & RemoteText(tmpHSERV) & "','" & RemoteText(CLASS1) & "','" & RemoteText(SCHOOL) & "','" & RemoteText(DATESICK) & "','" & RemoteText(DATEDEFINE) & "','" & RemoteText(DATEDEATH) & "','" & RemoteText(DATEDEFINE) & "','" & RemoteText(DATEDEFINE) & "','TRUE','FALSE',NULL,NULL,'" & RemoteText(CID) & "','" & RemoteText(ICD10) & "','" & RemoteText(vHcode) & "'")
                ' After the remote insert, the local case is flagged SEND_ONLINE = '1' by the same
                ' SEQ, PID and diagnosis code. This local statement doubles quotes only, not
                ' backslashes.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_surveillance", "SEND_ONLINE = '1'", " seq = '" & Replace(SEQ, "'", "''") & "' and pid = '" & Replace(PID, "'", "''") & "' and diagcode = '" & Replace(ICD10, "'", "''") & "' and STATUS_AF <> '8'")

            Next
        End If
        Cursor.Current = Cursors.WaitCursor
        ' The completion message appears even when the range had no rows.
        MessageBox.Show("ส่งข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Prepares a value for a quoted literal in the remote SQL by doubling backslashes and single
    ''' quotes: a'b\c becomes a''b\\c. The two replacements do not interfere, since neither adds the
    ''' character the other looks for.
    ''' </summary>
    Private Shared Function RemoteText(ByVal value As String) As String
        Return Replace(Replace(value, "\", "\\"), "'", "''")
    End Function

End Class
