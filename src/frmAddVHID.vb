''' <summary>
''' Lets a user pick a village and list the people in it who have VSTATUS '2' or VHVID '1', each
''' with a count of the homes they look after. The user can then move homes between the selected
''' person and the village's pool of unassigned homes. Choosing a village fills ListView1 through
''' Showdata and ListView3 through ShowData3. Clicking a person stores tmpPID, loads their provider
''' from n_vhid and fills ListView2 with the homes whose VHVID is that PID. Clicking a home in
''' ListView2 or ListView3 stores tmpHID and enables Button2 (release) or Button1 (assign); each of
''' these writes m_home and reloads all three lists. DisplayData also builds the table in dsRpt2
''' that cmdPrintReport1 passes to the report viewer, so a village must have been loaded before
''' printing.
''' </summary>
Public Class frmAddVHID
    ''' <summary>
    ''' PID of the person last clicked in ListView1; it stays empty until then, and while it is
    ''' empty cmdSave refuses to act and Button1 and Button2 are never enabled.
    ''' </summary>
    Dim tmpPID As String = ""
    Dim tmpName As String = ""
    ''' <summary>
    ''' HID of the home last clicked in ListView2 or ListView3; Button1 and Button2 use it to pick
    ''' the m_home row they change.
    ''' </summary>
    Dim tmpHID As String = ""
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the report table built by DisplayData; cmdPrintReport1 reads Tables(0) from it, and
    ''' that table exists only after DisplayData has run for some village.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared as Object, so the Name and value assignments in cmdPrintReport1 are late-bound; the
    ''' same instance is reused for every print.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource

    ''' <summary>
    ''' Prepares a value for use inside a single-quoted SQL literal by doubling backslashes and
    ''' single quotes, so O'Dee becomes O''Dee and a\b becomes a\\b; Nothing turns into an empty
    ''' string through Convert.ToString.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub frmAddVHID_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label7.Text = ""
        ' Both move buttons stay disabled until the list click handlers enable one of them for a
        ' chosen person and home.
        Button1.Enabled = False
        Button2.Enabled = False
        ' Each combo value is TAMBOL_ID joined with VILLAGE; rows whose VILLAGE is '00' are
        ' excluded from this first query.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " WHERE VILLAGE <> '00' ORDER BY A.TAMBOL_ID,A.VILLAGE")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        Else
            ' Used only when the first query finds no rows: value and display text are built from
            ' VILLANAME for rows with VILLAGE '00'. Showdata and ShowData3 choose between the
            ' VILLANAME and VILLAGE columns by the length of the selected value.
            Dim ds3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " WHERE VILLAGE = '00' ORDER BY A.TAMBOL_ID,A.VILLAGE")
            If ds3.Tables(0).Rows.Count > 0 Then
                With cboVillage
                    .DataSource = ds3.Tables(0)
                    .DisplayMember = "VILLNAME"
                    .ValueMember = "TV"
                    .SelectedIndex = 0
                End With
            End If
        End If

        ' The zero-width PID and CID columns keep these values on each item without showing them;
        ' ListView1_Click reads the PID back from subitem 1 and the name from subitem 3.
        With ListView1
            .Columns.Add("", 30, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 170, HorizontalAlignment.Left)
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
            .Columns.Add("จำนวนบ้านที่ดูแล", 120, HorizontalAlignment.Center)


        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' In ListView2 and ListView3 the item text itself is the HID in a zero-width column, and
        ' the only visible column is the house number.
        With Me.ListView2
            .Columns.Add("HID", 0, HorizontalAlignment.Center)
            .Columns.Add("บ้านเลขที่", 150, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        With Me.ListView3
            .Columns.Add("HID", 0, HorizontalAlignment.Center)
            .Columns.Add("บ้านเลขที่", 150, HorizontalAlignment.Left)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True

        ' Lists providers with STATUS '1' as code plus name; the combo value is the PROVIDER code,
        ' which txtPROVIDER mirrors.
        Dim ds4 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If ds4.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds4.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End With
        End If
    End Sub

   
    ''' <summary>
    ''' Clears the person-side panels and the provider choice so nothing from the previous village
    ''' remains, then reloads the people list and the unassigned homes.
    ''' </summary>
    Private Sub cboVillage_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboVillage.SelectionChangeCommitted
        Label7.Text = ""
        ListView2.Items.Clear()
        ListView3.Items.Clear()
        txtPROVIDER.Text = ""
        cboPROVIDER.SelectedIndex = 0
        Showdata()
        ShowData3()
    End Sub

    ''' <summary>
    ''' Each person row carries m_COUNT, the number of m_home rows whose VHVID equals the person's
    ''' PID; the LEFT JOIN grouped by PID gives 0 for someone with no homes. A person is listed only
    ''' if their own HID is a home in the selected village.
    ''' </summary>
    Private Sub Showdata()
        Dim ds As DataSet
        ' Values longer than four characters are matched against TAMBON plus VILLANAME and shorter
        ' ones against TAMBON plus VILLAGE, matching the two ways Load builds the combo value.
        If cboVillage.SelectedValue.ToString.Length > 4 Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("PID,CID,PRENAME,NAME,LNAME,A.HID,SEX,BIRTH,COUNT(B.HID) AS m_COUNT ", "m_person A " & _
                                     "LEFT JOIN m_home B ON(A.PID = B.VHVID)", _
                                     "WHERE (A.VSTATUS = '2' OR A.VHVID = '1') AND A.HID IN(SELECT HID FROM m_home WHERE CONCAT(TAMBON,VILLANAME) = '" & SqlText(cboVillage.SelectedValue) & "') GROUP BY PID ORDER BY NAME, LNAME ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("PID,CID,PRENAME,NAME,LNAME,A.HID,SEX,BIRTH,COUNT(B.HID) AS m_COUNT ", "m_person A " & _
                                     "LEFT JOIN m_home B ON(A.PID = B.VHVID)", _
                                     "WHERE (A.VSTATUS = '2' OR A.VHVID = '1') AND A.HID IN(SELECT HID FROM m_home WHERE CONCAT(TAMBON,VILLAGE) = '" & SqlText(cboVillage.SelectedValue) & "') GROUP BY PID ORDER BY NAME, LNAME ")
        End If

        ' With no rows, DisplayData is skipped, so ListView1 is cleared here and dsRpt2 keeps
        ' whatever table an earlier load left in it.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " คน"
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 คน"
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView1 from the query rows and, in the same pass, builds one report row per person
    ''' in dtb, which becomes the table in dsRpt2. Any exception that escapes the inner Try blocks
    ''' ends the loop and is shown in a message box.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim sName() As String = Nothing
        Dim LItem As ListViewItem

        Dim sSex As String = ""
        Dim vPrefix As String = ""
        Dim vAge As String
        Dim vSecurity_Age As String
        Dim vCheck_Age As Integer
        Dim vSecurity_AgeM As String
        Dim vCheck_AgeM As Integer
        Dim Format As String = "yyyyMMddHHmmss"
        Dim currentTime As DateTime = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, Format, System.Globalization.CultureInfo.CurrentCulture)

        Dim dtb As DataTable = New DataTable
        dtb.Clear()

        ' Ten string columns, FIELD1 to FIELD10, are created; only FIELD1 to FIELD7 are set below,
        ' so the rest stay DBNull in every report row.
        Dim dc1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim dc2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim dc3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim dc4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim dc5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim dc6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim dc7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim dc8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim dc9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim dc10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))

        dtb.Columns.Add(dc1)
        dtb.Columns.Add(dc2)
        dtb.Columns.Add(dc3)
        dtb.Columns.Add(dc4)
        dtb.Columns.Add(dc5)
        dtb.Columns.Add(dc6)
        dtb.Columns.Add(dc7)
        dtb.Columns.Add(dc8)
        dtb.Columns.Add(dc9)
        dtb.Columns.Add(dc10)

        ListView1.SmallImageList = ImageList1
        Dim vAgeMS As String = ""
        vAge = Nothing
        Try
            ListView1.Items.Clear()


            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim mrow As DataRow = ds.Tables(0).Rows(i)

                ' SEX '1' gets image 2 from ImageList1; any other value gets image 3.
                If mrow("SEX") = "1" Then
                    LItem = ListView1.Items.Add("", 2)
                Else
                    LItem = ListView1.Items.Add("", 3)
                End If

                If Not IsDBNull(mrow("PID")) Then
                    LItem.SubItems.Add(mrow("PID"))
                Else
                    LItem.SubItems.Add("-")
                End If

                If Not IsDBNull(mrow("CID")) Then
                    Try
                        ' A Decode failure puts an error text in this cell instead of stopping the
                        ' whole list.
                        LItem.SubItems.Add(Decode(mrow("CID")))
                    Catch ex As Exception
                        LItem.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try

                Else
                    LItem.SubItems.Add("-")
                End If
                If Not IsDBNull(mrow("PRENAME")) Then
                    vPrefix = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(mrow("PRENAME"))
                End If

                Try
                    LItem.SubItems.Add(vPrefix & Decode(mrow("NAME")) & " " & Decode(mrow("LNAME")))
                Catch ex As Exception
                    LItem.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                If IsDBNull(mrow("BIRTH")) Then
                    LItem.SubItems.Add("")
                Else
                    If mrow("BIRTH") <> "" Then
                        ' 543 is added to the four-digit year before parsing, so 19800115 becomes
                        ' 25230115 (the year text is converted to a number for the addition);
                        ' ParseExact then reads the result with the current culture's calendar.
                        Dim vTime As String = mrow("BIRTH").ToString.Substring(0, 4) + 543 & mrow("BIRTH").ToString.Substring(4, 4)
                        Dim dates As DateTime = DateTime.ParseExact(vTime, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        ' CheckDate receives the parsed date as dd/MM/yyyy; when it returns False
                        ' the age cell is left empty.
                        If CheckDate(dates.ToString("dd/MM/yyyy")) Then
                            Dim DateOfBirth As DateTime = DateTime.ParseExact(vTime, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim vYear As Integer = 0
                            Dim vMonth As Integer = 0
                            Dim vDay As Integer = 0
                            ' The elapsed time is turned into a DateTime counted from 1 January of
                            ' year 1, so Year - 1 is the number of whole years; for example, about
                            ' 30 years and 5 months elapsed gives year 31 and vAge "30". A birth
                            ' date that is not before now gives an error text instead.
                            If DateOfBirth < DateTime.Now Then
                                Dim dif As TimeSpan = DateTime.Now - DateOfBirth
                                Dim d As System.DateTime = New DateTime(dif.Ticks)
                                vYear = d.Year - 1
                                vMonth = d.Month - 1
                                vDay = d.Day - 1
                                vAge = vYear.ToString
                            Else
                                vAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                            LItem.SubItems.Add(vAge)
                        Else
                            LItem.SubItems.Add("")
                        End If
                    Else
                        LItem.SubItems.Add("")
                    End If

                    ' m_COUNT is shown with thousands separators, so 1234 displays as 1,234.
                    LItem.SubItems.Add(CInt(mrow("M_COUNT")).ToString("#,##0"))
                End If

                ' Even-index rows get MintCream, which shades every other row; DisplayData2 and
                ' DisplayData3 do the same.
                If LItem.Index Mod 2 = 0 Then
                    LItem.BackColor = Color.MintCream
                End If

                ' Removes the table added by an earlier call, so dsRpt2 holds only the dtb added
                ' after the loop.
                dsRpt2.Tables.Clear()


                Dim drow As DataRow = dtb.NewRow
                ' FIELD1 and FIELD2 repeat the unit name for vHcode (with one piece of text
                ' replaced by a longer one), the village text and the provider name for
                ' txtPROVIDER on every report row.
                drow("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                drow("FIELD2") = "รายชื่อ อสม. หมู่ที่ " & cboVillage.Text & vbCrLf & "เจ้าหน้าที่ผู้ดูแล : " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text)
                ' Unlike the list cells, Decode here has no inner Try, so a failure goes to the
                ' outer Catch and stops the loop.
                drow("FIELD3") = Decode(mrow("CID"))
                drow("FIELD4") = mrow("PID")
                drow("FIELD5") = vPrefix & Decode(mrow("NAME")) & " " & Decode(mrow("LNAME"))
                drow("FIELD6") = vAge
                drow("FIELD7") = mrow("M_COUNT")
                dtb.Rows.Add(drow)
            Next

            dsRpt2.Tables.Add(dtb)


            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lists the homes in the selected village that have a null or empty VHVID and a STATUS_AF
    ''' other than '8'; these are the homes Button1 can assign. Adding 0 to HOUSE sorts house
    ''' numbers as numbers, so 2 comes before 10.
    ''' </summary>
    Private Sub ShowData3()
        Dim ds As DataSet
        If cboVillage.SelectedValue.ToString.Length > 4 Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE ", "m_home ", _
                                     "WHERE CONCAT(TAMBON,VILLANAME) = '" & SqlText(cboVillage.SelectedValue) & "' AND IFNULL(VHVID,'') = '' AND STATUS_AF <> '8'  ORDER BY HOUSE+0 ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE ", "m_home ", _
                                     "WHERE CONCAT(TAMBON,VILLAGE) = '" & SqlText(cboVillage.SelectedValue) & "' AND IFNULL(VHVID,'') = '' AND STATUS_AF <> '8'  ORDER BY HOUSE+0 ")
        End If

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData3(ds)
            Label6.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " หลัง"
        Else
            ListView3.Items.Clear()
            Label6.Text = "จำนวน 0 หลัง"
        End If

    End Sub

    Private Sub DisplayData3(ByVal ds As DataSet)
        Dim sName() As String = Nothing
        Dim LItem As ListViewItem

        Try
            ListView3.Items.Clear()

            ListView3.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim mrow As DataRow = ds.Tables(0).Rows(i)

                ' The item text is the HID, so ListView3_Click can read it back from subitem 0.
                LItem = ListView3.Items.Add(mrow("HID"))
                LItem.SubItems.Add(mrow("HOUSE"))

                If LItem.Index Mod 2 = 0 Then
                    LItem.BackColor = Color.MintCream
                End If

            Next
            ListView3.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the person flags from the current home assignments in three ordered steps. First
    ''' VHVID is cleared on every person, then every person named as VHVID in some m_home row gets
    ''' VHVID '1', and finally flagged persons with an empty VSTATUS get VSTATUS '2'. Clearing first
    ''' is what removes the flag from people who no longer look after any home.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor

        Call ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("m_person", " VHVID = ''")

        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_home A JOIN m_person B ON(A.VHVID = B.PID) ", " B.VHVID = '1'", " IFNULL(B.VHVID,'') = '' ")
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", " VSTATUS = '2' ", " IFNULL(VSTATUS,'') = '' AND VHVID = '1' ")

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Dim LItem As ListViewItem
        ' When several items are selected, the last one sets tmpPID and the label.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            LItem = ListView1.SelectedItems.Item(i)
            tmpPID = LItem.SubItems.Item(1).Text
            Label7.Text = LItem.SubItems.Item(3).Text
        Next

        ' pPID gets this PID; ListView1_DoubleClick resets it to empty once frmPersonAdd closes.
        pPID = tmpPID

        ListView2.Items.Clear()
        ListView3.Items.Clear()

        ' Loads the person's provider link from n_vhid; when there is no row, the text box and the
        ' combo value are both set to an empty string.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("VHID,PROVIDER", "n_vhid", "WHERE VHID = '" & SqlText(tmpPID) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            txtPROVIDER.Text = ds.Tables(0).Rows(0).Item("PROVIDER")
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        Else
            txtPROVIDER.Text = ""
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        End If
        Showdata2()
        ShowData3()

    End Sub

    Private Sub Showdata2()
        ' Homes are found only by VHVID equal to tmpPID, with no village filter, so homes in other
        ' villages assigned to this person are listed too.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("HOUSE,HID", "m_home", "WHERE VHVID = '" & SqlText(tmpPID) & "' ORDER BY HOUSE+0 ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label5.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " หลัง"
        Else
            ListView2.Items.Clear()
            Label5.Text = "จำนวน 0 หลัง"
        End If

    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim sName() As String = Nothing
        Dim LItem As ListViewItem

        Try
            ListView2.Items.Clear()

            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim mrow As DataRow = ds.Tables(0).Rows(i)

                LItem = ListView2.Items.Add(mrow("HID"))
                LItem.SubItems.Add(mrow("HOUSE"))

                If LItem.Index Mod 2 = 0 Then
                    LItem.BackColor = Color.MintCream
                End If

            Next
            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Homes in ListView2 are already assigned to tmpPID, so only the release button is enabled,
    ''' and only when a person has been chosen.
    ''' </summary>
    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        Dim LItem As ListViewItem
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            LItem = ListView2.SelectedItems.Item(i)
            tmpHID = LItem.SubItems.Item(0).Text
        Next

        If tmpPID <> "" Then
            Button2.Enabled = True
            Button1.Enabled = False
        Else
            Button2.Enabled = False
            Button1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Setting VHVID to empty returns home tmpHID to the unassigned pool; reloading all three lists
    ''' keeps the counts and both home lists current.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_home", " VHVID = '' ", " HID = '" & SqlText(tmpHID) & "'")
        Call Showdata()
        Showdata2()
        ShowData3()
        Button2.Enabled = False
    End Sub

    ''' <summary>
    ''' Homes in ListView3 are unassigned, so only the assign button is enabled, and only when a
    ''' person has been chosen.
    ''' </summary>
    Private Sub ListView3_Click(sender As Object, e As EventArgs) Handles ListView3.Click
        Dim LItem As ListViewItem
        For i As Integer = 0 To ListView3.SelectedItems.Count - 1
            LItem = ListView3.SelectedItems.Item(i)
            tmpHID = LItem.SubItems.Item(0).Text
        Next

        If tmpPID <> "" Then
            Button1.Enabled = True
            Button2.Enabled = False
        Else
            Button1.Enabled = False
            Button2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' With an empty txtPROVIDER this warns and exits before m_home is touched. Otherwise the
    ''' n_vhid row for tmpPID is updated if it exists or inserted if not, and then the home's VHVID
    ''' is set to tmpPID.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If txtPROVIDER.Text <> "" Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("VHID,PROVIDER", "n_vhid", "WHERE VHID = '" & SqlText(tmpPID) & "'")
            If ds.Tables(0).Rows.Count > 0 Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_vhid", " PROVIDER = '" & SqlText(txtPROVIDER.Text) & "' ", " VHID = '" & SqlText(tmpPID) & "'")
            Else
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_vhid(PROVIDER,VHID)", "'" & SqlText(txtPROVIDER.Text) & "','" & SqlText(tmpPID) & "'")
            End If
        Else
            ' This check repeats the outer condition, so whenever this branch is reached it warns
            ' and exits.
            If txtPROVIDER.Text = "" Then
                MessageBox.Show("กรุณาเลือกผู้ให้บริการที่รับผิดชอบ อสม. ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtPROVIDER.Select()
                Exit Sub
            End If
        End If

        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_home", " VHVID = '" & SqlText(tmpPID) & "' ", " HID = '" & SqlText(tmpHID) & "'")


        ' The same n_vhid update-or-insert runs again after the home update; txtPROVIDER is always
        ' non-empty when execution reaches this point.
        If txtPROVIDER.Text <> "" Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("VHID,PROVIDER", "n_vhid", "WHERE VHID = '" & SqlText(tmpPID) & "'")
            If ds.Tables(0).Rows.Count > 0 Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_vhid", " PROVIDER = '" & SqlText(txtPROVIDER.Text) & "' ", " VHID = '" & SqlText(tmpPID) & "'")
            Else
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_vhid(PROVIDER,VHID)", "'" & SqlText(txtPROVIDER.Text) & "','" & SqlText(tmpPID) & "'")
            End If
        End If


        ' Reloads the person counts, the person's homes and the unassigned pool so all three
        ' reflect the new assignment.
        Call Showdata()
        Showdata2()
        ShowData3()
        Button1.Enabled = False
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim frmPerson As New frmPersonAdd
        frmPerson.ShowDialog()
    End Sub

    ''' <summary>
    ''' The Click event has already stored this person's PID in pPID before the dialog opens; pPID
    ''' is reset to empty after the dialog closes.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        Dim frmPerson As New frmPersonAdd
        frmPerson.ShowDialog()
        pPID = ""
    End Sub

    Private Sub cmdGIS_Click(sender As Object, e As EventArgs) Handles cmdGIS.Click
        Dim frmHomeGIS As New frmVHID_Gis
        frmHomeGIS.ShowDialog()
    End Sub

    ''' <summary>
    ''' After frmAddVHID2 closes, the three lists are cleared, and they stay empty until a village
    ''' or person is chosen again.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim ds As New frmAddVHID2
        ds.ShowDialog()
        ListView1.Items.Clear()
        ListView2.Items.Clear()
        ListView3.Items.Clear()
    End Sub

    ''' <summary>
    ''' Copies the chosen PROVIDER code into txtPROVIDER, which Button1 and cmdSave read.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub

    ''' <summary>
    ''' Pressing Enter pushes the typed code into the combo; any exception is ignored and leaves the
    ''' combo as it was.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves only the provider link in n_vhid for tmpPID, updating the row if it exists or
    ''' inserting one if not; no home row is changed.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If tmpPID = "" Then
            MessageBox.Show("กรุณาเลือก อสม. ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If txtPROVIDER.Text <> "" Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("VHID,PROVIDER", "n_vhid", "WHERE VHID = '" & SqlText(tmpPID) & "'")
            If ds.Tables(0).Rows.Count > 0 Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_vhid", " PROVIDER = '" & SqlText(txtPROVIDER.Text) & "' ", " VHID = '" & SqlText(tmpPID) & "'")
            Else
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_vhid(PROVIDER,VHID)", "'" & SqlText(txtPROVIDER.Text) & "','" & SqlText(tmpPID) & "'")
            End If
        Else
            If txtPROVIDER.Text = "" Then
                MessageBox.Show("กรุณาเลือกผู้ให้บริการที่รับผิดชอบ อสม. ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtPROVIDER.Select()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' The data source name must match the dataset name in rptVOLA.rdlc. Its value is
    ''' dsRpt2.Tables(0), so DisplayData must have run at least once before printing. The viewer
    ''' opens only when strForTest is not "1".
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView
        Dim Province As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptVOLA.rdlc"

        ' Clear the existing rpt data source, in case the report has multiple datasets.
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)

        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If
    End Sub
End Class
