' Maintenance actions for the data-mapping form, each run from its own button. Most handlers send
' table, SET and WHERE text to ClsBusinessEntity.Lc_BusinessEntity, under a wait cursor, and then
' show a message. Button26_Click fills d_drug_dose from the second database's usage codes, and
' Button17_Click later looks up those rows by DRUG_ID and OLD_CODE, so the table must be filled
' first. Button20_Click exports patients to a CSV through Exp_DataANSI, and SqlText escapes values
' placed inside quoted SQL literals.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.IO

Partial Public Class frmMapData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Button20_Click uses the folder chosen here as the parent of each timestamped export folder.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    ''' <summary>
    ''' Holds the chosen export path, which is then reused to build the folder, file and Explorer
    ''' argument.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button25 As System.Windows.Forms.Button

    ''' <summary>
    ''' Name of the export subfolder: the time of export as a 14-digit stamp to the second, so each
    ''' export gets a new folder.
    ''' </summary>
    Dim tmpFolder1 As String
    Dim tmpFileName As String

    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        'ยายาเป็นชุดๆ
        If (ClsDataAccess2.Lc_DataAcc2.getDB_Conn_db2() = False) Then
            MessageBox.Show("ไม่สามารถทำการเชื่อมต่อ database ได้", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' The connection check above only warns and does not return, so the work below still runs
        ' after a failed check.
        Cursor.Current = Cursors.WaitCursor
        ' Picks active drug rows (STATUS_AF not '8') whose DRUG_DOSE is NULL or empty; rows that
        ' already have a dose are skipped.
        Dim dsDrug As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,DIDSTD", "m_drug_opd", " WHERE IFNULL(DRUG_DOSE,'') = '' AND STATUS_AF <> '8' ")
        If dsDrug.Tables(0).Rows.Count > 0 Then
            Dim strGenDrug As String
            Dim DIDSTD As String
            Dim tmpSEQ As String
            For j As Integer = 0 To dsDrug.Tables(0).Rows.Count - 1
                tmpSEQ = dsDrug.Tables(0).Rows(j).Item("SEQ")
                DIDSTD = dsDrug.Tables(0).Rows(j).Item("DIDSTD")

                ' Looks in the second database for a usage code on the same visit (SEQ_ID = SEQ)
                ' and the same drug code (DID = DIDSTD); only the first row found is used.
                Dim dsGen As DataSet = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("DID,A.DRUGUSAGE,SEQ_ID", " opitemrece A JOIN drugitems C ON(A.ICODE = C.ICODE) JOIN ovst_seq B ON(A.VN = B.VN) ", " WHERE IFNULL(A.DRUGUSAGE,'') <> '' AND SEQ_ID = '" & SqlText(tmpSEQ) & "' AND DID = '" & SqlText(DIDSTD) & "' ")
                If dsGen.Tables(0).Rows.Count > 0 Then
                    strGenDrug = dsGen.Tables(0).Rows(0).Item("DRUGUSAGE")

                    ' Finds the d_drug_dose row with that drug and that usage code in OLD_CODE;
                    ' with no match, DRUG_DOSE stays empty.
                    Dim chkUsage As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", "d_drug_dose", " WHERE DRUG_ID = '" & SqlText(DIDSTD) & "' AND OLD_CODE = '" & SqlText(strGenDrug) & "'")
                    If chkUsage.Tables(0).Rows.Count > 0 Then
                        ' Writes the ROWID of the matched dose, not its text, into DRUG_DOSE, for
                        ' this one visit and drug only.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", "DRUG_DOSE = '" & chkUsage.Tables(0).Rows(0).Item("ROWID") & "' ", " SEQ = '" & SqlText(tmpSEQ) & "' AND DIDSTD = '" & SqlText(DIDSTD) & "'")
                    End If
                End If
            Next
        End If

        Cursor.Current = Cursors.Default
        MessageBox.Show("นำเข้าข้อมูลเรียบร้อยแล้ว", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Exit Sub
    End Sub

    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        'ปรับ HN = PID 
        Cursor.Current = Cursors.WaitCursor
        ' UpdateALL is given no WHERE text, so the assignment is meant for every m_person row.
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("m_person", " HN = PID")
        Cursor.Current = Cursors.Default
        MessageBox.Show("บันทึกข้อมูลเรียบร้อย", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Exit Sub
    End Sub

    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click
        Cursor.Current = Cursors.WaitCursor
        ' Relies on MySQL string-to-number conversion: '0', '000' and 'abc' all give 0 and are
        ' cleared, while '12' gives 12 and is kept. A NULL VHVID yields NULL and is not matched.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_home", "VHVID = ''", " VHVID+0 = 0 ")
        Cursor.Current = Cursors.Default
        MessageBox.Show("บันทึกข้อมูลเรียบร้อย", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Exit Sub
    End Sub

    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        'ส่งออกข้อมูลลง Flash Drive

        FolderBrowserDialog1.ShowDialog()
        TextBox1.Text = FolderBrowserDialog1.SelectedPath
        tmpFolder1 = DateTime.Now.ToString("yyyyMMddHHmmss")
        tmpFileName = "Eye_" & ModVariable.vHcode
        ' Creates the timestamped folder before the export writes into it, because StreamWriter
        ' does not create missing folders.
        System.IO.Directory.CreateDirectory(TextBox1.Text & "\" & tmpFolder1)

        Cursor.Current = Cursors.WaitCursor
        ' Selects 13 columns in the same order as the header in Exp_DataANSI. The literal '9'
        ' fills the last "his" column, and GROUP BY A.PID keeps one line per person even if
        ' several card rows join.
        Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID AS cid,B.PRENAME AS prename,NAME AS fname,LNAME AS lname,A.SEX AS sex,DATE_FORMAT(A.BIRTH,'%d/%m/%Y') AS birth,FORMAT(D.VILLAGE,0) AS village_moo, A.HOUSE AS address,CONCAT(D.CHANGWAT,D.AMPUR,D.TAMBON) AS address_id,C.MAIN AS pttype_hosmain,C.SUB AS pttype_hossub,SUBSTR(A.NATION,2,2) AS nationality,'9'", "send_person A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE) LEFT JOIN m_card C ON(A.PID = C.PID) JOIN m_home D ON(A.HID = D.HID)", " WHERE DISCHARGE = '9' GROUP BY A.PID ")
        ' Names the file after the hospital code; tmpFileName is not used in this path.
        Exp_DataANSI(TextBox1.Text & "\" & tmpFolder1 & "\" & ModVariable.vHcode & ".txt", dsData)

        Dim process As New Process()
        process.StartInfo.FileName = "explorer.exe"
        process.StartInfo.Arguments = TextBox1.Text & "\" & tmpFolder1
        process.Start()

        ' Blocks the UI thread until the launched Explorer process ends, and only then restores
        ' the cursor.
        process.WaitForExit()
        process.Close()
        process.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes the first table of the DataSet as comma-separated lines under a fixed 13-name header.
    ''' Values are written as they are, with no quoting, so a comma inside a value adds an extra
    ''' field.
    ''' </summary>
    Private Sub Exp_DataANSI(ByVal Path As String, ByVal dsx As DataSet)
        'ใส่ Path+File Name ลงในตัวแปร Path , ใส่ชื่อ DatSet ที่ต้องการส่งออก
        Dim w As StreamWriter
        ' Separator written before each field: empty for the first field of a row, then a comma.
        Dim c As String = ""

        Dim dt As New DataTable

        ' False overwrites any existing file at Path; the text is encoded as UTF-8.
        w = New StreamWriter(Path, False, System.Text.Encoding.UTF8)

        w.Write("cid,pname,fname,lname,sex,birth,village_moo,address,address_id,pttype_hosmain,pttype_hossub,nationality,his")
        w.WriteLine()
        Try
            dt = dsx.Tables(0)

            For Each row As DataRow In dt.Rows
                Dim allfields() As Object = row.ItemArray

                Dim x As Integer

                For x = 0 To allfields.Length - 1
                    Dim s As Object
                    s = allfields(x)

                    ' Example: a row (1, "A", "B") writes "" then 1, "," then A, "," then B,
                    ' giving "1,A,B".
                    w.Write(c)
                    c = ","
                    w.Write(s)
                Next x
                ' Reset so the next row does not start with a comma.
                c = ""

                w.WriteLine()
            Next row

        Catch ex As Exception
            ' An error while writing only goes to the console; the file is still closed below and
            ' may hold only part of the rows.
            Console.Write("ERROR: " & ex.Message)
        Finally
        End Try

        w.Close()
        w.Dispose()

        dt.Dispose()
    End Sub

    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        Cursor.Current = Cursors.WaitCursor
        ' Sets STATUS_AF to '8' on accident rows whose visit has a diagnosis matching the
        ' condition, through a join on SEQ.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_accident A JOIN m_diagnosis_opd B ON(A.SEQ = B.SEQ)", "A.STATUS_AF = '8'", " DIAGCODE LIKE 'V%' AND DIAGCODE LIKE 'W%' AND DIAGCODE LIKE 'X%' AND DIAGCODE LIKE 'Y%'")
        Cursor.Current = Cursors.Default
        MessageBox.Show("บันทึกข้อมูลเรียบร้อย", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Exit Sub
    End Sub

    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click
        'ปรับ INSTYPE สำหรับสงวนรายใหม่
        Cursor.Current = Cursors.WaitCursor
        ' Runs first: for services with an SE92062 code, copies the card's INSTYPE_NEW into the
        ' service and sets the card's STATUS_AF to '2'.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_card A JOIN m_service B ON(A.PID = B.PID)", "A.STATUS_AF = '2',B.INSTYPE = A.INSTYPE_NEW", " B.CODE_ID LIKE '%SE92062%' ")
        ' Runs second, so charges with a CA92062 code take the INSTYPE just set by the update
        ' above.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service A JOIN m_charge_opd B ON(A.SEQ = B.SEQ)", "A.STATUS_AF = '2',B.INSTYPE = A.INSTYPE", " B.CODE_ID LIKE '%CA92062%' ")
        Cursor.Current = Cursors.Default
        MessageBox.Show("แก้ไขข้อมูลเรียบร้อย ตรวจสอบข้อมูลใหม่อีกครั้ง", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Exit Sub
    End Sub

    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click
        'ปรับFild ว่าง ของ command Charge_OPD
        Cursor.Current = Cursors.WaitCursor
        ' Blank charge SEQs are filled from a service row of the same person and date. The join
        ' uses PID and DATE_SERV only, so it does not depend on the SEQ being filled.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service A JOIN m_charge_opd B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "B.SEQ = A.SEQ", " B.SEQ = '' ")
        ' Fills blank charge INSTYPE the same way, after SEQ has been filled.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service A JOIN m_charge_opd B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "B.INSTYPE = A.INSTYPE", " B.INSTYPE = '' ")

        Cursor.Current = Cursors.Default
        MessageBox.Show("แก้ไขข้อมูลเรียบร้อย ตรวจสอบข้อมูลใหม่อีกครั้ง", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Exit Sub
    End Sub

    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        'ปรับข้อมูลแบบเรียงอนุกรม
        Cursor.Current = Cursors.WaitCursor

        ' Lists the his43 tables whose names match m_% or n_%, leaving out my_% and the two upload
        ' tables; each listed table is rebuilt below.
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SelectSQL(" SHOW TABLES FROM his43 WHERE (TABLES_IN_his43 LIKE 'm_%' OR  TABLES_IN_his43 LIKE 'n_%') AND TABLES_IN_his43 NOT LIKE 'my_%' AND  TABLES_IN_his43 <> 'm_files_upload' AND TABLES_IN_his43 <> 'm_upload' ")
        If ds1.Tables(0).Rows.Count > 0 Then
            Dim tmpTable As String = ""
            Dim tmpTableClone As String = ""
            For i As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                tmpTable = ds1.Tables(0).Rows(i).Item("TABLES_IN_his43")
                Button25.Text = "ปรับปรุงลำดับข้อมูล " & tmpTable
                Button25.Refresh()
                ' The rebuild copy gets the table name plus "2"; this name must not already exist
                ' in the schema.
                tmpTableClone = tmpTable & "2"

                ClsBusinessEntity.Lc_BusinessEntity.clone_table(tmpTable, tmpTableClone)
                ClsBusinessEntity.Lc_BusinessEntity.Turncate_table(tmpTableClone)

                'หา Field Name
                Dim dsField As DataSet = ClsBusiness.Lc_Business.SelectSQL(" SHOW COLUMNS FROM " + tmpTable + " WHERE Field <> 'ROWID' ")
                Dim strFields As String = ""
                If dsField.Tables(0).Rows.Count > 0 Then
                    For j As Integer = 0 To dsField.Tables(0).Rows.Count - 1
                        If j = 0 Then
                            strFields = dsField.Tables(0).Rows(j).Item("Field")
                        Else
                            strFields = strFields & "," & dsField.Tables(0).Rows(j).Item("Field")
                        End If
                    Next
                End If

                ' The order is copy, drop, rename: the original can only be dropped once its rows
                ' are in the clone, and the rename needs the original name free.
                ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL(" INSERT INTO " & tmpTableClone & "(" & strFields & ") SELECT " & strFields & " FROM " & tmpTable & "")
                ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL(" DROP TABLE " & tmpTable & "")
                ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL(" RENAME TABLE " & tmpTableClone & " TO " & tmpTable & "")

            Next
        End If

        Cursor.Current = Cursors.Default
        MessageBox.Show("ปรับปรุงข้อมูลเรียบร้อยแล้ว", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Exit Sub
    End Sub


    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click
        'ปรับข้อมูล script 
        Cursor.Current = Cursors.WaitCursor

        ' Each row of l_script_admin holds a SQL statement in SCRIPT.
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_script_admin ", " ")
        If ds1.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                ' Statements run one by one in the order the rows come back; there is no
                ' transaction around the loop.
                ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL(ds1.Tables(0).Rows(i).Item("SCRIPT"))
            Next
        End If

        Cursor.Current = Cursors.Default
        MessageBox.Show("ปรับปรุงข้อมูลเรียบร้อยแล้ว", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Exit Sub
    End Sub

    Private Sub Button26_Click(sender As Object, e As EventArgs)
        'ปรับข้อมูลประวัติการใช้ยา

        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("d_drug_dose")

        ' One row per drug and usage code from the second database. In NAME1 one Thai word is
        ' replaced with another, and NAME1 to NAME3 are joined with spaces to form the dose text.
        Dim ds1 As DataSet = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("DID,CONCAT(REPLACE(NAME1,'รับประทาน','กิน'),' ',NAME2,' ',NAME3) AS DOSEDESCRIPTION,A.DRUGUSAGE", " opitemrece A JOIN drugusage B ON(A.DRUGUSAGE = B.DRUGUSAGE) JOIN drugitems C ON(A.ICODE = C.ICODE)  ", " WHERE IFNULL(DID,'') <> '' AND IFNULL(CONCAT(NAME1,' ',NAME2,' ',NAME3),'') <> ''  GROUP BY DID,A.DRUGUSAGE ORDER BY DID  ")
        If ds1.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                Dim tmpDID As String = ds1.Tables(0).Rows(i).Item("DID")
                Dim tmpDOSEDESCRIPTION As String = ds1.Tables(0).Rows(i).Item("DOSEDESCRIPTION")
                Dim tmpDRUGUSAGE As String = ds1.Tables(0).Rows(i).Item("DRUGUSAGE")
                ' Takes the leading four characters of the database time as a number and subtracts
                ' 543, then appends the 10 characters from index 4. For example, a stamp starting
                ' "2567" gives a value starting with 2024.
                Dim tmpD_UPDATE As String = ((CType(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4), Double) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10))

                ' Stores the usage code in OLD_CODE; Button17_Click relies on this column to match
                ' a visit's usage to a dose row.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("d_drug_dose (DRUG_ID,DRUG_DOSE,USER_REC,D_UPDATE,STATUS_AF,OLD_CODE,DOSE_PREFIX)", "'" & SqlText(tmpDID) & "','" & SqlText(tmpDOSEDESCRIPTION) & "','" & ModVariable.vUSERID & "','" & tmpD_UPDATE & "','1','" & SqlText(tmpDRUGUSAGE) & "',''")

            Next
        End If
    End Sub

    ''' <summary>
    ''' Escapes a value for a single-quoted MySQL literal. Backslashes are doubled first, so the
    ''' backslash added before a quote is not doubled again. Example: a'b\c becomes a\'b\\c, and
    ''' Nothing becomes "".
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "\'")
    End Function

    Private Sub Button26_Click_1(sender As Object, e As EventArgs) Handles Button26.Click
        'ลดชั้น
        '16. ระดับการศึกษาเลื่อนชั้น (m_person และ n_school_class)

        If (MessageBox.Show("ยืนยันการเลื่อนชั้นเรียนกลับ? ระบบจะเลื่อนชั้นเรียนกลับให้ทุกคนและทุกระดับชั้นโดยอัตโนมัติ " & _
                                      "กด Yes หากต้องเลื่อนชั้นเรียน กด No หากไม่ต้องการ ", ModVariable.vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No) Then
            ' Stops if the first confirmation is refused; a second confirmation follows.
            Exit Sub
        End If

        If (MessageBox.Show("ยืนยันการเลื่อนชั้นเรียนกลับอีกครั้ง? หลังจากเลื่อนชั้นเรียนกลับแล้วการแก้ไขอาจได้ข้อมูลที่ไม่สมบูรณ์ อาจต้องตรวจสอบอีกครั้ง " & _
                                            "กด Yes หากต้องเลื่อนชั้นเรียน กด No หากไม่ต้องการ ", ModVariable.vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No) Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' Lowers CLASS by one on every school-class row whose STATUS_AF is '1'.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_school_class", " CLASS = CLASS - 1 ", " STATUS_AF = '1'")
        ' Runs after the decrement, so it checks the new CLASS values against n_school_type for
        ' the same school type. No completion message is shown after these updates.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_school A JOIN n_school_class B ON(A.HID = B.HID AND A.SCHOOL_TYPE = B.SCHOOL_TYPE)", " STATUS_AF = '1'", " CLASS IN(SELECT CLASS FROM n_school_type WHERE SCHOOL_TYPE  = A.SCHOOL_TYPE AND CLASS = B.CLASS)")


        Cursor.Current = Cursors.Default

    End Sub

    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click
        'Clear 21 แฟ้มของ Person

        If (MessageBox.Show("คุณต้องการ Clear ข้อมูลแฟ้ม PERSON ของ 21 แฟ้ม ใช่หรือไม่ ", ModVariable.vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
            ' Empties send_person and n_oppp only after the user answers Yes.
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("send_person")
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("n_oppp")
            MessageBox.Show("Clear ข้อมูลแฟ้ม PERSON เรียบร้อยแล้ว?", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles Button28.Click
        'นำข้อมูลจาก l_drug_eclaim ขึ้น
        Cursor.Current = Cursors.WaitCursor
        ' l_drugs is emptied first, so after a run it holds only rows copied from l_drug_eclaim.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("l_drugs")

        Dim dsDrug As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" DIDSTD,TRADENAME,GENERICNAME,REGNO,DOSAGEFORM,COMPANYNAME,UNIT,GRPCODE,STRENGTH ", " l_drug_eclaim ", " ORDER BY TRADENAME")
        If dsDrug.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsDrug.Tables(0).Rows.Count - 1
                ' Maps GENERICNAME to DRUGNAME, DOSAGEFORM to DGDSFNM and COMPANYNAME to COMP, and
                ' gives each row STATUS '1'. Only single quotes are escaped here, and DIDSTD is
                ' inserted as it is.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_drugs(STD_CODE,TRADENAME,DRUGNAME,STRENGTH,DGDSFNM,UNIT,COMP,REGNO,GRPCODE,STATUS)", "'" & dsDrug.Tables(0).Rows(i).Item("DIDSTD") & "'," _
                                                        & "'" & dsDrug.Tables(0).Rows(i).Item("TRADENAME").Replace("'", "\'") & "'," _
                                                        & "'" & dsDrug.Tables(0).Rows(i).Item("GENERICNAME").Replace("'", "\'") & "'," _
                                                        & "'" & dsDrug.Tables(0).Rows(i).Item("STRENGTH").Replace("'", "\'") & "'," _
                                                        & "'" & dsDrug.Tables(0).Rows(i).Item("DOSAGEFORM").Replace("'", "\'") & "'," _
                                                        & "'" & dsDrug.Tables(0).Rows(i).Item("UNIT").Replace("'", "\'") & "'," _
                                                        & "'" & dsDrug.Tables(0).Rows(i).Item("COMPANYNAME").Replace("'", "\'") & "'," _
                                                        & "'" & dsDrug.Tables(0).Rows(i).Item("REGNO").Replace("'", "\'") & "'," _
                                                        & "'" & dsDrug.Tables(0).Rows(i).Item("GRPCODE").Replace("'", "\'") & "','1'")
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Button29_Click(sender As Object, e As EventArgs) Handles Button29.Click
        'อัพเดท Location
        Cursor.Current = Cursors.WaitCursor
        ' For each special service with a matching SEQ, copies the service LOCATION into SERVPLACE
        ' and sets PPSPLACE to this hospital's code.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service A JOIN m_specialpp B ON(A.SEQ = B.SEQ)", " B.SERVPLACE = A.LOCATION,PPSPLACE = '" & ModVariable.vHcode & "'  ", " A.SEQ = B.SEQ  ")
        ' The cursor is set to the wait cursor again here rather than back to the default.
        Cursor.Current = Cursors.WaitCursor
        MessageBox.Show("แก้ไขเรียบร้อยแล้ว?", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub


End Class
