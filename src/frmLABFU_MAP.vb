' Maps lab codes from a second database onto the local l_labprice table, then uses those mappings
' to copy lab results or build price and result rows locally. On load it reads the second
' database's connection settings from an XML file and hands them to ClsDataAccess2. Button2 fills
' ds1 with the other side's lab list and shows the local l_labprice rows whose CODE1 is still
' empty. Clicking one row in each list and then cmdSave writes a single mapping. cmdMAP is enabled
' only after Button2 has run, because its non-vJHCIS branch reads ds1.
Imports System.Xml
Public Class frmLABFU_MAP
    ''' <summary>
    ''' Connection settings for the second database, read in Load and copied into ClsDataAccess2's
    ''' shared fields. They stay "" if the XML read fails.
    ''' </summary>
    Dim tmpDatabaseName As String = ""
    Dim tmpHost As String = ""
    Dim tmpUserID As String = ""
    Dim tmpPassword As String = ""
    Dim tmpPort As String = ""

    ''' <summary>
    ''' tmpLAB1 holds the code picked in ListView1 (the other side's code) and tmpLAB2 holds the
    ''' LAB_CODE picked in ListView2. cmdSave joins them.
    ''' </summary>
    Dim tmpLAB1 As String = ""
    Dim tmpLAB2 As String = ""

    ''' <summary>
    ''' Holds the lab list fetched by Button2. cmdMAP walks it again when vJHCIS is not "1".
    ''' </summary>
    Dim ds1 As DataSet

    ''' <summary>
    ''' Sets up the column layout of both lists, keeps both buttons disabled until data is loaded,
    ''' and points the second data layer at the configured database.
    ''' </summary>
    Private Sub frmLABFU_MAP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If vJHCIS = "1" Then
            Label3.Text = "LAB ใน JHCIS"
            Me.Text = "MAP LABFU for JHCIS"
        End If
        cmdMAP.Enabled = False
        cmdSave.Enabled = False
        With ListView1
            .Columns.Add("CODE", 50, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 300, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("CODE", 50, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 320, HorizontalAlignment.Left)
            .Columns.Add("MAP CODE", 50, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        Dim DBMS As XmlNodeList
        Dim doc As XmlDocument
        Dim DBMSType As String
        Try
            doc = New XmlDocument
            doc.Load(ClsVariableShare.XmlConfigDbPath2)

            DBMS = doc.SelectNodes("/Configuration/Configurations/DBMS")

            ' The DBMS children are read by position: 0 name, 1 type, 2 host, 3 user, 4 password,
            ' 5 port. Reordering the XML elements would swap these values.
            tmpDatabaseName = DBMS(0).ChildNodes(0).InnerText.ToString()
            DBMSType = DBMS(0).ChildNodes(1).InnerText.ToString()
            tmpHost = DBMS(0).ChildNodes(2).InnerText.ToString()
            tmpUserID = DBMS(0).ChildNodes(3).InnerText.ToString()
            tmpPassword = DBMS(0).ChildNodes(4).InnerText.ToString()
            tmpPort = DBMS(0).ChildNodes(5).InnerText.ToString()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        ' These assignments run even after a caught exception, so a failed read leaves the shared
        ' fields set to empty strings.
        ClsDataAccess2.G_DBName2 = tmpDatabaseName
        ClsDataAccess2.G_DBIPServer2 = tmpHost
        ClsDataAccess2.G_DBPortServer2 = tmpPort
        ClsDataAccess2.G_DBUserName2 = tmpUserID
        ClsDataAccess2.G_DBPassword2 = tmpPassword
    End Sub

    ''' <summary>
    ''' Loads the other side's distinct lab items into ListView1, refreshes the unmapped local list,
    ''' and then unlocks cmdMAP.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        If vJHCIS = "1" Then
            ' When vJHCIS is "1", the query aliases columns to LAB_ITEMS_NAME and LAB_ITEMS_CODE
            ' so that DisplayData and cmdMAP can read both query shapes by the same names.
            ds1 = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("labname AS LAB_ITEMS_NAME,A.labcode AS LAB_ITEMS_CODE,labprice AS PRICE", " clabchcyhembmsse A JOIN visitlabchcyhembmsse B ON(A.labcode = B.labcode) ", " GROUP BY A.labcode")
            If ds1.Tables(0).Rows.Count > 0 Then
                DisplayData(ds1)
                Label2.Text = "จำนวน " + ds1.Tables(0).Rows.Count.ToString("#,##0") + " รายการ"
            Else
                ListView1.Items.Clear()
                Label2.Text = "จำนวน 0 รายการ"
            End If
        Else
            ' Only lab items that appear in orders joined to ovst_seq are listed, one row per
            ' LAB_ITEMS_NAME.
            ds1 = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("LAB_ITEMS_CODE,LAB_ITEMS_NAME,PRICE", " lab_order_service A JOIN ovst_seq B ON(A.VN = B.VN) JOIN lab_items C ON(A.LAB_CODE = C.LAB_ITEMS_CODE) ", " GROUP BY LAB_ITEMS_NAME")
            If ds1.Tables(0).Rows.Count > 0 Then
                DisplayData(ds1)
                Label2.Text = "จำนวน " + ds1.Tables(0).Rows.Count.ToString("#,##0") + " รายการ"
            Else
                ListView1.Items.Clear()
                Label2.Text = "จำนวน 0 รายการ"
            End If
        End If

        ' Runs in both branches, so the local unmapped list is refreshed even when the source list
        ' is empty.
        ShowData()

        cmdMAP.Enabled = True
    End Sub

    ''' <summary>
    ''' Fills ListView1 with code and name from LAB_ITEMS_CODE and LAB_ITEMS_NAME. A null name
    ''' becomes an empty subitem, so SubItems(1) always exists for ListView1_Click.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim tmpGroup() As String = Nothing

        Dim tmpText As String = ""
        'ตรวจสอบค่าว่าง
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                Dim li As ListViewItem = ListView1.Items.Add(dr("LAB_ITEMS_CODE"))
                If Not IsDBNull(dr("LAB_ITEMS_NAME")) Then
                    li.SubItems.Add(dr("LAB_ITEMS_NAME"))
                Else
                    li.SubItems.Add("")
                End If
                ' Shades every other row by index: rows 0, 2 and 4 are tinted and rows 1, 3 and 5
                ' keep the default colour.
                If li.Index Mod 2 = 0 Then
                    li.BackColor = Color.MintCream
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lists active (STATUS '1') l_labprice rows whose CODE1 is null or empty, which are the rows
    ''' still waiting for a mapping. After cmdSave fills CODE1, that row drops out of this list.
    ''' </summary>
    Private Sub ShowData()
        Dim ds2 As DataSet
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("LAB_CODE,LAB_DESC,IFNULL(CODE1,'') AS CODE1", " l_labprice  ", " WHERE IFNULL(CODE1,'') = '' AND STATUS = '1' ORDER BY CODE1  ")
        If ds2.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds2)
            Label30.Text = "จำนวน " + ds2.Tables(0).Rows.Count.ToString("#,##0") + " รายการ"
        Else
            ListView2.Items.Clear()
            Label30.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView2 with LAB_CODE, LAB_DESC and CODE1, using empty text for empty values so each
    ''' item has three columns.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim tmpGroup() As String = Nothing

        Dim tmpText As String = ""
        'ตรวจสอบค่าว่าง
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                Dim li As ListViewItem
                If dr("LAB_CODE") <> "" Then
                    li = ListView2.Items.Add(dr("LAB_CODE"))
                Else
                    li = ListView2.Items.Add("")
                End If

                If dr("LAB_DESC") <> "" Then
                    li.SubItems.Add(dr("LAB_DESC"))
                Else
                    li.SubItems.Add("")
                End If

                If dr("CODE1") <> "" Then
                    li.SubItems.Add(dr("CODE1"))
                Else
                    li.SubItems.Add("")
                End If
                If li.Index Mod 2 = 0 Then
                    li.BackColor = Color.MintCream
                End If
                ' This check runs after the alternate shading, so an empty CODE1 turns the row
                ' orange even on tinted rows. Because ShowData selects only empty CODE1 values,
                ' every row it shows ends up orange.
                If dr("CODE1") = "" Then
                    li.BackColor = Color.Orange
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' With several items selected, the loop keeps the last one. The save button is enabled only
    ''' while both chosen names are non-empty.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Dim Index As Integer
        Dim Item As ListViewItem = Nothing
        For Index = 0 To ListView1.SelectedItems.Count - 1
            Item = ListView1.SelectedItems(Index)
            tmpLAB1 = Item.SubItems(0).Text
            lblLAB1.Text = Item.SubItems(1).Text
        Next
        If lblLAB1.Text <> "" And lblLAB2.Text <> "" Then
            cmdSave.Enabled = True
        Else
            cmdSave.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Mirrors ListView1_Click for the local side and stores the local LAB_CODE in tmpLAB2.
    ''' </summary>
    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        Dim Index As Integer
        Dim Item As ListViewItem = Nothing
        For Index = 0 To ListView2.SelectedItems.Count - 1
            Item = ListView2.SelectedItems(Index)
            tmpLAB2 = Item.SubItems(0).Text
            lblLAB2.Text = Item.SubItems(1).Text
        Next
        If lblLAB1.Text <> "" And lblLAB2.Text <> "" Then
            cmdSave.Enabled = True
        Else
            cmdSave.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Saves the pairing by writing the chosen source code into CODE1 of the l_labprice row whose
    ''' LAB_CODE was chosen. It then clears both names and reloads ListView2 so the mapped row
    ''' disappears.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_labprice", "CODE1 = " & "'" & SqlText(tmpLAB1) & "'", "LAB_CODE = " & "'" & SqlText(tmpLAB2) & "'")
        lblLAB2.Text = ""
        lblLAB1.Text = ""
        ShowData()
    End Sub

    ''' <summary>
    ''' After a Yes confirmation, one of two imports runs depending on vJHCIS. The wait cursor is
    ''' reset on the final line of this handler.
    ''' </summary>
    Private Sub cmdMAP_Click(sender As Object, e As EventArgs) Handles cmdMAP.Click
        If MessageBox.Show("คุณต้องการปรับปรุงข้อมูลใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If vJHCIS = "1" Then
            ' A failed connection only shows a message. The import below still runs.
            If Not ClsDataAccess2.Lc_DataAcc2.getDB_Conn_db2 Then
                MessageBox.Show("ไม่สามารถทำการเชื่อมต่อ database ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim RST_LAB1 As DataSet
            ' Takes every l_labprice row that already has a mapping (a non-empty CODE1) and
            ' fetches the matching results for each from the second database.
            RST_LAB1 = ClsBusiness.Lc_Business.SELECT_TABLE("CODE1,LAB_CODE,LABFU_CODE", "l_labprice", " WHERE IFNULL(CODE1,'') <> '' ")
            If RST_LAB1.Tables(0).Rows.Count > 0 Then
                For i As Integer = 0 To RST_LAB1.Tables(0).Rows.Count - 1
                    Dim CODE1 As String = ""
                    Dim LAB_CODE As String = ""
                    Dim LABFU_CODE As String = ""

                    ' For a row whose CODE1 is empty the three locals stay "", so the following
                    ' query then looks for LABCODE ''.
                    If RST_LAB1.Tables(0).Rows(i)("CODE1") <> "" Then
                        CODE1 = RST_LAB1.Tables(0).Rows(i)("CODE1").ToString
                        LAB_CODE = RST_LAB1.Tables(0).Rows(i)("LAB_CODE").ToString
                        LABFU_CODE = RST_LAB1.Tables(0).Rows(i)("LABFU_CODE").ToString
                    End If
                    Dim RST_LAB2 As DataSet
                    ' Only results that have both a value and a visit number are fetched. Dates
                    ' come back as yyyymmdd text and values are formatted with two decimals by the
                    ' query's FORMAT.
                    RST_LAB2 = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("PID,DATE_FORMAT(DATECHECK,'%Y%m%d') AS DATECHECK,VISITNO,FORMAT(LABRESULTDIGIT,2) AS LABRESULTDIGIT,LABCODE", "visitlabchcyhembmsse", " WHERE LABCODE = " & "'" & SqlText(CODE1) & "' AND IFNULL(LABRESULTDIGIT,'') <> '' AND IFNULL(VISITNO,'') <> '' ")
                    If RST_LAB2.Tables(0).Rows.Count > 0 Then
                        For ii As Integer = 0 To RST_LAB2.Tables(0).Rows.Count - 1
                            Dim D_UPDATE As String = ""
                            Dim SEQ As String = ""
                            Dim PID As String = ""
                            Dim RESULT As String = ""

                            D_UPDATE = RST_LAB2.Tables(0).Rows(ii)("DATECHECK")
                            SEQ = RST_LAB2.Tables(0).Rows(ii)("VISITNO")
                            PID = RST_LAB2.Tables(0).Rows(ii)("PID")
                            RESULT = RST_LAB2.Tables(0).Rows(ii)("LABRESULTDIGIT")

                            Dim rc As DataSet
                            ' Left-joins m_service to m_labfu on SEQ and keeps the service rows
                            ' that have no m_labfu row. An insert is attempted only when this
                            ' query returns nothing.
                            rc = ClsBusiness.Lc_Business.SELECT_TABLE("A.SEQ,A.PID,A.DATE_SERV,A.FILE_ID", "m_service A LEFT JOIN m_labfu B ON(A.SEQ = B.SEQ)", " WHERE A.PID =  " & "'" & SqlText(PID) & "' AND A.SEQ = " & "'" & SqlText(SEQ) & "' AND  LABTEST = " & "'" & SqlText(CODE1) & "' AND B.ROWID IS NULL ")
                            If rc.Tables(0).Rows.Count = 0 Then
                                Dim dtSeq As DataSet

                                ' Confirms that m_service holds this PID and SEQ pair before
                                ' inserting, so no m_labfu row is written for a visit that is not
                                ' in m_service.
                                dtSeq = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ", "m_service", " WHERE PID =  " & "'" & SqlText(PID) & "' AND SEQ = " & "'" & SqlText(SEQ) & "'")
                                If dtSeq.Tables(0).Rows.Count > 0 Then

                                    Dim today As String
                                    ' Subtracts 543 from the first four characters of the server
                                    ' time (converted to a number) and appends the next ten
                                    ' characters unchanged, producing the text stored in D_UPDATE.
                                    today = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_labfu (HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LABFU_STATUS)", "'" & SqlText(vHcode) & "','" & SqlText(PID) & "','" & SqlText(SEQ) & "','" & SqlText(D_UPDATE) & "','" & SqlText(LABFU_CODE) & "','" & SqlText(RESULT) & "','" & today & "','" & SqlText(vUSERID) & "','" & SqlText(LAB_CODE) & "','0.00','0.00','0.00','07','2',''")
                                End If
                            End If
                        Next
                    End If
                Next
            End If
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MessageBox.Show("นำเข้าข้อมูลเรียบร้อยแล้ว ควรตรวจสอบข้อมูลแฟ้ม LABFU อีกครั้ง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' Needs the ds1 that Button2 filled. For each source item it creates a local
            ' l_labprice row, unless one already carries that item code in CODE1.
            For i As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                Dim LAB_ITEMS_CODE As String = ds1.Tables(0).Rows(i)("LAB_ITEMS_CODE")
                Dim LAB_ITEMS_NAME As String = ds1.Tables(0).Rows(i)("LAB_ITEMS_NAME")
                Dim PRICE As String = ds1.Tables(0).Rows(i)("PRICE")
                'สร้างรหัสLAB ใน HOSPXP ใน ตาราง l_labprice ------------------------------------------------------------------->
                Dim RST_LB As DataSet
                ' Looks up existing rows by CODE1, so running the import again does not add a
                ' second row for an item that is already mapped.
                RST_LB = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice  ", " WHERE CODE1 = " & "'" & SqlText(LAB_ITEMS_CODE) & "'")
                If RST_LB.Tables(0).Rows.Count = 0 Then
                    Dim LAB_CODE As String = ""
                    Dim RST_MLB As DataSet
                    ' Finds the highest text after the leading L among codes that start with L.
                    ' With no such code, the null result leads to the starting code below.
                    RST_MLB = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(SUBSTR(LAB_CODE,2,6)) AS LAB_CODE", " l_labprice", " WHERE SUBSTR(LAB_CODE,1,1) = 'L' ")
                    If IsDBNull(RST_MLB.Tables(0).Rows(0)("LAB_CODE")) Then
                        LAB_CODE = "L070001"
                    Else
                        ' The text is converted to a number and increased by one before "L" is
                        ' prefixed. For example, "070005" becomes 70006, giving "L70006".
                        LAB_CODE = "L" & CInt(RST_MLB.Tables(0).Rows(0)("LAB_CODE") + 1)
                    End If
                    Dim today As String
                    today = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_labprice (CHARGEITEM,CHARGELIST,LAB_CODE,LAB_DESC,LABPRICE,LABCOST,LABFU_CODE,USER_REC,D_UPDATE,STATUS,RESULT_TYPE,CODE1)", "'07','000000','" & SqlText(LAB_CODE) & "','" & SqlText(LAB_ITEMS_NAME) & "','" & SqlText(PRICE) & "','0.00','','" & SqlText(vUSERID) & "','" & today & "','1','0','" & SqlText(LAB_ITEMS_CODE) & "'")
                End If
            Next
            'นำเข้าข้อมูล l_lab_result Default -------------------------------------------------------------------------->
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("l_lab_result")

            ' The table was just truncated, so these three rows and the ones added below make up
            ' all of l_lab_result after each run.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_lab_result (LAB_CODE,LAB_DESC,LAB_VALUE)", "'070014','Negative','0.00'")
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_lab_result (LAB_CODE,LAB_DESC,LAB_VALUE)", "'070014','Trace','1.00'")
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_lab_result (LAB_CODE,LAB_DESC,LAB_VALUE)", "'070014','Positive','2.00'")

            'ปรับปรุง l_labprice ---------------------------------------------------------------------------------------->
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_labprice", "RESULT_TYPE = '0'", "LAB_CODE = '070012'")

            'นำเข้าข้อมูล l_lab_result -------------------------------------------------------------------------------->
            Dim RST_R1 As DataSet
            ' Picks mapped rows that have no LABFU_CODE. Each one whose source orders hold
            ' Negative, Positive or Trace results gets the three-level result list.
            RST_R1 = ClsBusiness.Lc_Business.SELECT_TABLE("LAB_CODE,CODE1", " l_labprice  ", " WHERE IFNULL(LABFU_CODE,'') = '' AND IFNULL(CODE1,'') <> ''  ")
            If RST_R1.Tables(0).Rows.Count > 0 Then
                For i As Integer = 0 To RST_R1.Tables(0).Rows.Count - 1
                    Dim tmpLAB_ITEMS_CODE As String = RST_R1.Tables(0).Rows(i)("CODE1")
                    Dim tmpLAB_CODE As String = RST_R1.Tables(0).Rows(i)("LAB_CODE")
                    Dim RST_R2 As DataSet
                    ' Any single matching order is enough. Only the row count is used, not the
                    ' values.
                    RST_R2 = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("LAB_ITEMS_CODE", " lab_order ", " WHERE LAB_ORDER_RESULT IN('Negative','Positive','Trace') AND LAB_ITEMS_CODE = " & "'" & SqlText(tmpLAB_ITEMS_CODE) & "'")
                    If RST_R2.Tables(0).Rows.Count > 0 Then
                        'นำเข้าข้อมูล Default ใน l_lab_result ------------------------------------------------------------------->
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_lab_result (LAB_CODE,LAB_DESC,LAB_VALUE)", "'" & SqlText(tmpLAB_CODE) & "','Negative','0.00'")
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_lab_result (LAB_CODE,LAB_DESC,LAB_VALUE)", "'" & SqlText(tmpLAB_CODE) & "','Trace','1.00'")
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_lab_result (LAB_CODE,LAB_DESC,LAB_VALUE)", "'" & SqlText(tmpLAB_CODE) & "','Positive','2.00'")
                        'ปรับปรุง l_labprice ------------------------------------------------------------------------------->
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_labprice", "RESULT_TYPE = '1'", "LAB_CODE = '" & SqlText(tmpLAB_CODE) & "'")
                    End If
                Next
            End If
        End If
        ' Runs after both branches, resetting the cursor set earlier in this handler.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Prepares text for the quoted SQL literals built in this form. Nothing becomes "", each
    ''' backslash is doubled, and each single quote is doubled, so O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        ' Backslashes are doubled before quotes, so the extra quote characters that the second
        ' Replace adds are not themselves changed.
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
End Class
