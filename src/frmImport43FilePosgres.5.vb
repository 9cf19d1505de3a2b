' Pulls household rows from a PostgreSQL database over ODBC and merges them into the local m_home
' table, one HID at a time. The SELECT is built from fragments stored in l_script_43_p3 under
' FILENAME 'HOME'. It can be narrowed to a date window that starts at the newest locally imported
' D_UPDATE or at the dates picked on the form. Each fetched row has its years shifted back by 543,
' then is inserted when its HID is new, or replaces the local row when its D_UPDATE is later. A
' label and a progress bar report how many source rows have been processed.
Option Strict Off
Option Explicit On
Imports System.Data.odbc
Imports System.IO
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms


Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    Private Sub HOME()

        Cursor.Current = Cursors.WaitCursor

        Dim Ocn As Odbc.OdbcConnection
        Dim Oda As Odbc.OdbcDataAdapter

        Dim Ods2 As DataSet
        Dim Ods As DataSet

        Dim Sql1 As String
        Dim Sql2 As String
        Dim Sql3 As String
        Dim Sql4 As String
        Dim Sql4Next As String


        Dim PsqlCmd As String
        Dim PCNStr As String

        Dim RowCount As Integer = 0

        Dim vDateOld As String = ""
        ' vDateNew starts from tmpUpdateTime and becomes the upper bound of the BETWEEN filter
        ' unless the date checkbox overrides it.
        Dim vDateNew As String = tmpUpdateTime

        ' Here we check the date that the last upload file ever been.
        Ods2 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_home ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        ' Only rows with FILE_ID '0' count here, and this method writes FILE_ID '0' on every row
        ' it imports, so each run resumes from the latest record the previous import stored.
        If Ods2.Tables(0).Rows.Count > 0 Then

            ' The stored D_UPDATE must be at least eight characters long; its first eight become
            ' yyyy-MM-dd, e.g. "20240315102030" gives "2024-03-15".
            vDateOld = Ods2.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) & "-" & Ods2.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) & "-" & Ods2.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)

        Else

            ' Fourteen zeros is a sentinel meaning there was no earlier import; further down it
            ' removes the date filter from the remote query.
            vDateOld = "00000000000000"

        End If

        Sql1 = ""
        Sql2 = ""
        Sql3 = ""
        Sql4 = ""
        Sql4Next = ""

        ' Empty SQl3 and SQl4 are read as '' so the string assignments below accept them; SQL1,
        ' SQl2 and D_UPDATE must be non-null in the script row.
        Ods = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'HOME' ")
        If Ods.Tables(0).Rows.Count > 0 Then

            Sql1 = Ods.Tables(0).Rows(0)("SQL1")
            Sql2 = Ods.Tables(0).Rows(0)("SQl2")
            Sql3 = Ods.Tables(0).Rows(0)("SQl3")
            Sql4 = Ods.Tables(0).Rows(0)("SQl4")
            ' The D_UPDATE field of the script row holds the remote expression placed on the left
            ' of BETWEEN, not a date value.
            Sql4Next = Ods.Tables(0).Rows(0)("D_UPDATE")

        End If

        If chkDate.Checked = True Then

            ' The picked year minus 543 gives the filter year, e.g. a picked 2567-03-01 becomes
            ' "2024-03-01". When the box is checked, both bounds come from the pickers, so the
            ' sentinel can no longer trigger an unfiltered load.
            vDateOld = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            vDateNew = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)

        End If

        Ocn = New odbc.OdbcConnection
        Ods = New System.Data.DataSet
        ' The connection string is built from the form's text boxes against the ODBC DSN named PG.
        PCNStr = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""

        PsqlCmd = ""
        If vDateOld = "00000000000000" Then

            ' With no previous import, the WHERE clause is just SQl3 followed by SQl4, so SQl3
            ' must be a complete condition on its own.
            PsqlCmd = "SELECT " & Sql1 & " FROM " & Sql2 & " WHERE " & Sql3 & "  " & Sql4 & " "

        Else

            ' Example with old "2024-03-01" and new "2024-03-15": the query becomes SELECT SQL1
            ' FROM SQl2 WHERE SQl3 AND (expr BETWEEN '2024-03-01' AND '2024-03-15') SQl4. SQl4
            ' therefore has to fit after a condition, such as an ORDER BY or a further AND.
            PsqlCmd = "SELECT " & Sql1 & " FROM " & Sql2 & " WHERE " & Sql3 & "   AND (" & Sql4Next & " BETWEEN '" & vDateOld & "' AND  '" & vDateNew & "') " & Sql4 & " "

        End If

        With Ocn
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = PCNStr
            .Open()
        End With

        Oda = New Odbc.OdbcDataAdapter(PsqlCmd, PCNStr)
        Oda.Fill(Ods)
        Ocn.Close()

        ' An empty result skips the loop and leaves the label and the progress bar untouched.
        If Ods.Tables(0).Rows.Count > 0 Then

            Dim D_UPDATE As String = ""
            Dim MOVEIN As String = ""

            For ic As Integer = 0 To Ods.Tables(0).Rows.Count - 1

                Dim OBJ As Object
                OBJ = Ods.Tables(0).Rows(ic)("HID")
                D_UPDATE = ""
                MOVEIN = ""

                If Not IsDBNull(Ods.Tables(0).Rows(ic)("D_UPDATE")) Then

                    ' A 14-character stamp has 543 subtracted from its first four digits, e.g.
                    ' "25670315102030" becomes "20240315102030". Any other length, or a null
                    ' source value, falls back to fourteen zeros.
                    D_UPDATE = CDate(Ods.Tables(0).Rows(ic)("D_UPDATE")).ToString("yyyyMMddhhmmss")
                    If D_UPDATE.Length = 14 Then
                        D_UPDATE = (CDbl(D_UPDATE.Substring(0, 4)) - 543) & D_UPDATE.Substring(4, 10)
                    Else
                        D_UPDATE = "00000000000000"
                    End If

                Else

                    D_UPDATE = "00000000000000"

                End If


                ' MOVEIN is formatted only when the source OUTDATE is non-null, with its year
                ' reduced by 543 as above, e.g. "25670301" becomes "20240301". It is written into
                ' the OUTDATE column of m_home.
                If Not IsDBNull(Ods.Tables(0).Rows(ic)("OUTDATE")) Then

                    MOVEIN = CDate(Ods.Tables(0).Rows(ic)("MOVEIN")).ToString("yyyyMMdd")
                    If MOVEIN.Length = 8 Then
                        MOVEIN = (CDbl(MOVEIN.Substring(0, 4)) - 543) & MOVEIN.Substring(4, 4)
                    Else
                        MOVEIN = ""
                    End If

                Else

                    MOVEIN = ""

                End If


                ' The beginning checks the m_home file table.
                Ods2 = ClsBusiness.Lc_Business.SELECT_TABLE("HID,D_UPDATE", "m_home ", " WHERE HID = '" & OBJ & "' ")
                ' An existing HID is replaced only when the local D_UPDATE is smaller than the
                ' incoming one. Both are 14-digit strings, so text order follows time order, and
                ' incoming rows that are equal or older leave the local row as it is.
                If Ods2.Tables(0).Rows.Count > 0 Then

                    If Ods2.Tables(0).Rows(0)("D_UPDATE") < D_UPDATE Then

                        ' Replacement is a delete followed by a fresh insert, so every column of
                        ' the local row is rewritten from the source.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_home ", " WHERE HID = '" & OBJ & "' ")

                        ' Values are concatenated in the same order as the column list. SOISUB and
                        ' SOIMAIN get empty strings, HOSPCODE comes from vHcode, USER_REC from
                        ' vUSERID, STATUS_AF is '2' and FILE_ID is '0', which the lookup at the
                        ' top relies on.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_home (HOSPCODE,HID,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSE,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,LATITUDE,LONGITUDE,NFAMILY,LOCATYPE,VHVID,HEADID,TOILET,WATER,WATERTYPE,GARBAGE,HOUSING,DURABILITY,CLEANLINESS,VENTILATION,LIGHT,WATERTM,MFOOD,BCONTROL,ACONTROL,CHEMICAL,OUTDATE,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & vHcode & "','" & Ods.Tables(0).Rows(ic)("HID") & "'," & "'" & Ods.Tables(0).Rows(ic)("HOUSE_ID") & "'," & "'" & Ods.Tables(0).Rows(ic)("HOUSETYPE") & "'," & "'" & Ods.Tables(0).Rows(ic)("ROOMNO") & "'," & "'" & Ods.Tables(0).Rows(ic)("CONDO") & "'," & "'" & Ods.Tables(0).Rows(ic)("HOUSE") & "'," & "''," & "''," & "'" & Ods.Tables(0).Rows(ic)("ROAD") & "'," & "'" & Ods.Tables(0).Rows(ic)("VILLANAME") & "'," & "'" & Ods.Tables(0).Rows(ic)("VILLAGE") & "'," & "'" & Ods.Tables(0).Rows(ic)("TAMBON") & "'," & "'" & Ods.Tables(0).Rows(ic)("AMPUR") & "'," & "'" & Ods.Tables(0).Rows(ic)("CHANGWAT") & "'," & "'" & Ods.Tables(0).Rows(ic)("TELEPHONE") & "'," & "'" & Ods.Tables(0).Rows(ic)("LATITUDE") & "'," & "'" & Ods.Tables(0).Rows(ic)("LONGITUDE") & "'," & "'" & Ods.Tables(0).Rows(ic)("NFAMILY") & "'," & "'" & Ods.Tables(0).Rows(ic)("LOCATYPE") & "'," & "'" & Ods.Tables(0).Rows(ic)("VHVID") & "'," & "'" & Ods.Tables(0).Rows(ic)("HEADID") & "'," & "'" & Ods.Tables(0).Rows(ic)("TOILET") & "'," & "'" & Ods.Tables(0).Rows(ic)("WATER") & "'," & "'" & Ods.Tables(0).Rows(ic)("WATERTYPE") & "'," & "'" & Ods.Tables(0).Rows(ic)("GARBAGE") & "'," & "'" & Ods.Tables(0).Rows(ic)("HOUSING") & "'," & "'" & Ods.Tables(0).Rows(ic)("DURABILITY") & "'," & "'" & Ods.Tables(0).Rows(ic)("CLEANLINESS") & "'," & "'" & Ods.Tables(0).Rows(ic)("VENTILATION") & "'," & "'" & Ods.Tables(0).Rows(ic)("LIGHT") & "'," & "'" & Ods.Tables(0).Rows(ic)("WATERTM") & "'," & "'" & Ods.Tables(0).Rows(ic)("MFOOD") & "'," & "'" & Ods.Tables(0).Rows(ic)("BCONTROL") & "'," & "'" & Ods.Tables(0).Rows(ic)("ACONTROL") & "'," & "'" & Ods.Tables(0).Rows(ic)("CHEMICAL") & "'," & "'" & MOVEIN & "'," & "'" & D_UPDATE & "'," & "'" & vUSERID & "','2','0' " & "")

                    End If

                Else

                    ' The same insert is used for an HID not yet stored locally; keep both column
                    ' lists and value lists in step when changing either.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_home (HOSPCODE,HID,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSE,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,LATITUDE,LONGITUDE,NFAMILY,LOCATYPE,VHVID,HEADID,TOILET,WATER,WATERTYPE,GARBAGE,HOUSING,DURABILITY,CLEANLINESS,VENTILATION,LIGHT,WATERTM,MFOOD,BCONTROL,ACONTROL,CHEMICAL,OUTDATE,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & vHcode & "','" & Ods.Tables(0).Rows(ic)("HID") & "'," & "'" & Ods.Tables(0).Rows(ic)("HOUSE_ID") & "'," & "'" & Ods.Tables(0).Rows(ic)("HOUSETYPE") & "'," & "'" & Ods.Tables(0).Rows(ic)("ROOMNO") & "'," & "'" & Ods.Tables(0).Rows(ic)("CONDO") & "'," & "'" & Ods.Tables(0).Rows(ic)("HOUSE") & "'," & "''," & "''," & "'" & Ods.Tables(0).Rows(ic)("ROAD") & "'," & "'" & Ods.Tables(0).Rows(ic)("VILLANAME") & "'," & "'" & Ods.Tables(0).Rows(ic)("VILLAGE") & "'," & "'" & Ods.Tables(0).Rows(ic)("TAMBON") & "'," & "'" & Ods.Tables(0).Rows(ic)("AMPUR") & "'," & "'" & Ods.Tables(0).Rows(ic)("CHANGWAT") & "'," & "'" & Ods.Tables(0).Rows(ic)("TELEPHONE") & "'," & "'" & Ods.Tables(0).Rows(ic)("LATITUDE") & "'," & "'" & Ods.Tables(0).Rows(ic)("LONGITUDE") & "'," & "'" & Ods.Tables(0).Rows(ic)("NFAMILY") & "'," & "'" & Ods.Tables(0).Rows(ic)("LOCATYPE") & "'," & "'" & Ods.Tables(0).Rows(ic)("VHVID") & "'," & "'" & Ods.Tables(0).Rows(ic)("HEADID") & "'," & "'" & Ods.Tables(0).Rows(ic)("TOILET") & "'," & "'" & Ods.Tables(0).Rows(ic)("WATER") & "'," & "'" & Ods.Tables(0).Rows(ic)("WATERTYPE") & "'," & "'" & Ods.Tables(0).Rows(ic)("GARBAGE") & "'," & "'" & Ods.Tables(0).Rows(ic)("HOUSING") & "'," & "'" & Ods.Tables(0).Rows(ic)("DURABILITY") & "'," & "'" & Ods.Tables(0).Rows(ic)("CLEANLINESS") & "'," & "'" & Ods.Tables(0).Rows(ic)("VENTILATION") & "'," & "'" & Ods.Tables(0).Rows(ic)("LIGHT") & "'," & "'" & Ods.Tables(0).Rows(ic)("WATERTM") & "'," & "'" & Ods.Tables(0).Rows(ic)("MFOOD") & "'," & "'" & Ods.Tables(0).Rows(ic)("BCONTROL") & "'," & "'" & Ods.Tables(0).Rows(ic)("ACONTROL") & "'," & "'" & Ods.Tables(0).Rows(ic)("CHEMICAL") & "'," & "'" & MOVEIN & "'," & "'" & D_UPDATE & "'," & "'" & vUSERID & "','2','0' " & "")

                End If

                ' The count rises for every fetched row, including rows skipped because the local
                ' copy was as new or newer.
                RowCount = RowCount + 1
                Label8.Text = "นำเข้าได้ " & RowCount & " รายการ"
                Label8.Refresh()

                ' Start presents the status bar
                ProgressBar1.Value = ((ic + 1) * 100) / Ods.Tables(0).Rows.Count
                ' The percentage above is computed as a fraction and rounded into the integer
                ' property. With three rows it moves 33, 67, 100, and the last row always reaches
                ' 100.
                ProgressBar1.Refresh()

            Next

        End If

        Cursor.Current = Cursors.Default

    End Sub

End Class
