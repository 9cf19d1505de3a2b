' Lists the people of a chosen village who pass a status filter, each with the number of homes
' linked to them. It then draws those homes as markers on a map page shown in an embedded browser,
' and can print that map. Load fills the village combo, and committing a village runs Showdata,
' which hands the rows to DisplayData. Clicking a row stores its PID in tmpPID, which cmdAdd_Click
' needs unless chkVill is checked. cmdAdd_Click then takes a fresh API key through Set_API_KEY and
' calls showGIS, which writes an HTML file under the GIS folder and navigates WebBrowser1 to it.
' cmdPrintReport1_Click captures Panel1 as a PNG and passes its path to a local report.
Imports System.IO
Imports System.Text
Imports System.Globalization
Imports System.Web
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing
Public Class frmVHID_Gis
    ''' <summary>
    ''' Filled by Set_API_KEY just before showGIS writes it into the Maps script URL.
    ''' </summary>
    Dim tmpAPI_KEY As String = ""
    Dim tmpVHID As String = ""
    ''' <summary>
    ''' PID of the last clicked list row; stays empty until a row is clicked, and cmdAdd_Click
    ''' refuses to draw single-person maps while it is empty.
    ''' </summary>
    Dim tmpPID As String = ""
    Dim dsRpt As DataSet = New DataSet
    ''' <summary>
    ''' Declared without a type, so it is late-bound Object; cmdPrintReport1_Click sets Name and
    ''' Value on it each time and reuses the same instance across prints.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    Private Sub frmVHID_Gis_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Label7.Text = ""

        ' The value TV joins TAMBOL_ID and VILLAGE, which is the same shape Showdata matches
        ' against CONCAT(TAMBON,VILLAGE) in m_home.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the
                ' list stays empty until the user commits a village.
                .SelectedIndex = 0
            End With
        End If

        With ListView1
            .Columns.Add("", 30, HorizontalAlignment.Center)
            ' PID and CID columns have width 0, so they are hidden but still readable;
            ' ListView1_Click reads PID from sub-item 1.
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 170, HorizontalAlignment.Left)
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
            .Columns.Add("จำนวนบ้านที่ดูแล", 120, HorizontalAlignment.Center)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

    End Sub

    Private Sub cboVillage_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboVillage.SelectionChangeCommitted
        ' Reloads the list for the newly committed village; tmpPID and Label7 keep the previous
        ' selection until another row is clicked.
        Showdata()
    End Sub

    Private Sub Showdata()
        ' Picks people with VSTATUS '2' or VHVID '1' whose own home lies in the selected village.
        ' The LEFT JOIN counts m_home rows whose VHVID equals the person's PID, so someone with no
        ' linked homes still appears with a count of 0.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,CID,PRENAME,NAME,LNAME,A.HID,SEX,BIRTH,COUNT(B.HID) AS m_COUNT ", "m_person A LEFT JOIN m_home B ON(A.PID = B.VHVID)", "WHERE (A.VSTATUS = '2' OR A.VHVID = '1') AND A.HID IN(SELECT HID FROM m_home WHERE CONCAT(TAMBON,VILLAGE) = '" & SqlText(cboVillage.SelectedValue) & "') GROUP BY PID ORDER BY NAME, LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ' With no matches the list is only cleared; the columns built in Load remain.
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim CID_encrypt() As String = Nothing
        Dim row As DataRow
        Dim Lvi As ListViewItem
        Dim ACTIVE As String = ""
        Dim PRENAME As String = ""
        Dim SEX As String = ""
        ' Expects the database time as yyyyMMddHHmmss; this parse sits outside the Try, so a
        ' different format throws to the caller instead of reaching the Error002 message box.
        Dim vDateTime As DateTime = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)

        ' Image indexes 2 and 3 used below refer to ImageList1, which is chosen by the SEX value.
        ListView1.SmallImageList = ImageList1

        Try
            ' BeginUpdate/EndUpdate bracket the loop so the control redraws once. If an exception
            ' skips EndUpdate, the catch only shows a message.
            ListView1.Items.Clear()

            '******Display listview********
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)

                ' Any SEX value other than "1", including empty, gets image 3.
                If row("SEX") = "1" Then
                    Lvi = ListView1.Items.Add("", 2)
                Else
                    Lvi = ListView1.Items.Add("", 3)
                End If

                If IsDBNull(row("PID")) = False Then
                    Lvi.SubItems.Add(row("PID"))
                Else
                    Lvi.SubItems.Add("-")
                End If

                If IsDBNull(row("CID")) = False Then
                    Try
                        ' CID is stored encoded; a row that fails to decode gets an error text in
                        ' its own cell and does not stop the rest of the list.
                        Lvi.SubItems.Add(ModEnCrypt.Decode(row("CID")))
                    Catch ex As Exception
                        Lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    Lvi.SubItems.Add("-")
                End If

                If IsDBNull(row("PRENAME")) = False Then
                    PRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row.Item("PRENAME"))
                End If

                Try
                    ' Name and last name are decoded separately and joined with a space after the
                    ' prefix name that SELECT_NAME_PRENAME looks up from the PRENAME code.
                    Lvi.SubItems.Add(PRENAME & ModEnCrypt.Decode(row("NAME")) + " " + ModEnCrypt.Decode(row("LNAME")))
                Catch ex As Exception
                    Lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                If IsDBNull(row("BIRTH")) = True Then
                    Lvi.SubItems.Add("")
                Else
                    If row("BIRTH") <> "" Then

                        Dim BIRTH As String = ""
                        ' BIRTH is read as yyyyMMdd: 543 is added to its first four digits and the
                        ' month and day are appended. For example "20010315" becomes "25440315",
                        ' which is then parsed with the current culture.
                        BIRTH = CDbl(row("BIRTH").ToString.Substring(0, 4)) + 543 & row("BIRTH").ToString.Substring(4, 4)
                        Dim dateValue As DateTime = Date.ParseExact(BIRTH, "yyyyMMdd", CultureInfo.CurrentCulture)

                        '*********check date************
                        If ModEnCrypt.CheckDate(dateValue.ToString("dd/MM/yyyy")) = True Then
                            Dim str As String
                            Dim date1 As Date = Date.ParseExact(BIRTH, "yyyyMMdd", CultureInfo.CurrentCulture)
                            Dim Years As Integer = 0
                            Dim Months As Integer = 0
                            Dim Days As Integer = 0

                            str = Nothing
                            ' A birth date that is not before now shows an invalid-date text
                            ' instead of an age.
                            If date1 < Date.Now Then

                                Dim difference As TimeSpan = Date.Now - date1
                                ' The elapsed ticks are treated as a date counted from 1 January
                                ' of year 1, so each part is one too high. For example, 10 years
                                ' and 3 days elapsed gives year 11, so Years is 10. Only Years is
                                ' shown.
                                Dim ts As New DateTime(difference.Ticks)

                                Years = ts.Year - 1
                                Months = ts.Month - 1
                                Days = ts.Day - 1

                                str = Years.ToString
                            Else
                                str = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                            Lvi.SubItems.Add(str)

                        Else
                            Lvi.SubItems.Add("")
                        End If

                    Else
                        Lvi.SubItems.Add("")
                    End If
                    ' The linked-home count is formatted with grouping, so 1234 shows as "1,234".
                    Lvi.SubItems.Add(CInt(row("M_COUNT")).ToString("#,##0"))
                End If

                ' Every even-indexed row gets a tinted background, giving alternating stripes.
                If Lvi.Index Mod 2 = 0 Then
                    Lvi.BackColor = Color.MintCream
                End If
            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
        ' With chkVill checked no person is needed: showGIS draws every home without a VHVID.
        ' Otherwise a row must have been clicked first so that tmpPID names whose homes to draw.
        If chkVill.Checked = True Then
            Set_API_KEY()
            showGIS()

        Else
            If tmpPID = "" Then
                MessageBox.Show("เลือก อสม. ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Set_API_KEY()
            showGIS()
        End If
    End Sub

    Private Sub Set_API_KEY()
        ' Keys are rotated. The first key still marked STATUS '0' is taken and marked '1', so the
        ' next call gets a different one.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
        If ds.Tables(0).Rows.Count > 0 Then
            tmpAPI_KEY = ds.Tables(0).Rows(0).Item("API_KEY")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & SqlText(tmpAPI_KEY) & "'")
        Else
            ' When every key is already marked used, all are reset to '0' and the first one is
            ' taken again. If the table is empty, tmpAPI_KEY keeps its old value.
            ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("l_api_key", "STATUS = '0'")
            Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
            If ds1.Tables(0).Rows.Count > 0 Then
                tmpAPI_KEY = ds1.Tables(0).Rows(0).Item("API_KEY")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & SqlText(tmpAPI_KEY) & "'")
            End If
        End If
    End Sub

    Public Sub showGIS()
        Cursor.Current = Cursors.WaitCursor

        ' Both files are removed first because File.Copy below throws if WEB.html already exists.
        If File.Exists(Application.StartupPath & "\GIS\WEB.txt") = True Then
            File.Delete(Application.StartupPath & "\GIS\WEB.txt")
        End If

        If File.Exists(Application.StartupPath & "\GIS\WEB.html") = True Then
            File.Delete(Application.StartupPath & "\GIS\WEB.html")
        End If

        '*********************************************************************************************************************
        '***********************************  Create MAP from TEXT file  *****************************************************

        Dim objWriter As New System.IO.StreamWriter(Application.StartupPath & "\GIS\WEB.txt", False)

        Try

            objWriter.WriteLine("<html>")
            objWriter.WriteLine("<head>")
            objWriter.WriteLine("<meta name='viewport' content='initial-scale=1.0, user-scalable=no' />")
            objWriter.WriteLine("<meta http-equiv='content-type' content='text/html; charset=UTF-8'/>")
            objWriter.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
            objWriter.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")
            objWriter.WriteLine("<title>Google Maps JavaScript API v3 Example: Markers, Info Window and StreetView</title> ")
            objWriter.WriteLine("<link href='http://code.google.com/apis/maps/documentation/javascript/examples/default.css' rel='stylesheet' type='text/css' /> ")
            ' The key is URL-escaped for the query string and then attribute-encoded because it
            ' sits inside a single-quoted src attribute.
            objWriter.WriteLine("<script type='text/javascript' src='https://maps.googleapis.com/maps/api/js?key=" & HttpUtility.HtmlAttributeEncode(Uri.EscapeDataString(Convert.ToString(tmpAPI_KEY))) & "&sensor=true'></script>")
            ' Local scripts and icons are referenced by the program folder path with forward
            ' slashes, so the page needs that GIS folder next to the executable.
            objWriter.WriteLine("<script type='text/javascript' src='" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/js/infobox.js'></script>")
            objWriter.WriteLine("<script type='text/javascript'>")

            objWriter.WriteLine("  function initialize() {")
            objWriter.WriteLine("      var map = new google.maps.Map(document.getElementById('map-canvas'), {")
            objWriter.WriteLine(" mapTypeId: google.maps.MapTypeId.ROADMAP,")
            objWriter.WriteLine("streetViewControl: true")
            objWriter.WriteLine(" });")

            objWriter.WriteLine("  var iconBase = '" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/images/';")
            objWriter.WriteLine("  var markers = [")
            'Show Center
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE,SUBSTR(VILLAGE,7,2) AS VILLAGE,SUBSTR(VILLAGE,1,6) AS ADDRESS", "n_village_gis", " WHERE CENTER = '1' ORDER BY ROWID+0  ")
            If ds.Tables(0).Rows.Count > 0 Then
                Dim LAT As String
                Dim LNG As String
                Dim vDisease As String

                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    LAT = CDbl(ds.Tables(0).Rows(i).Item("LATITUDE")).ToString("##0.000000")
                    LNG = CDbl(ds.Tables(0).Rows(i).Item("LONGITUDE")).ToString("##0.000000")
                    ' CInt then "0" drops the leading zero of the village number, so "03" is shown
                    ' as 3, followed by the area name looked up from the six-character code.
                    vDisease = "หมู่ " & CInt(ds.Tables(0).Rows(i).Item("VILLAGE")).ToString("0") & ClsBusiness.Lc_Business.SELECT_NAME_TAMBON_ADDRESS(ds.Tables(0).Rows(i).Item("ADDRESS"))

                    ' name goes into a JavaScript string for the marker title and the InfoWindow
                    ' textContent. name2 is HTML-encoded first because InfoBox inserts its content
                    ' as markup, then JavaScript-encoded as well.
                    objWriter.WriteLine(" { lat: " & LAT & ", lng: " & LNG & ", name: '" & JsText(vDisease) & "',name2: '" & JsText(HttpUtility.HtmlEncode(vDisease)) & "', iconss: iconBase + '' },")
                Next
            End If

            'showhospital
            If pLatitude <> "" And pLongitude <> "" Then
                ' The unit's own marker is added only when both coordinates are non-empty;
                ' pLatitude, pLongitude and vHname are read from outside this class.
                objWriter.WriteLine(" { lat: " & CDbl(pLatitude).ToString("##0.000000") & ", lng: " & CDbl(pLongitude).ToString("##0.000000") & ", name2: '" & JsText(HttpUtility.HtmlEncode(Convert.ToString(vHname))) & "', name: '" & JsText(vHname) & "', iconss: iconBase + 'hospitals.png' },")
            End If

            'if checked
            If chkVill.Checked = True Then
                ' Homes with no VHVID and with both coordinates filled get red pins; homes lacking
                ' a coordinate are left off the map.
                Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.HID,LATITUDE,LONGITUDE,B.HOUSE,FORMAT(B.VILLAGE,0) AS VILL", " m_home B ", " WHERE IFNULL(VHVID,'') = '' AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '')  ")
                If ds1.Tables(0).Rows.Count > 0 Then
                    Dim hos_id As String
                    Dim LAT As String
                    Dim LNG As String
                    Dim vDisease As String
                    Dim png As String

                    For i As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                        hos_id = ds1.Tables(0).Rows(i).Item("HID")
                        vDisease = ds1.Tables(0).Rows(i).Item("HOUSE") & " หมู่" & ds1.Tables(0).Rows(i).Item("VILL")
                        LAT = CDbl(ds1.Tables(0).Rows(i).Item("LATITUDE")).ToString("##0.000000")
                        LNG = CDbl(ds1.Tables(0).Rows(i).Item("LONGITUDE")).ToString("##0.000000")
                        png = ""
                        png = "red-pushpin.png"
                        objWriter.WriteLine(" { lat: " & LAT & ", lng: " & LNG & ", name: '" & JsText(vDisease) & "', iconss: iconBase + '" & png & "' },")
                    Next
                End If
            Else
                ' Only homes linked to the clicked person, with both coordinates filled, get green
                ' pins.
                Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.HID,LATITUDE,LONGITUDE,B.HOUSE,FORMAT(B.VILLAGE,0) AS VILL", " m_home B ", " WHERE VHVID = '" & SqlText(tmpPID) & "' AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '')  ")

                If ds1.Tables(0).Rows.Count > 0 Then
                    Dim hos_id As String
                    Dim LAT As String
                    Dim LNG As String
                    Dim vDisease As String
                    Dim png As String

                    For i As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                        hos_id = ds1.Tables(0).Rows(i).Item("HID")
                        vDisease = ds1.Tables(0).Rows(i).Item("HOUSE") & " หมู่" & ds1.Tables(0).Rows(i).Item("VILL")
                        LAT = CDbl(ds1.Tables(0).Rows(i).Item("LATITUDE")).ToString("##0.000000")
                        LNG = CDbl(ds1.Tables(0).Rows(i).Item("LONGITUDE")).ToString("##0.000000")
                        png = ""
                        png = "grn-pushpin.png"
                        objWriter.WriteLine(" { lat: " & LAT & ", lng: " & LNG & ", name: '" & JsText(vDisease) & "', iconss: iconBase + '" & png & "' },")
                    Next
                End If
            End If

            '*************************************************************************
            objWriter.WriteLine(" ];")

            ' Each marker gets a drop-animated pin, an always-open InfoBox label and a click
            ' InfoWindow holding the title and a Street View panel.
            objWriter.WriteLine(" for (index in markers) addMarker(markers[index]);")
            objWriter.WriteLine(" function addMarker(data) {")
            objWriter.WriteLine(" var marker = new google.maps.Marker({")
            objWriter.WriteLine(" position: new google.maps.LatLng(data.lat, data.lng),")
            objWriter.WriteLine(" map: map,")
            objWriter.WriteLine(" title: data.name,")
            objWriter.WriteLine(" animation: google.maps.Animation.DROP,")
            objWriter.WriteLine(" icon: data.iconss")
            objWriter.WriteLine(" });")
            objWriter.WriteLine(" var myOptions = {content: data.name2,boxStyle: {border: '0px solid black',textAlign: 'left',fontSize: '10pt',width: '500px' }")
            objWriter.WriteLine(" ,disableAutoPan: true,pixelOffset: new google.maps.Size(-25, 0),position: new google.maps.LatLng(data.lat, data.lng),closeBoxURL: '',isHidden: false,pane: 'mapPane',enableEventPropagation: true};")
            objWriter.WriteLine(" var ibLabel = new InfoBox(myOptions);")
            objWriter.WriteLine(" ibLabel.open(map);")

            objWriter.WriteLine("  var content = document.createElement('DIV');")
            objWriter.WriteLine(" var title = document.createElement('DIV');")
            objWriter.WriteLine(" title.textContent = data.name;")
            objWriter.WriteLine(" content.appendChild(title);")
            objWriter.WriteLine(" var streetview = document.createElement('DIV');")
            objWriter.WriteLine(" streetview.style.width = '200px';")
            objWriter.WriteLine("  streetview.style.height = '200px';")
            objWriter.WriteLine("  content.appendChild(streetview);")
            objWriter.WriteLine(" var infowindow = new google.maps.InfoWindow({")
            objWriter.WriteLine("  content: content")
            objWriter.WriteLine(" });")
            objWriter.WriteLine("  google.maps.event.addListener(marker, 'click', function() {")
            objWriter.WriteLine("  infowindow.open(map, marker);")
            objWriter.WriteLine(" });")
            ' The panorama is built once, on the first domready of the InfoWindow, because the
            ' streetview div only exists in the page after the window has opened.
            objWriter.WriteLine("   google.maps.event.addListenerOnce(infowindow, 'domready', function() {")
            objWriter.WriteLine("  var panorama = new google.maps.StreetViewPanorama(streetview, {")
            objWriter.WriteLine(" navigationControl: false,")
            objWriter.WriteLine(" enableCloseButton: false,")
            objWriter.WriteLine(" addressControl: false,")
            objWriter.WriteLine(" linksControl: false,")
            objWriter.WriteLine(" visible: true,")
            objWriter.WriteLine(" position: marker.getPosition()")
            objWriter.WriteLine("  });")
            objWriter.WriteLine(" });")
            objWriter.WriteLine(" }")
            ' The map has no centre or zoom of its own; fitBounds over every marker sets the view.
            ' With no markers the bounds stay empty.
            objWriter.WriteLine("  var bounds = new google.maps.LatLngBounds();")
            objWriter.WriteLine("  for (index in markers) {")
            objWriter.WriteLine(" var data = markers[index];")
            objWriter.WriteLine(" bounds.extend(new google.maps.LatLng(data.lat, data.lng));")
            objWriter.WriteLine(" }")

            objWriter.WriteLine(" map.fitBounds(bounds);")
            objWriter.WriteLine(" }")

            objWriter.WriteLine(" </script> ")
            objWriter.WriteLine(" </head> ")
            objWriter.WriteLine(" <body onload='initialize()'> ")
            objWriter.WriteLine("   <div id='map-canvas'></div> ")
            objWriter.WriteLine("</body>")
            objWriter.WriteLine("</html>")

        Finally
            '********End text file writing***********
            If objWriter IsNot Nothing Then
                ' Disposing the writer flushes the text to disk before the copy below reads it.
                objWriter.Dispose()
            End If
        End Try

        File.Copy(Application.StartupPath & "\GIS\WEB.txt", Application.StartupPath & "\GIS\WEB.html")

        '*********************************************************************************************************************
        '*************************************  Display MAP  *****************************************************************
        Try
            Dim script As StringBuilder = New StringBuilder()
            script.Append(Application.StartupPath & "\GIS\WEB.html")
            ' WebBrowser1 is given the local file path, and the page then loads the Maps script
            ' over the network; failures inside the page are not caught here.
            WebBrowser1.Navigate(script.ToString())

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Problem encountered please check internet connection!")
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click
        ' Every selected item is visited in turn, so with several selected the last one decides
        ' tmpPID and the label.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems(i)
                ' Sub-item 0 is the icon column, so 1 is the hidden PID and 3 is the displayed
                ' full name.
                tmpPID = .SubItems.Item(1).Text
                Label7.Text = .SubItems.Item(3).Text
            End With
        Next
    End Sub

    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click
        If File.Exists(Application.StartupPath & "\GIS\web.png") = True Then
            File.Delete(Application.StartupPath & "\GIS\web.png")
        End If
        ' What is captured is the panel as it is drawn right now, so the map must already be shown
        ' in it before printing.
        Dim bmp = New Bitmap(Panel1.Width, Panel1.Height)
        Panel1.DrawToBitmap(bmp, Panel1.ClientRectangle)
        bmp.Save(Application.StartupPath & "\GIS\web.png", System.Drawing.Imaging.ImageFormat.Png)

        Dim dt As DataTable
        Dim dtCol1 As DataColumn, dtCol2 As DataColumn, dtCol3 As DataColumn, dtCol4 As DataColumn
        Dim drow As DataRow
        dt = New DataTable
        dt.Clear()

        dtCol1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dtCol2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dtCol3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dtCol4 = New DataColumn("FIELD4", Type.GetType("System.String"))

        dt.Columns.Add(dtCol1)
        dt.Columns.Add(dtCol2)
        dt.Columns.Add(dtCol3)
        dt.Columns.Add(dtCol4)
        ' dsRpt is a form field and is cleared so that the report always binds a one-row table
        ' built for this print.
        dsRpt.Tables.Clear()

        drow = dt.NewRow
        drow("FIELD1") = "แผนที่แสดงผลบ้านที่ อสม. ดูแล"
        drow("FIELD2") = "หน่วยบริการ : " & (vHname).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
        ' FIELD3 carries a file path rather than image bytes, which is why EnableExternalImages is
        ' switched on below.
        drow("FIELD3") = (Application.StartupPath & "\GIS\web.png")
        dt.Rows.Add(drow)

        dsRpt.Tables.Add(dt)


        Dim frmReportView As New frmReportView
        Dim rptParam = New ReportParameter("RateId")

        frmReportView.ReportViewer1.LocalReport.ReportPath = (Application.StartupPath & "\Reports\rptWeb.rdlc")
        frmReportView.ReportViewer1.LocalReport.DataSources.Clear()
        frmReportView.ReportViewer1.LocalReport.EnableExternalImages = True

        ' This name has to match the dataset name defined inside rptWeb.rdlc, or the report finds
        ' no data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frmReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1" the report is prepared but the viewer is never opened.
        If ClsLicense.strForTest = "1" Then
            '**Prevent user from using program after xxx date**
        Else
            frmReportView.ShowDialog()
        End If

    End Sub

    Private Function SqlText(ByVal value As Object) As String
        ' Doubles backslashes and single quotes so a value can sit inside a quoted SQL literal.
        ' For example O'Neil\A becomes O''Neil\\A. Null becomes an empty string through
        ' Convert.ToString.
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function

    Private Function JsText(ByVal value As Object) As String
        ' Escapes quotes, backslashes and control characters so the text can sit inside a
        ' single-quoted JavaScript string in the generated page.
        Return HttpUtility.JavaScriptStringEncode(Convert.ToString(value))
    End Function
End Class
