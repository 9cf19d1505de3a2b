' Draws a map of mosquito-larvae survey results in the form's WebBrowser and can print that map as
' a report. Clicking cmdAdd first rotates to the next map API key from l_api_key. It then writes
' an HTML page to GIS\WEB.txt, copies it to WEB.html and loads it. The page uses the Google Maps
' JavaScript API with an optional area polygon, village-centre and service-unit markers, and one
' pin per surveyed house. The query filters come from the village and type checkboxes and the date
' pickers. SqlText, JsText and JsNumber format every database value before it is put into SQL text
' or the generated script.
Imports System.IO
Imports System.Text
Imports Microsoft.Reporting.WinForms
Imports System.Globalization

Public Class frmRptMosquitoGIS
    ''' <summary>
    ''' API key written by Set_API_KEY and put into the Maps script URL by showGIS, so Set_API_KEY
    ''' must run before showGIS for a rotated key to be used.
    ''' </summary>
    Dim tmpAPI_KEY As String = ""

    ''' <summary>
    ''' Holds the single table fed to the report; cmdPrintReport1_Click empties it before each print
    ''' so Tables(0) is always the newest table.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared as Object, so its Name and value members are set through late binding; the same
    ''' instance is reused on every print.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource

    ''' <summary>
    ''' Null concatenates to "", then backslashes are doubled and single quotes doubled, e.g.
    ''' O'Neil\ becomes O''Neil\\, so the value can sit inside a single-quoted SQL literal.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return ("" & value).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Escapes each character one at a time for a single-quoted JavaScript string inside a script
    ''' block; null gives "".
    ''' </summary>
    Private Function JsText(ByVal value As Object) As String
        Dim sb As New StringBuilder
        For Each c As Char In ("" & value)
            If c < " "c OrElse "\'""<>&".IndexOf(c) >= 0 OrElse c = ChrW(&H2028) OrElse c = ChrW(&H2029) Then
                sb.Append("\u").Append(AscW(c).ToString("x4"))
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Parses with the invariant culture so a decimal point works under any UI culture, e.g. "
    ''' 13.75 " gives 13.75; empty or non-numeric text gives the JavaScript literal null.
    ''' </summary>
    Private Function JsNumber(ByVal value As Object) As String
        Dim d As Double
        If Double.TryParse(("" & value).Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, d) Then
            ' The round-trip "R" format keeps every digit of the double and always uses '.' as the
            ' decimal separator.
            Return d.ToString("R", CultureInfo.InvariantCulture)
        End If
        Return "null"
    End Function

    Private Sub frmRptMosquitoGIS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' TV is the joined province, amphur, tambol and village codes. showGIS compares it to the
        ' same concatenation of m_home codes, so both sides must use the same code widths.
        Dim ds_village As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.PROVINCE_ID,A.AMPHUR_ID,A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        If ds_village.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds_village.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                ' Runs only when rows exist, so with an empty table cboVillage.SelectedValue stays
                ' unset.
                .SelectedIndex = 0
            End With
        End If
        ShowUpdate()
    End Sub
    ''' <summary>
    ''' Sets the window title from the l_reports row with ROWID '19'. When that row has a D_UPDATE
    ''' value, it also sets the date pickers from its DATE_START and DATE_END.
    ''' </summary>
    Private Sub ShowUpdate()
        Me.Text = "แผนที่แสดงผลการสำรวจลูกน้ำยุงลาย"
        Dim DS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '19' ")
        If DS.Tables(0).Rows.Count > 0 Then
            ' An empty D_UPDATE means no processing has run yet; the pickers then keep their
            ' designer values.
            If DS.Tables(0).Rows(0)("D_UPDATE") <> "" Then
                Dim vda As String = DS.Tables(0).Rows(0)("D_UPDATE")
                ' D_UPDATE must hold at least 14 characters as yyyyMMddHHmmss. Its year gets 543
                ' added before parsing with the current culture, e.g. 20240115093000 becomes
                ' 25670115093000, so the result depends on that culture's calendar.
                Me.Text &= " (ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(CDbl(vda.ToString.Substring(0, 4)) + 543 & vda.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                ' Same year shift on the yyyyMMdd start date; the formatted string is assigned to
                ' Value and converted back to a date implicitly.
                DateTimePicker1.Value = Date.ParseExact(CDbl(DS.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543 & DS.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                DateTimePicker2.Value = Date.ParseExact(CDbl(DS.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4)) + 543 & DS.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            Else
                Me.Text &= " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If

    End Sub
    ''' <summary>
    ''' Rotates keys: it takes the first key whose STATUS is '0' and marks it '1'. Once all keys are
    ''' used, it resets every key to '0' and takes one again, so each click moves to the next key.
    ''' With an empty table, tmpAPI_KEY keeps its earlier value.
    ''' </summary>
    Private Sub Set_API_KEY()
        Dim DS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
        If DS.Tables(0).Rows.Count > 0 Then
            tmpAPI_KEY = DS.Tables(0).Rows(0)("API_KEY")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & SqlText(tmpAPI_KEY) & "'")
        Else
            ' Resetting every key before re-reading is what lets the cycle restart.
            ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("l_api_key", "STATUS = '0'")
            Dim DSa As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
            If DSa.Tables(0).Rows.Count > 0 Then
                tmpAPI_KEY = DSa.Tables(0).Rows(0)("API_KEY")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & SqlText(tmpAPI_KEY) & "'")
            End If
        End If
    End Sub
    ''' <summary>
    ''' The whole page is written in one pass. The marker array order is area polygon, village
    ''' centres, service unit, then houses, and initialize() only runs once the page body loads in
    ''' the WebBrowser.
    ''' </summary>
    Public Sub showGIS()
        Cursor.Current = Cursors.WaitCursor
        Dim strSQLw As String = ""
        Dim strGisVillage As String = ""
        If chkVill.Checked = True Then
            ' IFNULL replaces each missing code with '00', so a home with no village code can only
            ' match a combo value ending in 00.
            strGisVillage = " AND CONCAT(IFNULL(B.CHANGWAT,'00'),IFNULL(B.AMPUR,'00'),IFNULL(B.TAMBON,'00'),IFNULL(B.VILLAGE,'00')) = '" & SqlText(cboVillage.SelectedValue) & "'"
        Else
            strGisVillage = ""
        End If

        ' Both types checked adds no filter. Only chkType1 keeps surveys with UNIT_FOUND = 0 and
        ' only chkType2 keeps those above 0. Neither checked matches no branch, so strSQLw stays
        ' "" and every survey shows.
        If chkType1.Checked = True And chkType2.Checked = True Then
            strSQLw = ""
        ElseIf chkType1.Checked = True And chkType2.Checked = False Then
            strSQLw = " AND UNIT_FOUND = 0 "
        ElseIf chkType1.Checked = False And chkType2.Checked = True Then
            strSQLw = " AND UNIT_FOUND > 0 "
        End If

        ' WEB.html must be removed because File.Copy below does not overwrite an existing file.
        If File.Exists(Application.StartupPath & "\GIS\WEB.txt") Then File.Delete(Application.StartupPath & "\GIS\WEB.txt")
        If File.Exists(Application.StartupPath & "\GIS\WEB.html") Then File.Delete(Application.StartupPath & "\GIS\WEB.html")
        Using outputFile = New StreamWriter(Application.StartupPath & "\GIS\WEB.txt", False)
            outputFile.WriteLine("<html>")
            outputFile.WriteLine("<head>")
            outputFile.WriteLine("<meta name='viewport' content='initial-scale=1.0, user-scalable=no' />")
            outputFile.WriteLine("<meta http-equiv='content-type' content='text/html; charset=UTF-8'/>")
            outputFile.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
            outputFile.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")
            outputFile.WriteLine("<title>Google Maps JavaScript API v3 Example: Markers, Info Window and StreetView</title> ")


            outputFile.WriteLine("<link href='http://code.google.com/apis/maps/documentation/javascript/examples/default.css' rel='stylesheet' type='text/css' /> ")
            outputFile.WriteLine("<script type='text/javascript' src='https://maps.googleapis.com/maps/api/js?key=" & tmpAPI_KEY & "&sensor=true'></script>")
            ' Script and icon paths are absolute local file paths with forward slashes, so the
            ' page only works when loaded from this machine's startup folder.
            outputFile.WriteLine("<script type='text/javascript' src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/js/infobox.js'></script>")
            outputFile.WriteLine("<script type='text/javascript'>")
            outputFile.WriteLine("  function initialize() {")
            outputFile.WriteLine("      var map = new google.maps.Map(document.getElementById('map-canvas'), {")
            outputFile.WriteLine(" mapTypeId: google.maps.MapTypeId.ROADMAP,")
            outputFile.WriteLine("streetViewControl: true")
            outputFile.WriteLine(" });")

            outputFile.WriteLine("  var iconBase = '" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/';")
            ' Boundary rows (CENTER other than '1') become the polygon vertices. With chkVill on,
            ' only rows whose VILLAGE equals the combo value are used.
            If chkArea.Checked = True Then
                outputFile.WriteLine("  var newarkcoords = [")
                Dim ds2 As DataSet
                If chkVill.Checked = True Then
                    ' ROWID+0 forces a numeric sort so vertex 10 follows 9 instead of 1; the
                    ' polygon joins points in this order.
                    ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' AND VILLAGE = '" & SqlText(cboVillage.SelectedValue) & "' ORDER BY ROWID+0  ")
                Else
                    ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' ORDER BY ROWID+0  ")
                End If
                If ds2.Tables(0).Rows.Count > 0 Then
                    For r = 0 To ds2.Tables(0).Rows.Count - 1
                        ' Every vertex but the last gets a trailing comma, so the array literal
                        ' ends cleanly.
                        If r < ds2.Tables(0).Rows.Count - 1 Then
                            outputFile.WriteLine(" { Longitude: " & JsNumber(ds2.Tables(0).Rows(r)("LONGITUDE")) & "," & " Latitude: " & JsNumber(ds2.Tables(0).Rows(r)("LATITUDE")) & " },")
                        Else
                            outputFile.WriteLine(" { Longitude: " & JsNumber(ds2.Tables(0).Rows(r)("LONGITUDE")) & "," & " Latitude: " & JsNumber(ds2.Tables(0).Rows(r)("LATITUDE")) & " }")
                        End If
                    Next
                End If
                outputFile.WriteLine(" ];")
                outputFile.WriteLine("var NewarkHighlight;")
                outputFile.WriteLine(" var mNewarkCoords = new Array;")
                outputFile.WriteLine("  for (var i = 0; i < newarkcoords.length; i++) {")
                outputFile.WriteLine(" mNewarkCoords[i] = new google.maps.LatLng(newarkcoords[i].Latitude, newarkcoords[i].Longitude);")
                outputFile.WriteLine(" }")
                outputFile.WriteLine(" NewarkHighlight = new google.maps.Polygon({")
                outputFile.WriteLine(" paths: mNewarkCoords,")
                outputFile.WriteLine(" strokeColor: '#99cc33',")
                outputFile.WriteLine("  strokeOpacity: 0.8,")
                outputFile.WriteLine(" strokeWeight: 2,")
                outputFile.WriteLine("  fillColor: '#99cc33',")
                outputFile.WriteLine("  fillOpacity: 0.25")
                outputFile.WriteLine("   });")
                outputFile.WriteLine("  NewarkHighlight.setMap(map);")
            End If

            outputFile.WriteLine("  var markers = [")
            ' Village-centre rows: characters 7-8 of VILLAGE are the village number and characters
            ' 1-6 the address code passed to SELECT_NAME_TAMBON_ADDRESS. This query has no village
            ' filter.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE,SUBSTR(VILLAGE,7,2) AS VILLAGE,SUBSTR(VILLAGE,1,6) AS ADDRESS", "n_village_gis", " WHERE CENTER = '1' ORDER BY ROWID+0  ")
            If ds.Tables(0).Rows.Count > 0 Then
                For r = 0 To ds.Tables(0).Rows.Count - 1
                    Dim Lat As String = JsNumber(ds.Tables(0).Rows(r)("LATITUDE"))
                    Dim Lon As String = JsNumber(ds.Tables(0).Rows(r)("LONGITUDE"))
                    ' CInt then "0" drops leading zeros, e.g. "03" becomes 3 in the caption.
                    Dim caption As String = "หมู่ " & CInt(ds.Tables(0).Rows(r)("VILLAGE")).ToString("0") & ClsBusiness.Lc_Business.SELECT_NAME_TAMBON_ADDRESS(ds.Tables(0).Rows(r)("ADDRESS"))
                    ' name is plain text used for the marker title and a text node. name2 is
                    ' HTML-encoded first because it becomes InfoBox label content; both are then
                    ' escaped for JavaScript.
                    outputFile.WriteLine(" { lat: " & Lat & ", lng: " & Lon & ", name: '" & JsText(caption) & "',name2: '" & JsText(System.Net.WebUtility.HtmlEncode(caption)) & "', iconss: iconBase + '' },")
                Next
            End If
            ' The service-unit marker is added only when both coordinate strings are non-empty,
            ' using vHname as its caption and the hospitals.png icon.
            If pLatitude <> "" And pLongitude <> "" Then
                outputFile.WriteLine(" { lat: " & CDbl(pLatitude).ToString("##0.000000") & ", lng: " & CDbl(pLongitude).ToString("##0.000000") & ", name2: '" & JsText(System.Net.WebUtility.HtmlEncode(vHname)) & "', name: '" & JsText(vHname) & "', iconss: iconBase + 'hospitals.png' },")
            End If

            ' Finds each home's latest survey date in the picker range, e.g. picker text 25670301
            ' becomes 2567-543 = 2024 plus 0301, compared as the bare number 20240301. Only the
            ' village filter applies here.
            Dim dsServ As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.HID,MAX(DATE_SERV) AS D_SERV", " n_mosquito A JOIN m_home B ON(A.HID = B.HID)", " WHERE (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & strGisVillage & " GROUP BY A.HID")
            If dsServ.Tables(0).Rows.Count > 0 Then
                Dim kCode2 As String
                Dim kDate As String
                For r = 0 To dsServ.Tables(0).Rows.Count - 1
                    kCode2 = dsServ.Tables(0).Rows(r)("HID")
                    kDate = dsServ.Tables(0).Rows(r)("D_SERV")
                    ' Re-reads the survey on that latest date with the type filter and non-empty
                    ' coordinates. If that survey fails either test, the home gets no pin, even if
                    ' an earlier survey would pass.
                    Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.HID,UNIT,UNIT_FOUND,LATITUDE,LONGITUDE,B.HOUSE,FORMAT(B.VILLAGE,0) AS VILL", "n_mosquito A JOIN m_home B ON(A.HID = B.HID)", "WHERE A.HID = '" & SqlText(kCode2) & "' AND DATE_SERV = '" & SqlText(kDate) & "' " & strSQLw & strGisVillage & "  AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '')  ")
                    If ds2.Tables(0).Rows.Count > 0 Then
                        ' When several surveys share the latest date, only the first returned row
                        ' is drawn.
                        Dim Caption As String = ds2.Tables(0).Rows(0)("HOUSE") & " หมู่" & ds2.Tables(0).Rows(0)("VILL")
                        Dim Lat As String = CDbl(ds2.Tables(0).Rows(0)("LATITUDE")).ToString("##0.000000")
                        Dim Lon As String = CDbl(ds2.Tables(0).Rows(0)("LONGITUDE")).ToString("##0.000000")
                        Dim sICON As String = ""
                        ' Red pin when any larvae units were found, green otherwise.
                        If CInt(ds2.Tables(0).Rows(0)("UNIT_FOUND")) > 0 Then
                            sICON = "red-pushpin.png"
                        Else
                            sICON = "grn-pushpin.png"
                        End If
                        outputFile.WriteLine(" { lat: " & Lat & ", lng: " & Lon & ", name: '" & JsText(Caption) & "', iconss: iconBase + '" & sICON & "' },")

                    End If
                Next
            End If
            outputFile.WriteLine(" ];")

            ' addMarker can be called before it appears in the script because function
            ' declarations are hoisted in JavaScript.
            outputFile.WriteLine(" for (index in markers) addMarker(markers[index]);")

            outputFile.WriteLine(" function addMarker(data) {")
            outputFile.WriteLine(" var marker = new google.maps.Marker({")
            outputFile.WriteLine(" position: new google.maps.LatLng(data.lat, data.lng),")
            outputFile.WriteLine(" map: map,")
            outputFile.WriteLine(" title: data.name,")
            outputFile.WriteLine(" animation: google.maps.Animation.DROP,")
            outputFile.WriteLine(" icon: data.iconss")
            outputFile.WriteLine(" });")

            ' Each marker gets an InfoBox label that opens at once on the map pane; an empty
            ' closeBoxURL means no close button is shown.
            outputFile.WriteLine(" var myOptions = {content: data.name2,boxStyle: {border: '0px solid black',textAlign: 'left',fontSize: '10pt',width: '500px' }")
            outputFile.WriteLine(" ,disableAutoPan: true,pixelOffset: new google.maps.Size(-25, 0),position: new google.maps.LatLng(data.lat, data.lng),closeBoxURL: '',isHidden: false,pane: 'mapPane',enableEventPropagation: true};")

            outputFile.WriteLine(" var ibLabel = new InfoBox(myOptions);")
            outputFile.WriteLine(" ibLabel.open(map);")

            outputFile.WriteLine("  var content = document.createElement('DIV');")
            outputFile.WriteLine(" var title = document.createElement('DIV');")
            outputFile.WriteLine(" title.appendChild(document.createTextNode(data.name));")
            outputFile.WriteLine(" content.appendChild(title);")
            outputFile.WriteLine(" var streetview = document.createElement('DIV');")
            outputFile.WriteLine(" streetview.style.width = '200px';")
            outputFile.WriteLine("  streetview.style.height = '200px';")
            outputFile.WriteLine("  content.appendChild(streetview);")
            outputFile.WriteLine(" var infowindow = new google.maps.InfoWindow({")
            outputFile.WriteLine("  content: content")
            outputFile.WriteLine(" });")
            outputFile.WriteLine("  google.maps.event.addListener(marker, 'click', function() {")
            outputFile.WriteLine("  infowindow.open(map, marker);")
            outputFile.WriteLine(" });")
            ' The panorama needs the streetview DIV in the page, which only happens once the info
            ' window opens. addListenerOnce builds it on the first opening only, and later
            ' openings reuse it.
            outputFile.WriteLine("   google.maps.event.addListenerOnce(infowindow, 'domready', function() {")
            outputFile.WriteLine("  var panorama = new google.maps.StreetViewPanorama(streetview, {")
            outputFile.WriteLine(" navigationControl: false,")
            outputFile.WriteLine(" enableCloseButton: false,")
            outputFile.WriteLine(" addressControl: false,")
            outputFile.WriteLine(" linksControl: false,")
            outputFile.WriteLine(" visible: true,")
            outputFile.WriteLine(" position: marker.getPosition()")
            outputFile.WriteLine("  });")
            outputFile.WriteLine(" });")
            outputFile.WriteLine(" }")

            ' The map is fitted to every marker, including the service unit and village centres;
            ' polygon vertices are not included.
            outputFile.WriteLine("  var bounds = new google.maps.LatLngBounds();")
            outputFile.WriteLine("  for (index in markers) {")
            outputFile.WriteLine(" var data = markers[index];")
            outputFile.WriteLine(" bounds.extend(new google.maps.LatLng(data.lat, data.lng));")
            outputFile.WriteLine(" }")

            outputFile.WriteLine(" map.fitBounds(bounds);")
            outputFile.WriteLine(" }")
            outputFile.WriteLine(" </script> ")
            outputFile.WriteLine(" </head> ")
            outputFile.WriteLine(" <body onload='initialize()'> ")
            outputFile.WriteLine("   <div id='map-canvas'></div> ")
            outputFile.WriteLine("</body>")
            outputFile.WriteLine("</html>")
        End Using
        ' The HTML copy is what the browser loads; WEB.txt stays as the written source.
        File.Copy(Application.StartupPath & "\GIS\WEB.txt", Application.StartupPath & "\GIS\WEB.html")
        ' Only Navigate is inside the Try, so file errors above are not caught here.
        Try
            Dim sbHTML As StringBuilder

            sbHTML = New StringBuilder

            sbHTML.Append(Application.StartupPath & "\GIS\WEB.html")

            WebBrowser1.Navigate(sbHTML.ToString())

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Problem encountered please check internet connection!")
        End Try

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' The key is rotated before each render so the new page uses the next key.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Set_API_KEY()
        showGIS()
    End Sub

    ''' <summary>
    ''' Selecting the "all" option checks both type boxes; clearing it leaves them unchanged.
    ''' </summary>
    Private Sub optTYPEALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTYPEALL.Click
        If optTYPEALL.Checked = True Then
            chkType1.Checked = True
            chkType2.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps the "all" option true only while both type boxes are checked; the chkType2 handler
    ''' below does the same.
    ''' </summary>
    Private Sub chkType1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkType1.Click
        If chkType1.Checked = True And chkType2.Checked = True Then
            optTYPEALL.Checked = True
        Else
            optTYPEALL.Checked = False
        End If
    End Sub

    Private Sub chkType2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkType2.Click
        If chkType2.Checked = True And chkType1.Checked = True Then
            optTYPEALL.Checked = True
        Else
            optTYPEALL.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Captures Panel1 as it looks on screen to GIS\web.png, then shows it in rptWeb.rdlc through a
    ''' one-row table.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        If File.Exists(Application.StartupPath & "\GIS\web.png") Then File.Delete(Application.StartupPath & "\GIS\web.png")
        ' The bitmap matches Panel1's size, so the image keeps the panel's on-screen size.
        Dim bit As New Bitmap(Panel1.Width, Panel1.Height)
        Panel1.DrawToBitmap(bit, Panel1.ClientRectangle)
        bit.Save(Application.StartupPath & "\GIS\web.png", Imaging.ImageFormat.Png)
        Dim DT As New DataTable
        DT.Clear()
        Dim column1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim column2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim column3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim column4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        DT.Columns.Add(column1)
        DT.Columns.Add(column2)
        DT.Columns.Add(column3)
        DT.Columns.Add(column4)
        dsRpt.Tables.Clear()
        Dim newRow As DataRow = DT.NewRow
        newRow("FIELD1") = "แผนที่แสดงผลการสำรวจลูกน้ำยุงลาย"
        ' Expands the abbreviated unit type in vHname to its full wording for the printed heading.
        newRow("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
        ' The report gets the image as a file path, which is why EnableExternalImages is turned on
        ' below.
        newRow("FIELD3") = Application.StartupPath & "\GIS\web.png"
        ' Dates are formatted with the current culture, matching how the pickers show them.
        newRow("FIELD4") = "(ประมวลผลตั้งแต่วันที่ " & Me.DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & Me.DateTimePicker2.Value.ToString("d MMM yyyy") & ")"

        DT.Rows.Add(newRow)
        dsRpt.Tables.Add(DT)
        Dim frm = New frmReportView
        Dim RateId = New ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptWeb.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        frm.ReportViewer1.LocalReport.EnableExternalImages = True

        ' The data source name must match the dataset name in the report definition, or the report
        ' cannot bind FIELD1 to FIELD4.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the report is prepared but the dialog is not shown.
        If ClsLicense.strForTest = "1" Then

        Else

            frm.ShowDialog()
        End If

    End Sub


End Class
