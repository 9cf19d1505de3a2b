' Copies and rebuilds data between database tables and toggles one setting in an XML configuration
' file, with each button handler running one task. Button30 takes home phone numbers from the
' person table of the second connection into n_parent_name. Button31 and Button32 ask for a
' password and then write "0" or "1" into the same configuration node. Button33 queues correction
' records for PIDs that are not six characters long, and Button34 rebuilds m_lab from m_labfu.
' SqlText escapes every value taken from a row or variable before it goes into the SQL strings
' built here.
Imports FenvaTro.ClsFileConfig
Imports FenvaTro.ClsVariableShare
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ModVariable
Imports FenvaTro.ModEnCrypt
Imports System.Text.RegularExpressions
Imports FenvaTro.ClsBusinessEntity

Partial Public Class frmMapData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns an empty string for DBNull or Nothing, so a missing column becomes '' inside quotes.
    ''' Any other value is converted with CStr and escaped by MySqlHelper.EscapeString.
    ''' </summary>
    Private Shared Function SqlText(value As Object) As String
        If IsDBNull(value) OrElse value Is Nothing Then
            Return ""
        End If
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(CStr(value))
    End Function

    Private Sub Button30_Click(sender As Object, e As EventArgs) Handles Button30.Click
        Dim clsConnect_Data As Boolean = ClsDataAccess2.Lc_DataAcc2.getDB_Conn_db2
        If clsConnect_Data = False Then
            MessageBox.Show("ไม่สามารถทำการเชื่อมต่อ database ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Dim row As Integer
        Dim CID As String
        Dim HOMETEL As String
        Dim PID As String
        Cursor.Current = Cursors.WaitCursor

        ' Only person rows with a non-empty hometel are read. A NULL phone counts as empty because
        ' of IFNULL.
        Dim dbMap As DataSet = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("hometel,cid", "person", " WHERE IFNULL(hometel,'') <> ''  ")
        If dbMap.Tables(0).Rows.Count > 0 Then
            For row = 0 To dbMap.Tables(0).Rows.Count - 1
                ' The cid is encoded before lookup, so the m_person CID column is matched against
                ' the encoded form.
                CID = ModEnCrypt.Encode(CStr(dbMap.Tables(0).Rows(row).Item("cid")))
                HOMETEL = dbMap.Tables(0).Rows(row).Item("hometel")
                ' If the person already has an n_parent_name row, only TEL is overwritten and the
                ' other name fields are kept.
                Dim dbMapPText As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID", " m_person A JOIN n_parent_name B ON(A.PID = B.PID) ", " WHERE CID = '" & SqlText(CID) & "' ")
                If dbMapPText.Tables(0).Rows.Count > 0 Then
                    PID = dbMapPText.Tables(0).Rows(0).Item("PID")
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_parent_name", "TEL = '" & SqlText(HOMETEL) & "' ", " PID = '" & SqlText(PID) & "'")
                Else
                    ' There is no parent row yet, so a new one is inserted with blank names. It is
                    ' inserted only if the person exists in m_person; otherwise the phone number
                    ' is skipped.
                    Dim dbMapP As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID", " m_person A ", " WHERE CID = '" & SqlText(CID) & "' ")
                    If dbMapP.Tables(0).Rows.Count > 0 Then
                        PID = dbMapP.Tables(0).Rows(0).Item("PID")
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_parent_name(PID,TEL,FATHER_NAME,MOTHER_NAME,COUPLE_NAME,MEMMO)", "'" & SqlText(PID) & "','" & SqlText(HOMETEL) & "','','','',''")
                    End If
                End If
            Next
        End If

        Cursor.Current = Cursors.Default
        MessageBox.Show("นำเข้าข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub Button31_Click(sender As System.Object, e As System.EventArgs) Handles Button31.Click
        Dim vPrompt As String = String.Empty
        Dim vTitle As String = String.Empty
        Dim vDefault As String = String.Empty
        Dim Result As Object

        vPrompt = "กรุณามใส่ Password"
        vTitle = "กรุณามใส่ Password"
        vDefault = ""
        ' InputBox returns an empty string when cancelled, so cancelling fails the comparison and
        ' the handler returns.
        Result = InputBox(vPrompt, vTitle, vDefault, -1, -1)
        If Result <> "mypcuadmin" Then
            MessageBox.Show("รหัสผ่านไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim xml As New Xml.XmlDocument()
        Dim nodes As Xml.XmlNodeList
        xml.Load(XmlConfigDbPathPrint)
        nodes = xml.SelectNodes("/Configuration/Configurations/DBMS")

        ' The value is written to the 21st child (index 20) of the first DBMS node and saved back
        ' to the same file. The same node is written with "1" in Button32_Click.
        nodes(0).ChildNodes(20).InnerText = "0"
        xml.Save(XmlConfigDbPathPrint)

        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว จะมีผลเมื่อเข้าระบบใหม่", vProgram, MessageBoxButtons.OK)
    End Sub

    Private Sub Button32_Click(sender As System.Object, e As System.EventArgs) Handles Button32.Click
        Dim vPrompt As String = String.Empty
        Dim vTitle As String = String.Empty
        Dim vDefault As String = String.Empty
        Dim Result As Object

        vPrompt = "กรุณามใส่ Password"
        vTitle = "กรุณามใส่ Password"
        vDefault = ""
        Result = InputBox(vPrompt, vTitle, vDefault, -1, -1)
        If Result <> "mypcuadmin" Then
            MessageBox.Show("รหัสผ่านไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim xml As New Xml.XmlDocument()
        Dim nodes As Xml.XmlNodeList
        xml.Load(XmlConfigDbPathPrint)
        nodes = xml.SelectNodes("/Configuration/Configurations/DBMS")

        ' This is the counterpart of Button31_Click and sets the same node to "1".
        nodes(0).ChildNodes(20).InnerText = "1"
        xml.Save(XmlConfigDbPathPrint)

        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว จะมีผลเมื่อเข้าระบบใหม่", vProgram, MessageBoxButtons.OK)
    End Sub

    Private Sub Button33_Click(sender As System.Object, e As System.EventArgs) Handles Button33.Click
        Dim V_CID_EDIT As String = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(ModVariable.vPROVIDER_ID)

        ' The handler stops when the provider has no CID, because that CID goes into every
        ' DATA_CORRECT record.
        If V_CID_EDIT = "" Then
            MessageBox.Show("ไม่สามารถดำเนินการได้ เนื่องจากผู้ส่งไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim row As Integer
        Dim PIDX As String
        Dim DATE_CORRECT As String
        Dim DATA_CORRECT As String


        Cursor.Current = Cursors.WaitCursor
        ' Selects every PID whose length is not six. The m_person rows themselves are not changed
        ' here.
        Dim dbPID As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " m_person", " WHERE LENGTH(PID) <> 6")
        If dbPID.Tables(0).Rows.Count > 0 Then
            For row = 0 To dbPID.Tables(0).Rows.Count - 1
                ' Converting to Integer expects a numeric PID, and the padding that follows gives
                ' six digits: PID 42 becomes "000042".
                Dim NUM_PID As Integer = dbPID.Tables(0).Rows(row).Item("PID")
                PIDX = NUM_PID.ToString("000000")
                ' Takes the first four characters of the server date as a number minus 543, then
                ' appends the next ten characters. A date string beginning "2567" produces "2024"
                ' followed by those ten characters. The string must be at least 14 characters long
                ' or Substring throws.
                DATE_CORRECT = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
                ' The record is written as key/value pairs with '#' where quotes would be, for
                ' example {#HOSPCODE#:#code#,#PID#:#000042#,#EDITOR_CID#:#cid#}.
                DATA_CORRECT = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & PIDX & "#,#EDITOR_CID#:#" & V_CID_EDIT & "#}"
                Dim dbCHK As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DATA_CORRECT", " m_data_correct ", " WHERE DATA_CORRECT = '" & SqlText(DATA_CORRECT) & "' AND TABLENAME = 'PERSON' ")
                ' A record is inserted only when the identical DATA_CORRECT text is not already
                ' stored for PERSON, so running the handler again adds no duplicates.
                If dbCHK.Tables(0).Rows.Count = 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & vHcode & "','PERSON','" & SqlText(DATA_CORRECT) & "','" & DATE_CORRECT & "','1'")
                End If
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Button34_Click(sender As System.Object, e As System.EventArgs) Handles Button34.Click
        Dim row, item As Integer
        Dim YEAR_LAB As String
        Dim PIDX As String

        Cursor.Current = Cursors.WaitCursor

        ' m_lab is emptied first because it is rebuilt entirely from m_labfu.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("m_lab")

        ' Rows are grouped by the first four characters of DATE_SERV, in ascending order.
        Dim dbGrp As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SUBSTR(DATE_SERV,1,4) AS GP ", " m_labfu ", " GROUP BY SUBSTR(DATE_SERV,1,4) ORDER BY SUBSTR(DATE_SERV,1,4) ")
        If dbGrp.Tables(0).Rows.Count > 0 Then
            For row = 0 To dbGrp.Tables(0).Rows.Count - 1
                YEAR_LAB = dbGrp.Tables(0).Rows(row).Item("GP")
                ' Only rows whose LABPLACE is this unit's code, or empty or NULL, are copied. A
                ' year that holds only other places' rows inserts nothing.
                Dim dbITEM As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", " m_labfu ", " WHERE SUBSTR(DATE_SERV,1,4) = '" & SqlText(YEAR_LAB) & "' AND (IFNULL(LABPLACE,'') = '" & vHcode & "' OR IFNULL(LABPLACE,'') = '')  ORDER BY SEQ ")
                If dbITEM.Tables(0).Rows.Count > 0 Then
                    For item = 0 To dbITEM.Tables(0).Rows.Count - 1
                        ' The LAB_ORDER number is the year followed by a six-digit running count
                        ' that restarts each year. The third row of "2023" gets "2023000003".
                        PIDX = YEAR_LAB & CInt(item + 1).ToString("000000")
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,LAB_ORDER,LAB_CODE,LAB_TYPE,SEQ,DATE_SERV,LABRESULT,PROVIDER,D_UPDATE,USER_REC,PRICE,COST,PAYPRICE,CHARGEITEM,CHECKTYPE,STATUS_AF)", "'" & vHcode & "','" & SqlText(dbITEM.Tables(0).Rows(item).Item("PID")) & "','" & SqlText(PIDX) & "','" & SqlText(dbITEM.Tables(0).Rows(item).Item("LAB_CODE")) & "','1','" & SqlText(dbITEM.Tables(0).Rows(item).Item("SEQ")) & "','" & SqlText(dbITEM.Tables(0).Rows(item).Item("DATE_SERV")) & "','" & SqlText(dbITEM.Tables(0).Rows(item).Item("LABRESULT")) & "','" & "" & "','" & SqlText(dbITEM.Tables(0).Rows(item).Item("D_UPDATE")) & "','" & SqlText(dbITEM.Tables(0).Rows(item).Item("USER_REC")) & "','" & SqlText(dbITEM.Tables(0).Rows(item).Item("PRICE")) & "','" & SqlText(dbITEM.Tables(0).Rows(item).Item("COST")) & "','" & SqlText(dbITEM.Tables(0).Rows(item).Item("PAYPRICE")) & "','07','1','1'")
                        ' This runs after the insert because it fills PROVIDER on the new m_lab
                        ' rows. It copies the provider from the diagnosis row with DIAGTYPE '1'
                        ' that has the same SEQ and PID.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_diagnosis_opd a JOIN m_lab b ON(a.SEQ = b.SEQ) ", " b.PROVIDER = a.PROVIDER ", " a.SEQ = '" & SqlText(dbITEM.Tables(0).Rows(item).Item("SEQ")) & "' AND a.PID  = '" & SqlText(dbITEM.Tables(0).Rows(item).Item("PID")) & "' AND DIAGTYPE = '1'  ")
                    Next
                End If
            Next
        End If

        ' Removes the same local-or-empty LABPLACE rows that were copied above. Rows belonging to
        ' other places stay in m_labfu.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_labfu", " WHERE IFNULL(LABPLACE,'') = '" & vHcode & "' OR IFNULL(LABPLACE,'') = '' ")

        Cursor.Current = Cursors.Default
        MessageBox.Show("ปรับปรุงข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK)
    End Sub

End Class
