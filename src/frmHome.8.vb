' Keeps per-household survey records in the n_mosquito table, builds a map page for the household,
' and handles the keyboard flow of the coordinate and date fields. Selecting a row in ListView3
' copies its ROWID and DATE_SERV into tmpROWID and tmpDATE_SERV, and cmdSave2 and cmdDel2 act on
' that row. The three buttons are switched together, so a row must be selected before Save or
' Delete can be used, and Add comes back after each action. Dates on the form carry Buddhist-era
' years, and 543 is subtracted before storage and added back on display. After every insert,
' update or status change, ShowDataMosquito reloads the list.
Imports ThaiIDCard
Imports System.Globalization
Imports MySql.Data.MySqlClient
Imports System.Threading
Imports System.Drawing.Printing
Imports System.IO.File
Imports System.Text
Imports Microsoft.Reporting.WinForms
Partial Public Class frmHome
    Inherits System.Windows.Forms.Form


#Region "เฝ้าระวังค่าดัชนีฯและลูกน้ำยุงลาย"
    Private Sub txtUNIT_FOUND_Leave(sender As Object, e As System.EventArgs) Handles txtUNIT_FOUND.Leave
        ' An empty field is left alone, so only non-blank text is checked. Any number is rounded
        ' to a whole number: "3.6" becomes "4" and "12" stays "12". Text that does not parse shows
        ' an error and is selected again.
        If txtUNIT_FOUND.Text <> "" Then
            Try
                txtUNIT_FOUND.Text = CDbl(txtUNIT_FOUND.Text).ToString("0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtUNIT_FOUND.SelectAll()
                Return
            End Try
        End If

    End Sub

    Private Sub cmdAdd2_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd2.Click
        ' The date box is masked, so an unfilled date reads as slashes and underscores. Stripping
        ' both gives "" for an untouched field.
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") = "" Then
            MessageBox.Show("บันทึกวันที่ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If txtUNIT.Text = "" Then
            MessageBox.Show("บันทึกจำนวนภาชนะที่บรรจุก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If txtUNIT_FOUND.Text = "" Then
            MessageBox.Show("บันทึกจำนวนภาชนะที่พบลูกน้ำก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The masked text is converted to a Date in the current culture and then written as
        ' yyyyMMdd. The year in that string is the one the user typed.
        Dim vDate_Servb As Date = txtDATE_SERV.Text
        Dim vDate_Sev As String = vDate_Servb.ToString("yyyyMMdd")

        ' The first four characters are taken as a Buddhist-era year and moved to the Gregorian
        ' year. For example, "25670315" becomes 2567 - 543 = 2024 followed by "0315", giving
        ' "20240315".
        vDate_Sev = CDbl(vDate_Sev.ToString.Substring(0, 4)) - 543 & vDate_Sev.ToString.Substring(4, 4)
        ' UNIT and UNIT_FOUND go into the SQL text as quoted strings, so they are escaped like
        ' every other value placed in the statement.
        Dim vUNIT As String = MySqlHelper.EscapeString(txtUNIT.Text)
        Dim vUNIT_FOUND As String = MySqlHelper.EscapeString(txtUNIT_FOUND.Text)
        ' The database clock is used for D_UPDATE, not the local clock. Its first four characters
        ' are shifted by 543 years like the service date, and the next ten characters are appended
        ' unchanged.
        Dim vDateSev As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        Dim vSELECT As DataSet
        ' Only one record is allowed per household (hHID) per service date. An existing row with
        ' the same HID and DATE_SERV blocks the insert.
        vSELECT = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "n_mosquito", " WHERE HID = '" & MySqlHelper.EscapeString(hHID) & "' AND DATE_SERV = '" & MySqlHelper.EscapeString(vDate_Sev) & "'")
        If vSELECT.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Try
                ' New rows carry STATUS_AF '1'. Later edits set '2' and deletion sets '8', so the
                ' status records the last action on the row.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_mosquito (HOSPCODE,HID,DATE_SERV,UNIT,UNIT_FOUND,D_UPDATE,USER_REC,STATUS_AF)",
                                               "'" & MySqlHelper.EscapeString(vHcode) & "','" & MySqlHelper.EscapeString(hHID) & "','" & MySqlHelper.EscapeString(vDate_Sev) & "','" & vUNIT & "','" & vUNIT_FOUND & "','" & MySqlHelper.EscapeString(vDateSev) & "','" & MySqlHelper.EscapeString(vUSERID) & "','1'")

            Catch ex As Exception

            End Try


            ShowDataMosquito()

            ' UNIT_FOUND is reset to "0" rather than "", so the next entry passes the empty check
            ' unless the user clears it.
            txtUNIT.Text = ""
            txtUNIT_FOUND.Text = "0"
            txtDATE_SERV.Select()
            cmdAdd2.Enabled = True
            cmdSave2.Enabled = False
            cmdDel2.Enabled = False
        End If

    End Sub
    Private Sub ListView3_Click(sender As Object, e As System.EventArgs) Handles ListView3.Click
        ' With several items selected, the loop leaves tmpROWID holding the last one. The ROWID is
        ' read from the item's first column.
        For Each vItem As ListViewItem In ListView3.SelectedItems
            tmpROWID = vItem.SubItems(0).Text
        Next

        Dim SelectPerson As DataSet
        SelectPerson = ClsBusiness.Lc_Business.SELECT_TABLE("* ", "n_mosquito", " WHERE ROWID = '" & MySqlHelper.EscapeString(tmpROWID) & "'")
        If SelectPerson.Tables(0).Rows.Count > 0 Then
            ' The stored Gregorian string is kept in tmpDATE_SERV. cmdSave2 compares against it to
            ' tell whether the date was changed.
            tmpDATE_SERV = SelectPerson.Tables(0).Rows(0).Item("DATE_SERV")
            ' This reverses the shift made on save: "20240315" becomes 2024 + 543 = 2567 followed
            ' by "0315". The result is parsed as yyyyMMdd in the current culture and shown as
            ' dd/MM/yyyy.
            Dim vDateSev As String = CDbl(SelectPerson.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & SelectPerson.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4)
            Dim d1 As Date = Date.ParseExact(vDateSev, "yyyyMMdd", CultureInfo.CurrentCulture)
            txtDATE_SERV.Text = d1.ToString("dd/MM/yyyy")
            txtUNIT.Text = SelectPerson.Tables(0).Rows(0).Item("UNIT").ToString
            txtUNIT_FOUND.Text = SelectPerson.Tables(0).Rows(0).Item("UNIT_FOUND").ToString

        End If

        ' Selecting a row switches the panel into edit mode. Add is disabled, and Save and Delete
        ' now act on tmpROWID.
        cmdAdd2.Enabled = False
        cmdSave2.Enabled = True
        cmdDel2.Enabled = True
    End Sub
    Private Sub cmdDel2_Click(sender As System.Object, e As System.EventArgs) Handles cmdDel2.Click
        Dim vANS As DialogResult
        vANS = MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ",
                               vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If vANS = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' The timestamp is built from the database clock exactly as in cmdAdd2_Click, so D_UPDATE
        ' has the same form on every path.
        Dim vDATEs As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' The row is not removed. STATUS_AF is set to '8' together with the time and the user, and
        ' ShowDataMosquito is then called to refresh the list.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_mosquito", " STATUS_AF = '8', D_UPDATE = '" & MySqlHelper.EscapeString(vDATEs) & "',USER_REC = '" & MySqlHelper.EscapeString(vUSERID) & "' ", "ROWID = '" & MySqlHelper.EscapeString(tmpROWID) & "'")

        ShowDataMosquito()


        txtDATE_SERV.Text = ""
        txtUNIT.Text = ""
        txtUNIT_FOUND.Text = "0"
        txtDATE_SERV.SelectAll()
        cmdAdd2.Enabled = True
        cmdSave2.Enabled = False
        cmdDel2.Enabled = False
    End Sub
    Private Sub cmdSave2_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave2.Click

        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") = "" Then
            MessageBox.Show("บันทึกวันที่ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If txtUNIT.Text = "" Then
            MessageBox.Show("บันทึกจำนวนภาชนะที่บรรจุก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If txtUNIT_FOUND.Text = "" Then
            MessageBox.Show("บันทึกจำนวนภาชนะที่พบลูกน้ำก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Parsing and the 543-year shift match cmdAdd2_Click, so an edited date is stored in the
        ' same yyyyMMdd Gregorian form as a new one.
        Dim vDate_Servb As Date = txtDATE_SERV.Text
        Dim vDate_Sev As String = vDate_Servb.ToString("yyyyMMdd")

        vDate_Sev = CDbl(vDate_Sev.ToString.Substring(0, 4)) - 543 & vDate_Sev.ToString.Substring(4, 4)
        Dim vUNIT As String = MySqlHelper.EscapeString(txtUNIT.Text)
        Dim vUNIT_FOUND As String = MySqlHelper.EscapeString(txtUNIT_FOUND.Text)
        Dim vDateSev As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)


        ' The duplicate check runs only when the date was changed. Keeping the same date would
        ' otherwise find the edited row itself and block every save.
        If Not (vDate_Sev = tmpDATE_SERV) Then
            Dim vSELECT As DataSet
            vSELECT = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "n_mosquito", " WHERE HID = '" & MySqlHelper.EscapeString(hHID) & "' AND DATE_SERV = '" & MySqlHelper.EscapeString(vDate_Sev) & "'")
            If vSELECT.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If
        Try
            ' All editable columns are rewritten for tmpROWID, and STATUS_AF becomes '2'. USER_REC
            ' is not changed here, unlike in the delete path.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_mosquito", "DATE_SERV = '" & MySqlHelper.EscapeString(vDate_Sev) & "', UNIT = '" & vUNIT & "',UNIT_FOUND = '" & vUNIT_FOUND & "',D_UPDATE = '" & MySqlHelper.EscapeString(vDateSev) & "', STATUS_AF = '2' ", "ROWID = '" & MySqlHelper.EscapeString(tmpROWID) & "'")

            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception

        End Try


        ' The form goes back to add mode before the list is refreshed, so the next click in
        ' ListView3 starts a new selection.
        txtDATE_SERV.Text = ""
        txtUNIT.Text = ""
        txtUNIT_FOUND.Text = "0"
        txtDATE_SERV.Select()
        cmdAdd2.Enabled = True
        cmdSave2.Enabled = False
        cmdDel2.Enabled = False

        ShowDataMosquito()

    End Sub
#End Region

#Region "รูปแผนที่"
    Private Sub Set_API_KEY()
        Dim rs As DataSet
        ' Keys are used in turn. The first key with STATUS '0' is taken and marked '1'. With three
        ' keys, three map loads use each key once, and the fourth finds none at '0'.
        rs = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
        If rs.Tables(0).Rows.Count > 0 Then
            tmpAPI_KEY = rs.Tables(0).Rows(0)("API_KEY")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & MySqlHelper.EscapeString(tmpAPI_KEY) & "'")

        Else
            ' Once every key is marked used, all are set back to '0' and the selection is run
            ' again. If the table is empty, tmpAPI_KEY keeps its previous value.
            ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("l_api_key", "STATUS = '0'")

            Dim rs2 As DataSet
            rs2 = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
            If rs2.Tables(0).Rows.Count > 0 Then
                tmpAPI_KEY = rs2.Tables(0).Rows(0)("API_KEY")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & MySqlHelper.EscapeString(tmpAPI_KEY) & "'")
            End If
        End If

    End Sub
    Public Sub showGIS()
        Cursor.Current = Cursors.WaitCursor
        Set_API_KEY()
        ' File.Copy later is called without the overwrite flag, so both the old .txt and the old
        ' .html are deleted first. Otherwise the copy would fail on the second map load.
        If System.IO.File.Exists(Application.StartupPath & "\GIS\WEB.txt") = True Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\WEB.txt")
        End If
        If System.IO.File.Exists(Application.StartupPath & "\GIS\WEB.html") = True Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\WEB.html")
        End If

        ' The page is written with overwrite (append False) and closed by Using before it is
        ' copied. This ensures the copy sees the finished file.
        Using foutput1 As IO.StreamWriter = New IO.StreamWriter(Application.StartupPath & "\GIS\WEB.txt", False)
            foutput1.WriteLine("<!DOCTYPE html>")
            foutput1.WriteLine("<html>")
            foutput1.WriteLine("<head>")
            foutput1.WriteLine("<meta meta name='viewport' content='width=device-width, initial-scale=1.0, user-scalable=no'>")
            foutput1.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
            foutput1.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")
            foutput1.WriteLine("<meta charset='utf-8'>")
            foutput1.WriteLine("<style>")
            foutput1.WriteLine("#map {")
            foutput1.WriteLine("height: 100%;")
            foutput1.WriteLine("}")
            foutput1.WriteLine("html, body {")
            foutput1.WriteLine("height: 100%;")
            foutput1.WriteLine("margin: 0;")
            foutput1.WriteLine("padding: 0;")
            foutput1.WriteLine("}")
            foutput1.WriteLine("</style>")
            foutput1.WriteLine("</head>")

            foutput1.WriteLine("<body>")
            foutput1.WriteLine("<div id='map'></div>")
            foutput1.WriteLine("<script type='text/javascript'>")

            foutput1.WriteLine("var map;")
            foutput1.WriteLine("function initMap() {")
            foutput1.WriteLine("map = new google.maps.Map(document.getElementById('map'), {")
            foutput1.WriteLine("zoom: 16,")
            ' The map center is written only when both coordinate boxes hold more than mask
            ' characters. CDbl parses the text, and "##0.000000" formats it, so 13.7 becomes
            ' "13.700000".
            If txtLATITUDE.Text.Replace("_", "").Replace(".", "") <> "" And txtLONGITUDE.Text.Replace("_", "").Replace(".", "") <> "" Then
                foutput1.WriteLine(" center: new google.maps.LatLng(" & CDbl(txtLATITUDE.Text).ToString("##0.000000") & "," & CDbl(txtLONGITUDE.Text).ToString("##0.000000") & "),")
            End If

            foutput1.WriteLine("mapTypeId:  'roadmap'")
            foutput1.WriteLine("});")
            foutput1.WriteLine("var features = [")

            ' The features array holds two markers: the household from txtLATITUDE and
            ' txtLONGITUDE, and the service unit from pLatitude and pLongitude. Each uses a local
            ' icon under GIS\images.
            foutput1.WriteLine("{")
            foutput1.WriteLine("position: new google.maps.LatLng(" & CDbl(txtLATITUDE.Text).ToString("##0.000000") & ", " & CDbl(txtLONGITUDE.Text).ToString("##0.000000") & "),")
            ' Backslashes in the startup path become forward slashes so the icon path reads as a
            ' URL in the page. tmpAssress is used as the marker label.
            foutput1.WriteLine("icon: '" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/images/home2.png', name: '" & tmpAssress & "'")
            foutput1.WriteLine("}, {")
            foutput1.WriteLine("position: new google.maps.LatLng(" & CDbl(pLatitude).ToString("##0.000000") & ", " & CDbl(pLongitude).ToString("##0.000000") & "),")
            foutput1.WriteLine("icon: '" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/images/hospitals.png', name: '" & vHname & "'")
            foutput1.WriteLine("}")

            foutput1.WriteLine("];")


            foutput1.WriteLine("features.forEach(function(feature) {")
            foutput1.WriteLine("var marker = new google.maps.Marker({")
            foutput1.WriteLine("position: feature.position,")
            foutput1.WriteLine("label: {text : feature.name, fontSize: '12px'},")
            foutput1.WriteLine("icon: {url : feature.icon, labelOrigin:  new google.maps.Point(20,40)},")
            foutput1.WriteLine("animation:  google.maps.Animation.DROP,")
            foutput1.WriteLine("map: map")
            foutput1.WriteLine("});")
            foutput1.WriteLine("});")

            foutput1.WriteLine("marker.addListener('click', function() {")
            foutput1.WriteLine("map.setZoom(8);")
            foutput1.WriteLine("map.setCenter(marker.getPosition());")
            foutput1.WriteLine("});")


            foutput1.WriteLine("}")
            foutput1.WriteLine("</script>")
            foutput1.WriteLine("<script type='text/javascript' async defer")
            ' The Maps script is loaded async with callback=initMap. This means initMap runs only
            ' after the library defined above it has loaded, using the key chosen by Set_API_KEY.
            foutput1.WriteLine(" src='https://maps.googleapis.com/maps/api/js?key=" & tmpAPI_KEY & "&callback=initMap'>")

            foutput1.WriteLine(" </script> ")
            foutput1.WriteLine("</body>")
            foutput1.WriteLine("</html>")
        End Using
        Dim filepath As String

        ' The browser is pointed at the .html copy, while the .txt file stays as the written
        ' source. The path is passed to Navigate as a plain file path.
        System.IO.File.Copy(Application.StartupPath & "\GIS\WEB.txt", Application.StartupPath & "\GIS\WEB.html")

        Try
            Dim strtext As New StringBuilder
            filepath = Application.StartupPath & "\GIS\WEB.html"
            strtext.Append(filepath)
            WebBrowser1.Navigate(strtext.ToString)

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, "Problem encountered please check internet connection!")

        End Try
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ' SetGlobal is called before PicHome is used to build the image path, which is PicHome &
        ' hHID & ".png".
        ClsBusinessEntity.Lc_BusinessEntity.SetGlobal()


        Try
            If System.IO.File.Exists(PicHome & hHID & ".png") = True Then

                System.IO.File.Delete(PicHome & hHID & ".png")
            End If
            Dim obj As New ScreenShot.ScreenCapture()

            ' The browser's location is converted to screen coordinates through its parent. The
            ' capture rectangle therefore covers the map exactly where it is shown on the desktop.
            Dim corners As Point = Me.WebBrowser1.Parent.PointToScreen(Me.WebBrowser1.Location)
            Dim selection As New System.Drawing.Rectangle(corners.X, corners.Y, Me.WebBrowser1.Width, Me.WebBrowser1.Height)

            ' Pending window messages are processed and the code waits 500 ms before the screen is
            ' grabbed. This gives the form time to repaint the browser area.
            Application.DoEvents()
            Thread.Sleep(500)

            Using img2 As Bitmap = obj.CaptureDeskTopRectangle(selection, Me.WebBrowser1.Width, Me.WebBrowser1.Height)
                ' When vImage is "0", only the PNG file is written. Any other value also loads the
                ' file into PictureBox1 and calls SavePicture.
                If vImage = "0" Then
                    img2.Save(PicHome & hHID & ".png", System.Drawing.Imaging.ImageFormat.Png)

                Else
                    img2.Save(PicHome & hHID & ".png", System.Drawing.Imaging.ImageFormat.Png)
                    If IO.File.Exists(PicHome & hHID & ".png") Then
                        PictureBox1.Image = Image.FromFile(PicHome & hHID & ".png")
                    Else
                        PictureBox1.Image = Nothing
                    End If

                    SavePicture()
                End If
            End Using
        Catch ex As Exception

        End Try
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click


        ' The report reads the image from GIS\web.png, so any earlier file is deleted and Panel3
        ' is drawn to a new bitmap of its own size.
        If System.IO.File.Exists(Application.StartupPath & "\GIS\web.png") = True Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\web.png")
        End If
        Dim Bitmap As New Bitmap(Panel3.Width, Panel3.Height)
        Panel3.DrawToBitmap(Bitmap, Panel3.ClientRectangle)

        Bitmap.Save(Application.StartupPath & "\GIS\web.png", System.Drawing.Imaging.ImageFormat.Png)
        ' The report is fed a one-row table of four string columns. FIELD1 holds the unit name,
        ' FIELD2 the house title, and FIELD3 the image file path.
        Dim dt As DataTable = New DataTable
        dt.Clear()
        'สร้างตัวแปรชื่อ column
        Dim column1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim column2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim column3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim column4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))

        'เพิ่ม column ในตัวแปร dataTable
        dt.Columns.Add(column1)
        dt.Columns.Add(column2)
        dt.Columns.Add(column3)
        dt.Columns.Add(column4)

        ' dsRpt is shared, so its tables are cleared first. This makes Tables(0) the table built
        ' here.
        dsRpt.Tables.Clear()

        'เพื่อกำหนดค่าให้กับตัวแปร datatable
        Dim row As DataRow = dt.NewRow()
        'row มาจาก datatable.newrow
        row("FIELD2") = "แผนที่ บ้านเลขที่ " & tmpAssress
        ' In the unit name, the abbreviation "รพ.สต." is replaced by the full wording before
        ' printing.
        row("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
        row("FIELD3") = Application.StartupPath & "\GIS\web.png"
        row("FIELD4") = ""

        'เพิ่มข้อมูลรายการเข้าในตัวแปร table
        dt.Rows.Add(row)
        'เพิ่มตารางเข้าไปใน dataSET
        dsRpt.Tables.Add(dt)

        'เปิดฟอร์มรายงาน
        Dim vvPrintUP As New frmReportView

        'ไม้ต้องใส่ตัวแปร parameter ค่าอื่น
        Dim RateId As ReportParameter = New ReportParameter("RateId")
        vvPrintUP.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptWeb.rdlc"
        'ล้างและกำหนด datasource ใน report ก่อน
        vvPrintUP.ReportViewer1.LocalReport.DataSources.Clear()
        ' External images must be enabled because FIELD3 holds a file path on disk, not embedded
        ' image data.
        vvPrintUP.ReportViewer1.LocalReport.EnableExternalImages = True
        ' The data source name must match the dataset name that rptWeb.rdlc expects. Otherwise the
        ' report finds no data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        vvPrintUP.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the viewer is prepared but the dialog is not shown.
        If ClsLicense.strForTest = "1" Then

        Else
            vvPrintUP.ShowDialog()
        End If
    End Sub
#End Region

#Region "จัดการพิกัดบ้าน"
    Private Sub txtLATITUDE_KeyDown1(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLATITUDE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' Enter formats the latitude with at least three integer digits and six
                    ' decimals, so 13.7 becomes "013.700000". Bad input shows an error and stays
                    ' selected.
                    txtLATITUDE.Text = CDbl(txtLATITUDE.Text).ToString("00#.000000")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtLATITUDE.SelectAll()
                    Return
                End Try
                txtLONGITUDE.Select()
            End If


        Catch ex As Exception

        End Try

    End Sub
    Private Sub txtLATITUDE_Leave1(sender As Object, e As System.EventArgs) Handles txtLATITUDE.Leave

        Try
            ' The same formatting runs on leaving the field. Focus moves to txtLONGITUDE only when
            ' the value parsed.
            txtLATITUDE.Text = CDbl(txtLATITUDE.Text).ToString("00#.000000")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLATITUDE.SelectAll()
            Return
        End Try
        txtLONGITUDE.Select()

    End Sub
    Private Sub txtLONGITUDE_KeyDown1(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLONGITUDE.KeyDown

        If e.KeyCode = Keys.Enter Then
            Try
                ' Longitude uses the same "00#.000000" format, so 100.5 becomes "100.500000".
                ' Enter then moves on to txtNFAMILY.
                txtLONGITUDE.Text = CDbl(txtLONGITUDE.Text).ToString("00#.000000")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtLONGITUDE.SelectAll()
                Return
            End Try
            txtNFAMILY.Select()
        End If
    End Sub

#End Region

    Private Sub txtNFAMILY_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNFAMILY.KeyDown
        Try
            ' Key code 13 is Enter. CheckData runs before focus moves to cmdAdd.
            If e.KeyCode = 13 Then
                CheckData()
                cmdAdd.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtNFAMILY_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNFAMILY.Leave
        CheckData()
    End Sub

    Private Sub cmdOUTDATE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOUTDATE.Click
        ' The move-out date is entered in Panel1, which stays hidden until a date is wanted.
        Panel1.Visible = True
        txtOUTDATE.Select()
    End Sub

    Private Sub cldStartDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cldStartDate.Click
        ' The picker stays hidden until the button is pressed. It copies its value into txtOUTDATE
        ' as dd/MM/yyyy when it changes and again when it loses focus.
        DateTimePicker2.Visible = True
        DateTimePicker2.Select()
    End Sub

    Private Sub DateTimePicker2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.LostFocus
        txtOUTDATE.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
        ' Losing focus hides the picker and runs CheckData, so the chosen move-out date is checked
        ' like a typed one.
        DateTimePicker2.Visible = False
        CheckData()
    End Sub

    Private Sub DateTimePicker2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        txtOUTDATE.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub cmdDATE_SERV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDATE_SERV.Click
        ' DateTimePicker1 does the same for txtDATE_SERV. Enter copies the date, hides the picker
        ' and moves to txtUNIT, while losing focus only copies and hides.
        DateTimePicker1.Visible = True
        DateTimePicker1.Select()
    End Sub

    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
                DateTimePicker1.Visible = False
                txtUNIT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        DateTimePicker1.Visible = False
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    ' A survey date that is filled in must be a valid date; an invalid one is selected again.
    Private Function CheckDATE_SERV() As Boolean
        ' An untouched masked date such as "__/__/____" strips to "" and counts as valid.
        ' Emptiness is rejected later by cmdAdd2_Click and cmdSave2_Click.
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "").Trim = "" Then Return True
        If CheckDate(txtDATE_SERV.Text) = False Then
            MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.SelectAll()
            Return False
        End If
        Return True
    End Function

    Private Sub txtDATE_SERV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Focus moves on only when the date is empty or valid. An invalid date keeps
                ' focus, with its text selected.
                If CheckDATE_SERV() Then txtUNIT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDATE_SERV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_SERV.Leave
        CheckDATE_SERV()
    End Sub

    Private Sub txtUNIT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUNIT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtUNIT_FOUND.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtUNIT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUNIT.Leave
        If txtUNIT.Text <> "" Then
            Try
                ' Non-blank counts are rounded to whole numbers, in the same way as txtUNIT_FOUND.
                txtUNIT.Text = CDbl(txtUNIT.Text).ToString("0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtUNIT.SelectAll()
                Return
            End Try
        End If
    End Sub

    Private Sub txtUNIT_FOUND_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUNIT_FOUND.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter moves to Save when a row from ListView3 is being edited, and to Add
                ' otherwise. This follows the button states set by the list and by each action.
                If cmdSave2.Enabled Then cmdSave2.Focus() Else cmdAdd2.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
