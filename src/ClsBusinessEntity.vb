#Region "Imports"

Imports System.IO
Imports System.Text
Imports MySql.Data.MySqlClient


#End Region

''' <summary>
''' The writes of his43. Every member is Shared, as in ClsBusiness. A statement that fails shows
''' the message and answers False; the file loaders let their errors go to the caller, which
''' passes over a missing file (FileNotFoundException) and shows the rest.
''' </summary>
Public Class ClsBusinessEntity

    Public Shared Lc_BusinessEntity As ClsBusinessEntity = New ClsBusinessEntity

#Region "Helpers"

    ''' <summary>Runs a statement on a connection; an error shows the message and answers False.</summary>
    Friend Shared Function Run(ByVal conn As MySqlConnection, ByVal sql As String, ByVal ParamArray values() As Object) As Boolean
        Try
            ClsDataAccess.Execute(conn, sql, values)
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads a text file of '|'-separated fields, one row a line (CR LF or LF), into a table with
    ''' LOAD DATA LOCAL INFILE. columns is the column list with any SET clause, or "" for all
    ''' columns in order. The file is read in the system code page, as the program writes it.
    ''' </summary>
    Friend Shared Sub LoadFile(ByVal conn As MySqlConnection, ByVal file As String, ByVal table As String, ByVal columns As String, ByVal skipLines As Integer)
        Dim text As String = System.IO.File.ReadAllText(file, Encoding.Default).Replace(vbCrLf, vbLf)
        Dim tmp As String = Path.GetTempFileName()
        Try
            System.IO.File.WriteAllText(tmp, text, New UTF8Encoding(False))
            ClsDataAccess.Execute(conn, "LOAD DATA LOCAL INFILE '" & tmp.Replace("\", "\\").Replace("'", "\'") & "' INTO TABLE " & table & _
                                  " CHARACTER SET utf8mb4 FIELDS TERMINATED BY '|' LINES TERMINATED BY '\n' IGNORE " & skipLines & " LINES " & columns)
        Finally
            System.IO.File.Delete(tmp)
        End Try
    End Sub

#End Region

#Region "Statements"

    Public Shared Function Insertm_table(ByVal tableAndColumns As String, ByVal values As String) As Boolean
        Return Run(ClsDataAccess.Conn(), "INSERT INTO " & tableAndColumns & " VALUES(" & values & ")")
    End Function

    Public Shared Function Updatem_table(ByVal table As String, ByVal setClause As String, ByVal where As String) As Boolean
        Return Run(ClsDataAccess.Conn(), "UPDATE " & table & " SET " & setClause & " WHERE " & where)
    End Function

    Public Shared Function UpdateALL(ByVal table As String, ByVal setClause As String) As Boolean
        Return Run(ClsDataAccess.Conn(), "UPDATE " & table & " SET " & setClause)
    End Function

    ''' <summary>Deletes the rows that the given clause (with its WHERE) picks.</summary>
    Public Shared Function Delete_table(ByVal table As String, ByVal where As String) As Boolean
        Return Run(ClsDataAccess.Conn(), "DELETE FROM " & table & " " & where)
    End Function

    Public Shared Function Turncate_table(ByVal table As String) As Boolean
        Return Run(ClsDataAccess.Conn(), "TRUNCATE TABLE " & table)
    End Function

    Public Shared Function UpdateSQL(ByVal sql As String) As Boolean
        Return Run(ClsDataAccess.Conn(), sql)
    End Function

    ''' <summary>Runs a statement with a further condition appended to it.</summary>
    Public Shared Function UpdateSQL2(ByVal sql As String, ByVal condition As String) As Boolean
        Return Run(ClsDataAccess.Conn(), sql & " " & condition)
    End Function

    ''' <summary>Copies the rows of a work table (same layout) that the clause picks into a table.</summary>
    Public Shared Function Insert_from_tmp(ByVal table As String, ByVal tmpTable As String, ByVal where As String) As Boolean
        Return Run(ClsDataAccess.Conn(), "INSERT INTO " & table & " SELECT * FROM " & tmpTable & " " & where)
    End Function

    ''' <summary>Inserts the rows of a select (its field list and FROM, then the rest of it) into a table.</summary>
    Public Shared Function Insert_from_tmp2(ByVal table As String, ByVal selectFrom As String, ByVal rest As String) As Boolean
        Return Run(ClsDataAccess.Conn(), "INSERT INTO " & table & " SELECT " & selectFrom & " " & rest)
    End Function

    Public Shared Function clone_table(ByVal table As String, ByVal newTable As String) As Boolean
        Return Run(ClsDataAccess.Conn(), "CREATE TABLE " & newTable & " LIKE " & table)
    End Function

    ''' <summary>Turns the empty fields of one upload run (FILE_ID) into NULL.</summary>
    Public Shared Function update_table_null(ByVal table As String, ByVal fileId As String) As Boolean
        Dim cols As DataSet = ClsBusiness.Fill(ClsDataAccess.Conn(), "SHOW COLUMNS FROM " & table)
        Dim sets As New List(Of String)
        For Each r As DataRow In cols.Tables(0).Rows
            sets.Add("`" & r("Field").ToString & "` = NULLIF(`" & r("Field").ToString & "`,'')")
        Next
        If sets.Count = 0 Then Return False
        Return Run(ClsDataAccess.Conn(), "UPDATE " & table & " SET " & String.Join(",", sets) & " WHERE FILE_ID = @p0", fileId)
    End Function

    ''' <summary>Sets the in-area rates UR_IN and OP_UR_IN (visits per in-area person) of a report table.</summary>
    Public Shared Function update_ur1(ByVal table As String, ByVal popIn As Object, ByVal popAll As Object, ByVal yearField As String) As Boolean
        Return Run(ClsDataAccess.Conn(), "UPDATE " & table & " SET UR_IN = VISIT_IN / @p0, OP_UR_IN = OP_VISIT_IN / @p0", Val(popIn))
    End Function

    ''' <summary>Sets the rates UR_ALL and OP_UR_ALL (visits per person of the whole population) of a report table.</summary>
    Public Shared Function update_ur2(ByVal table As String, ByVal popIn As Object, ByVal popAll As Object, ByVal yearField As String) As Boolean
        Return Run(ClsDataAccess.Conn(), "UPDATE " & table & " SET UR_ALL = VISIT_ALL / @p0, OP_UR_ALL = OP_VISIT_ALL / @p0", Val(popAll))
    End Function

    ''' <summary>Records the count of one imported file of an upload run in m_upload.</summary>
    Public Shared Function InstTables_m_upload(ByVal fileName As String, ByVal amount As Object, ByVal type As String, ByVal errorText As String, ByVal uploadId As Object, ByVal fileNameSend As String, ByVal dateUpload As Date) As Boolean
        Return Run(ClsDataAccess.Conn(), "INSERT INTO m_upload (FILENAME,AMOUNT,TYPE,ERROR,UPLOAD_ID,FILENAME_SEND,D_UPDATE) VALUES(@p0,@p1,@p2,@p3,@p4,@p5,@p6)", _
                   fileName, amount.ToString, type, errorText, uploadId.ToString, fileNameSend, dateUpload.ToString("yyyyMMddHHmmss", Globalization.CultureInfo.InvariantCulture))
    End Function

    ''' <summary>Records an upload run in m_files_upload.</summary>
    Public Shared Function InstTables_m_FILE_UPLOAD(ByVal rowId As Object, ByVal fileName As Object, ByVal status As String, ByVal pass As String, ByVal dateSend As Object, ByVal fileAmount As Object, ByVal amount As Object, ByVal userRec As Object) As Boolean
        Return Run(ClsDataAccess.Conn(), "INSERT INTO m_files_upload (ROWID,FILENAME,STATUS,PASS,DATE_SEND,FILE_AMOUNT,AMOUNT,USER_REC) VALUES(@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7)", _
                   rowId.ToString, fileName.ToString, status, pass, dateSend.ToString, fileAmount.ToString, amount.ToString, userRec.ToString)
    End Function

    ''' <summary>Raises the server's packet limit so that a home picture can be stored.</summary>
    Public Shared Function SetGlobal() As Boolean
        Return Run(ClsDataAccess.Conn(), "SET GLOBAL max_allowed_packet = 67108864")
    End Function

    ''' <summary>An amount as Thai words in baht and satang.</summary>
    Public Shared Function ChangeToThaibathWord(ByVal amount As String) As String
        Return ModEnCrypt.NumberToThaiWord(CDbl(amount.Replace(",", "")))
    End Function

#End Region

#Region "File loads"

    ''' <summary>Loads a '|'-separated file with no header line (the program's own exports, the lookup data, 43-file work tables).</summary>
    Public Shared Sub load_table(ByVal file As String, ByVal table As String, ByVal columns As String)
        LoadFile(ClsDataAccess.Conn(), file, table, columns, 0)
    End Sub

    ''' <summary>The second loader of the 43-file import, for files that begin with a header line.</summary>
    Public Shared Sub load_table2(ByVal file As String, ByVal table As String, ByVal columns As String)
        LoadFile(ClsDataAccess.Conn(), file, table, columns, 1)
    End Sub

    ''' <summary>Loads a downloaded file (vaccine, NHSO check) that begins with a header line.</summary>
    Public Shared Sub load_table3(ByVal file As String, ByVal table As String, ByVal columns As String)
        LoadFile(ClsDataAccess.Conn(), file, table, columns, 1)
    End Sub

    Public Shared Sub load_table4(ByVal file As String, ByVal table As String, ByVal columns As String)
        LoadFile(ClsDataAccess.Conn(), file, table, columns, 0)
    End Sub

#End Region

End Class
