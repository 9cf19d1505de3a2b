' Handles part of a home-record form: longitude formatting and UTM-derived coordinates, a
' thumbnail gallery built in Panel5 from PictureBox and Label pairs, a driving-route page written
' to disk and shown in WebBrowser1, and a pull of pending home and mosquito rows through the
' ClsDataAccess3 connection. Several handlers pass data to and from other forms through shared
' variables (vLatitude, vLongitude, pPID, pROWID). They set or read these around a modal
' ShowDialog call and then clear them to empty. The gallery keeps its layout position and label
' counter in fields that persist between calls. The sync writes each result set to a
' pipe-delimited file with Exp_Data and then loads it with Import_DATA, so those two must run in
' that order on the same path.
Imports System.IO
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient
Imports System.Text
Imports System.Drawing.Drawing2D

Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Re-parses the text and rewrites it with six decimals and at least three integer digits; for
    ''' example "100.5" becomes "100.500000" and "5.25" becomes "005.250000". Text that CDbl cannot
    ''' parse lands in the Catch, which leaves the text as typed and selects it for retyping.
    ''' </summary>
    Private Sub txtLONGITUDE_Leave1(sender As Object, e As System.EventArgs) Handles txtLONGITUDE.Leave
        Try
            txtLONGITUDE.Text = CDbl(txtLONGITUDE.Text).ToString("00#.000000")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLONGITUDE.SelectAll()
        End Try
    End Sub

    ''' <summary>
    ''' vLatitude and vLongitude are read only after the modal dialog closes. They are then cleared,
    ''' so a later open that sets nothing shows empty boxes rather than the previous result.
    ''' </summary>
    Private Sub cmdUTm_Click(sender As System.Object, e As System.EventArgs) Handles cmdUTM.Click
        Dim frm As New frmConvertUTM
        frm.ShowDialog()
        txtLATITUDE.Text = vLatitude.ToString
        txtLONGITUDE.Text = vLongitude.ToString
        vLatitude = ""
        vLongitude = ""
    End Sub

    ''' <summary>
    ''' Panel5 is the container the gallery controls are added to; RadioButton1 hides it and
    ''' RadioButton2 shows it.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton1.Click
        Panel5.Visible = False
    End Sub

    Private Sub RadioButton2_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton2.Click
        Panel5.Visible = True
    End Sub

    ''' <summary>
    ''' Resets the label counter x, then joins every .jpg, .bmp, .png and .gif in a fixed folder
    ''' into one array, grouped by extension in that order. GetFiles throws if the folder does not
    ''' exist.
    ''' </summary>
    Private Sub CreateGallery()

        x = 0

        Dim di As New DirectoryInfo("D:\PersonPic2\")
        Dim aryFi As FileInfo() = Nothing
        Dim fi As FileInfo = Nothing

        aryFi = di.GetFiles("*.jpg").Concat(di.GetFiles("*.bmp")).Concat(di.GetFiles("*.png")).Concat(di.GetFiles("*.gif")).ToArray
        For Each fi In aryFi


        Next

    End Sub

    ''' <summary>
    ''' Places one picture at the current XLocation/YLocation with its caption 120 px below the
    ''' picture's top. It then advances the position for the next call. The wrap test runs after the
    ''' advance, so it decides where the next picture goes. With PicWidth 120 and Panel5.Width 600,
    ''' X runs 25, 175, 325, 475. After 475, X becomes 625, and 625 + 120 ≥ 600 resets X to 25 and
    ''' moves Y down by PicHeight + 30.
    ''' </summary>
    Private Sub DrawPictureBox(ByVal _filename As String, ByVal _displayname As String, ByVal person_name As String)
        Dim MyPic As New PictureBox
        Dim MyLabel As New Label

        MyPic.Location = New Point(XLocation, YLocation)
        MyLabel.Location = New Point(XLocation, YLocation + 120)

        XLocation = XLocation + PicWidth + 30

        If XLocation + PicWidth >= Panel5.Width Then
            XLocation = 25
            YLocation = YLocation + PicHeight + 30
        End If

        ' The picture's Name carries the _displayname value, which Pic1_MouseEnter shows and
        ' Pic1_MouseClick hands to frmPersonAdd as pPID.
        MyPic.Name = _displayname
        ' Because + binds tighter than &, x = 0 yields "Label100", x = 1 "Label101", and so on,
        ' giving each caption a distinct name.
        MyLabel.Name = "Label" & x + 100
        x = x + 1

        MyPic.Size = New Size(PicWidth, PicHeight)
        MyLabel.Size = New Size(130, 30)
        MyPic.TabIndex = 0
        MyPic.TabStop = False
        MyPic.BorderStyle = BorderStyle.Fixed3D
        ToolTip1.SetToolTip(MyPic, person_name)

        Panel5.Controls.Add(MyPic)
        Panel5.Controls.Add(MyLabel)

        ' Image.FromFile keeps the source file open for as long as the image is alive.
        MyPic.Image = Image.FromFile(_filename)
        MyLabel.Text = person_name
        MyPic.SizeMode = PictureBoxSizeMode.StretchImage

        ' The same four handlers serve every generated control and tell them apart only through
        ' sender.
        AddHandler MyPic.MouseEnter, AddressOf Me.Pic1_MouseEnter
        AddHandler MyPic.MouseLeave, AddressOf Me.Pic1_MouseLeave
        AddHandler MyLabel.MouseClick, AddressOf Me.La1_MouseClick
        AddHandler MyPic.MouseClick, AddressOf Me.Pic1_MouseClick
    End Sub

    ''' <summary>
    ''' Same layout and wiring as DrawPictureBox, but takes an already loaded Image. It shares
    ''' XLocation, YLocation and x with DrawPictureBox, so calls to both continue one grid.
    ''' </summary>
    Private Sub DrawPictureBox2(ByVal _filename As Image, ByVal _displayname As String, ByVal person_name As String)
        Dim MyPic As New PictureBox
        Dim MyLabel As New Label

        MyPic.Location = New Point(XLocation, YLocation)
        MyLabel.Location = New Point(XLocation, YLocation + 120)

        XLocation = XLocation + PicWidth + 30

        If XLocation + PicWidth >= Panel5.Width Then
            XLocation = 25
            YLocation = YLocation + PicHeight + 30
        End If

        MyPic.Name = _displayname
        MyLabel.Name = "Label" & x + 100
        x = x + 1

        MyPic.Size = New Size(PicWidth, PicHeight)
        MyLabel.Size = New Size(130, 30)
        MyPic.TabIndex = 0
        MyPic.TabStop = False
        MyPic.BorderStyle = BorderStyle.Fixed3D
        ToolTip1.SetToolTip(MyPic, person_name)

        Panel5.Controls.Add(MyPic)
        Panel5.Controls.Add(MyLabel)

        MyPic.Image = _filename
        MyLabel.Text = person_name
        MyPic.SizeMode = PictureBoxSizeMode.StretchImage

        AddHandler MyPic.MouseEnter, AddressOf Me.Pic1_MouseEnter
        AddHandler MyPic.MouseLeave, AddressOf Me.Pic1_MouseLeave
        AddHandler MyLabel.MouseClick, AddressOf Me.La1_MouseClick
        AddHandler MyPic.MouseClick, AddressOf Me.Pic1_MouseClick
    End Sub

    Private Sub RemoveControls()
        Do
            For Each c As Control In Me.Controls
                If TypeOf c Is PictureBox Then
                    Me.Controls.Remove(c)
                End If
            Next
        Loop While Me.Controls.Count > 0
    End Sub

    ''' <summary>
    ''' Hovering swaps the border to FixedSingle as a highlight and shows the picture's Name in
    ''' TextBox1; MouseLeave restores Fixed3D.
    ''' </summary>
    Private Sub Pic1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim pic As PictureBox = sender
        pic.BorderStyle = BorderStyle.FixedSingle
        TextBox1.Text = pic.Name
    End Sub
    Private Sub Pic1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim pic As PictureBox = sender
        pic.BorderStyle = BorderStyle.Fixed3D

    End Sub
    ''' <summary>
    ''' pPID is set before the modal frmPersonAdd opens and cleared after it closes, so it holds
    ''' this picture's Name only while that dialog runs.
    ''' </summary>
    Private Sub Pic1_MouseClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim pic As PictureBox = sender
        pic.BorderStyle = BorderStyle.Fixed3D

        pPID = pic.Name

        Dim frm As New frmPersonAdd
        frm.ShowDialog()

        pPID = ""

    End Sub

    ''' <summary>
    ''' A caption click copies its text, the person_name given at creation, into TextBox1.
    ''' </summary>
    Private Sub La1_MouseClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim lbl As Label = sender
        TextBox1.Text = lbl.Text
    End Sub

    ''' <summary>
    ''' Enter treats the typed number as a combo position, so typing 3 selects the fourth item.
    ''' Non-numeric or out-of-range input throws, and the empty Catch leaves the current selection
    ''' unchanged.
    ''' </summary>
    Private Sub txtHOME_TYPE_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtHOME_TYPE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                cboHTYPE.SelectedIndex = CInt(txtHOME_TYPE.Text)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors a committed combo choice back into the text box as its index, keeping the two in the
    ''' same code-equals-position scheme.
    ''' </summary>
    Private Sub cboHTYPE_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboHTYPE.SelectionChangeCommitted
        txtHOME_TYPE.Text = cboHTYPE.SelectedIndex
    End Sub

    ''' <summary>
    ''' Builds a local HTML page that asks the Google Maps JavaScript API for driving directions
    ''' from pLatitude/pLongitude to the form's coordinates. It shows the map in the left 80% and
    ''' the step list in the right 20%. WEB.html is deleted first because File.Copy without
    ''' overwrite throws when the target exists.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor 'ให้เคอร์เซอร์เป็นกำลังโหลด

        If File.Exists(Application.StartupPath & "\GIS\WEB.txt") = True Then
            File.Delete(Application.StartupPath & "\GIS\WEB.txt")
        End If

        If File.Exists(Application.StartupPath & "\GIS\WEB.html") = True Then
            File.Delete(Application.StartupPath & "\GIS\WEB.html")
        End If

        Using sw As StreamWriter = New StreamWriter(Application.StartupPath & "\GIS\WEB.txt", False)

            sw.WriteLine("<!DOCTYPE html>")
            sw.WriteLine("<html>")
            sw.WriteLine("<head>")

            sw.WriteLine("<meta http-equiv='content-type' content='text/html; charset=UTF-8'/>")
            sw.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
            sw.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")

            sw.WriteLine("<title>Google Maps JavaScript API v3 Example: Markers, Info Window and StreetView</title> ")

            ' tmpAPI_KEY is concatenated straight into the script URL, so the page loads the API
            ' with whatever key that variable holds.
            sw.WriteLine("<script type='text/javascript'  src='http://maps.google.com/maps/api/js?key=" & tmpAPI_KEY & "&sensor=false'></script> ")

            sw.WriteLine("</head> ")

            sw.WriteLine("<body style='font-family: Arial; font-size: 12px;'> ")

            sw.WriteLine("<div style='width: 100%; '>")
            sw.WriteLine("<div id='map' style='width: 80%; height: 500px; float: left;'></div>")
            sw.WriteLine("<div id='panel' style='width: 20%; float: right;'></div>")
            sw.WriteLine("</div>")

            sw.WriteLine("<script type='text/javascript'>")

            sw.WriteLine("var directionsService = new google.maps.DirectionsService();")
            sw.WriteLine("var directionsDisplay = new google.maps.DirectionsRenderer();")
            sw.WriteLine("var map = new google.maps.Map(document.getElementById('map'), {")

            sw.WriteLine("zoom:7,")
            sw.WriteLine("mapTypeId: google.maps.MapTypeId.ROADMAP")
            sw.WriteLine("});")
            sw.WriteLine("directionsDisplay.setMap(map);")
            sw.WriteLine("directionsDisplay.setPanel(document.getElementById('panel'));")
            sw.WriteLine("var request = {")

            ' Both points must parse as numbers; 13.7563 is written as "13.756300". A parse
            ' failure here is outside the Try below and leaves the handler before the page is
            ' copied.
            sw.WriteLine("origin: '" & CDbl(pLatitude).ToString("##0.000000") & "," & CDbl(pLongitude).ToString("##0.000000") & "',")
            sw.WriteLine("destination: '" & CDbl(txtLATITUDE.Text).ToString("##0.000000") & "," & CDbl(txtLONGITUDE.Text).ToString("##0.000000") & "',")

            sw.WriteLine("travelMode: google.maps.DirectionsTravelMode.DRIVING")
            sw.WriteLine("};")
            sw.WriteLine("directionsService.route(request, function(response, status) {")
            sw.WriteLine(" if (status == google.maps.DirectionsStatus.OK) {")
            sw.WriteLine("directionsDisplay.setDirections(response);")
            sw.WriteLine("}")
            sw.WriteLine("});")
            sw.WriteLine("</script>")
            sw.WriteLine("</body>")
            sw.WriteLine("</html>")
        End Using

        ' The page is written as .txt and then copied to .html, and WebBrowser1 is pointed at that
        ' local file path.
        File.Copy(Application.StartupPath & "\GIS\WEB.txt", Application.StartupPath & "\GIS\WEB.html")

        Try
            Dim ThisEXE As New System.Text.StringBuilder
            ThisEXE.Append(Application.StartupPath & "\GIS\WEB.html")
            WebBrowser1.Navigate(ThisEXE.ToString())
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Problem encountered please check internet connection!")
        End Try

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

#Region "ออนไลน์กับ HOSxP"
    ''' <summary>
    ''' Reads the connection settings from config row '01' into the ClsDataAccess3 shared fields;
    ''' the connection test below uses them. With no config row nothing runs. A failed connection
    ''' test or any exception in the sync disables cmdOnline for the rest of the session.
    ''' </summary>
    Private Sub cmdOnline_Click(sender As System.Object, e As System.EventArgs) Handles cmdOnline.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor 'ให้เคอร์เซอร์เป็นกำลังโหลด

        Dim ds As DataSet
        Dim HOST As String = ""
        Dim PORT As String = ""
        Dim USERNAME As String = ""
        Dim PASSWORD As String = ""
        Dim DATABASENAME As String = ""

        'ดึง IP ที่เชื่อมต่อจากหน่วยบริการผ่าน VPN
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If ds.Tables(0).Rows.Count > 0 Then
            HOST = ds.Tables(0).Rows(0).Item("HOST")
            USERNAME = ds.Tables(0).Rows(0).Item("USERNAME")
            PASSWORD = ds.Tables(0).Rows(0).Item("PASSWORD")
            PORT = ds.Tables(0).Rows(0).Item("PORT")
            DATABASENAME = ds.Tables(0).Rows(0).Item("DATABASENAME")

            ClsDataAccess3.G_DBIPServer3 = HOST
            ClsDataAccess3.G_DBPortServer3 = PORT
            ClsDataAccess3.G_DBUserName3 = USERNAME
            ClsDataAccess3.G_DBPassword3 = PASSWORD
            ClsDataAccess3.G_DBName3 = DATABASENAME

            Try

                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 = True Then

                    ' my_home is emptied first so it holds only the rows imported in this run
                    ' before they are merged into m_home.
                    ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("my_home")

                    Path = Application.StartupPath & "\Script\my_home.txt"

                    ' Only rows for this unit (vHcode) flagged STATUS_AF = '5' are pulled; the
                    ' flag marks rows waiting to be transferred.
                    Dim ds2 As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE,HID,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSE,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,LATITUDE,LONGITUDE,NFAMILY,LOCATYPE,VHVID,HEADID,TOILET,WATER,WATERTYPE,GARBAGE,HOUSING,DURABILITY,CLEANLINESS,VENTILATION,LIGHT,WATERTM,MFOOD,BCONTROL,ACONTROL,CHEMICAL,OUTDATE", "m_home", " WHERE HOSPCODE = '" & vHcode & "' AND STATUS_AF = '5' ")
                    If ds2.Tables(0).Rows.Count > 0 Then

                        Call Exp_Data(Path, ds2)
                        Call Import_DATA(Path, "my_home")

                        ' Copies coordinates, phone and the listed sanitation fields from my_home
                        ' into m_home rows with the same HID. It stamps D_UPDATE with the current
                        ' time and leaves rows whose STATUS_AF is '8' untouched.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("my_home A JOIN m_home B ON(A.HID = B.HID)", _
                                                         "B.LATITUDE=A.LATITUDE,B.LONGITUDE=A.LONGITUDE,B.TELEPHONE=A.TELEPHONE,B.TOILET=A.TOILET,B.WATER=A.WATER,B.WATERTYPE=A.WATERTYPE,B.GARBAGE=A.GARBAGE,B.HOUSING=A.HOUSING,B.DURABILITY=A.DURABILITY,B.CLEANLINESS=A.CLEANLINESS,B.VENTILATION=A.VENTILATION,B.LIGHT=A.LIGHT,B.WATERTM=A.WATERTM,B.MFOOD=A.MFOOD,B.BCONTROL=A.BCONTROL,B.ACONTROL=A.ACONTROL,B.CHEMICAL=A.CHEMICAL,B.D_UPDATE = DATE_FORMAT(NOW(),'%Y%m%d%h%i%s') ", _
                                                         " B.STATUS_AF <> '8' ")

                        ' Clearing the '5' flag on the ClsDataAccess3 side keeps these rows from
                        ' being pulled again on the next run.
                        ClsBusinessEntity3.Lc_BusinessEntity3.Updatem_table("m_home", "STATUS_AF = '' ", " STATUS_AF = '5' AND HOSPCODE = '" & vHcode & "' ")

                    End If

                    ' The leading '0' and the provider and user IDs are literal select columns, so
                    ' every exported line carries them in those positions. The same Path is
                    ' reused; Exp_Data overwrites the file, so the my_home data must already be
                    ' imported.
                    Dim ds3 As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("'0',HOSPCODE,HID,DATE_SERV,UNIT,UNIT_FOUND,STATUS_AF,STATUS,'" & vPROVIDER_ID & "','" & vUSERID & "',D_UPDATE", "n_mosquito", " WHERE HOSPCODE = '" & vHcode & "' AND STATUS_AF = '5' ")
                    If ds3.Tables(0).Rows.Count > 0 Then

                        Call Exp_Data(Path, ds3)
                        Call Import_DATA(Path, "n_mosquito")

                        ' Here the source flag moves from '5' to '1' rather than to empty.
                        ClsBusinessEntity3.Lc_BusinessEntity3.Updatem_table("n_mosquito", "STATUS_AF = '1' ", " STATUS_AF = '5' AND HOSPCODE = '" & vHcode & "' ")

                    End If

                    MessageBox.Show("ปรับปรุงข้อมูลเสร็จเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

                Else
                    cmdOnline.Enabled = False
                End If

            Catch ex As Exception
                cmdOnline.Enabled = False
            End Try

        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Writes only the first table, one line per row, in the system default encoding. The separator
    ''' variable starts empty and becomes "|" after the first field, so a row (A, B, C) is written
    ''' "A|B|C" with no leading or trailing pipe. An error while writing goes to the console, and
    ''' the partly written file is still closed.
    ''' </summary>
    Private Sub Exp_Data(Path As String, ds As DataSet)
        Dim Line As String = ""

        Dim sw As New StreamWriter(Path, False, Encoding.Default)
        Dim dt As New DataTable
        Dim result As String = ""

        Call ClsDataAccess.Lc_DataAcc.getDB_Conn()
        Try

            Line = ""

            dt = ds.Tables(0)

            For Each row As DataRow In dt.Rows
                For Each field As Object In row.ItemArray
                    sw.Write(Line)
                    Line = "|"
                    sw.Write(field)
                Next field
                Line = ""
                sw.WriteLine()
            Next

        Catch ex As Exception
            Console.Write("ERROR: " + ex.Message)
        Finally

        End Try

        sw.Close()
        sw.Dispose()
        dt.Dispose()

    End Sub

    ''' <summary>
    ''' Opens the default connection and passes the file path and target table name to load_table4.
    ''' A missing file returns quietly. Any other error is shown and rethrown, which in
    ''' cmdOnline_Click lands in its Catch and disables cmdOnline.
    ''' </summary>
    Public Sub Import_DATA(Path As String, File As String)

        Call ClsDataAccess.Lc_DataAcc.getDB_Conn()
        Try

            ClsBusinessEntity.Lc_BusinessEntity.load_table4(Path, File, "")

        Catch ex1 As FileNotFoundException
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try

    End Sub

#End Region

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        If MessageBox.Show("คุณต้องการย้ายคนในบ้านออกเป็นนอกเขตรับผิดชอบใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Takes the first four characters of the server date as a number, subtracts 543 and
        ' appends the next ten characters. A leading "2567" becomes 2024. The date string needs at
        ' least 14 characters.
        Dim vyear As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        Dim vHID As String = ""
        vHID = lblHID.Text

        If hHID <> "" Then
            ' The first update marks everyone in the house as TYPEAREA '4' with date and user
            ' stamps. The second then clears their HID, so the order matters: reversed, the first
            ' update would match no one.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", _
                                            "TYPEAREA = '4',D_UPDATE = '" & vyear & "',USER_REC = '" & vUSERID & "' ", _
                                            " HID = '" & vHID & "'")

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", _
                                            "HID = '' ", _
                                            " HID = '" & vHID & "'")

        End If

        ' Reloads the occupants. If any remain, the tab shows their count and cmdOUTDATE is
        ' disabled. If none remain, the list is cleared and cmdOUTDATE is enabled, so that button
        ' is usable only for an empty house.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HID = '" & vHID & "' AND STATUS_AF <> '8' ORDER BY BIRTH DESC ")

        If ds.Tables(0).Rows.Count > 0 Then
            ' count record

            Call DisplayData2(ds)

            TabPage4.Text = "จำนวนคนในบ้าน (" & ds.Tables(0).Rows.Count.ToString & ")"

            cmdOUTDATE.Enabled = False

        Else

            TabPage4.Text = "จำนวนคนในบ้าน (0)"

            ListView2.Items.Clear()
            cmdOUTDATE.Enabled = True

        End If


    End Sub

    ''' <summary>
    ''' Runs only when a house is loaded. frmSearchPerson leaves the chosen person's row id in
    ''' pROWID, and empty means nothing was chosen. That person's name is shown and their PID is
    ''' stored as FAMILY_VOLA on the house, then pROWID is cleared for the next search.
    ''' </summary>
    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click


        If hHID <> "" Then

            Dim frm11 As New frmSearchPerson
            frm11.ShowDialog()

            If pROWID <> "" Then

                txtFamilyVola.Text = ClsBusiness.Lc_Business.SELECT_NAME_CID(pROWID)

                Dim PID As String = ""

                PID = ClsBusiness.Lc_Business.SELECT_NAME_PID_CID(pROWID)
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_home", _
                             "FAMILY_VOLA = '" & PID & "'", _
                             " HID = '" & hHID & "'")

                pROWID = ""

            End If

        End If

    End Sub

End Class
