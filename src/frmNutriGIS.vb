' Builds an HTML page that plots children's nutrition records on a Google map and shows it in the
' form's browser control, plus a printable snapshot of that map. Load reads the last processing
' date range into the two pickers, and a one-shot timer then fills the village list. On the add
' button, Set_API_KEY chooses a map key, then showGIS reads the filter controls, queries village
' boundaries, village centres and matching children, and writes pingpong.txt, which is copied to
' pingpong.html and loaded into WebBrowser1. cmdPrintReport1 captures Panel1 to web.png and passes
' its path, with titles, to a local report.
Imports System.IO
Imports System.Text

Partial Class frmNutriGIS
    ''' <summary>
    ''' Lower bound of the age range in whole years; showGIS sets it from the option buttons and
    ''' splices it into SQL as a number.
    ''' </summary>
    Dim tmpAge1 As String = ""
    ''' <summary>
    ''' Upper bound of the age range, inclusive, used the same way as tmpAge1.
    ''' </summary>
    Dim tmpAge2 As String = ""
    ''' <summary>
    ''' Key written into the map script URL. It stays empty until Set_API_KEY finds a row, and keeps
    ''' its previous value when no row is found.
    ''' </summary>
    Dim tmpAPI_KEY As String = ""

    ''' <summary>
    ''' The village list is not loaded here. Enabling the timer defers that query until after Load
    ''' has returned.
    ''' </summary>
    Private Sub frmNutriGIS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ShowUpdate()
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs only once, because the handler disables the timer at its end. The Interval assignment
    ''' has no effect on later ticks.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        Cursor.Current = Cursors.WaitCursor
        ' Builds the village key TV by joining the province, amphur and tambol ids with VILLAGE.
        ' When VILLAGE is '00', VILLANAME is used instead. Because of this, keys can differ in
        ' length, and showGIS relies on that length.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.PROVINCE_ID,A.AMPHUR_ID,A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.PROVINCE_ID,A.AMPHUR_ID,A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' When the query returns no rows, the combo is left unbound and SelectedIndex is not set.
        If ds.Tables(0).Rows.Count > 0 Then
            With Me.cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If
        Cursor.Current = Cursors.Default
        Timer1.Enabled = False
    End Sub
    Private Sub ShowUpdate()
        Me.Text = "แผนที่แสดงการติดตามภาวะโภชนาการในเด็ก"
        ' IFNULL turns NULL columns into empty strings, so the comparison with "" below works for
        ' rows that have never been processed.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '13' ")
        If ds.Tables(0).Rows.Count > 0 Then
            If ds.Tables(0).Rows(0)("D_UPDATE") <> "" Then
                Dim D_UPDATE As String = ds.Tables(0).Rows(0)("D_UPDATE")
                ' D_UPDATE is read as 14 digits, yyyyMMddHHmmss. The first four digits get 543
                ' added before parsing with the current culture. For example, "20240115093000"
                ' becomes "2567" followed by "0115093000", which is then reformatted as "d MMM
                ' yyyy HH:mm:ss".
                Me.Text += " (ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((CDbl(D_UPDATE.ToString.Substring(0, 4)) + 543).ToString & D_UPDATE.ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                ' DATE_START is read as yyyyMMdd with the same +543 year shift. showGIS subtracts
                ' 543 from the picker's year again before building SQL, so the two offsets cancel.
                Me.DateTimePicker1.Value = CDate(Date.ParseExact((CDbl(ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543).ToString & ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy"))
                Me.DateTimePicker2.Value = CDate(Date.ParseExact((CDbl(ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4)) + 543).ToString & ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy"))
            Else
                ' With no processing date, both pickers keep their default values.
                Me.Text += " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rotates through the stored keys. It takes the first key with STATUS '0' and marks it '1'.
    ''' Once every key is '1', it resets all keys to '0' and takes the first one again, so
    ''' successive clicks cycle through the table.
    ''' </summary>
    Private Sub Set_API_KEY()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
        If ds.Tables(0).Rows.Count > 0 Then
            tmpAPI_KEY = ds.Tables(0).Rows(0)("API_KEY")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & tmpAPI_KEY & "'")
        Else
            ' If the table is empty, the reset and the retry both find nothing, and tmpAPI_KEY is
            ' left unchanged.
            ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("l_api_key", "STATUS = '0'")
            Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
            If ds1.Tables(0).Rows.Count > 0 Then
                tmpAPI_KEY = ds1.Tables(0).Rows(0)("API_KEY")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & tmpAPI_KEY & "'")
            End If
        End If
    End Sub
    ''' <summary>
    ''' The key must be chosen before showGIS, because showGIS writes tmpAPI_KEY into the script
    ''' tag.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Call Set_API_KEY()
        showGIS()
    End Sub
    ''' <summary>
    ''' Builds three SQL fragments from the controls, then writes the whole page in a fixed order:
    ''' polygon, village centres, hospital, children, then the marker and bounds script.
    ''' </summary>
    Sub showGIS()
        Cursor.Current = Cursors.WaitCursor
        ' If no age option is checked, tmpAge1 and tmpAge2 keep their values from the previous
        ' run, which start as empty strings.
        If optYear1.Checked = True Then
            tmpAge1 = "0"
            tmpAge2 = "2"
        ElseIf optYear2.Checked = True Then
            tmpAge1 = "3"
            tmpAge2 = "5"
        ElseIf optYear3.Checked = True Then
            tmpAge1 = "0"
            tmpAge2 = "5"
        End If
        Dim type1 As String = ""
        Dim type2 As String = ""
        Dim type3 As String = ""
        Dim type4 As String = ""
        Dim type5 As String = ""
        Dim type6 As String = ""
        Dim tmptype As String = ""
        ' An unchecked box contributes '0' instead of being left out, so the IN list below always
        ' has exactly six entries.
        If chkType2.Checked = True Then type2 = "2" Else type2 = "0"
        If chkType3.Checked = True Then type3 = "3" Else type3 = "0"
        If chkType4.Checked = True Then type4 = "4" Else type4 = "0"
        If chkType5.Checked = True Then type5 = "5" Else type5 = "0"
        If chkType6.Checked = True Then type6 = "6" Else type6 = "0"
        If chkType1.Checked = True Then type1 = "1" Else type1 = "0"

        ' For example, with only boxes 1 and 6 checked, the clause is NLEVEL_3 IN
        ' ('0','0','0','0','6','1').
        tmptype = "AND NLEVEL_3 IN ('" & type2 & "','" & type3 & "','" & type4 & "','" & type5 & "','" & type6 & "','" & type1 & "')"

        Dim tmpVill As String = ""
        If chkVill.Checked = True Then
            ' The combo value is the TV key from Timer1_Tick. A key longer than eight characters
            ' is compared with the VILLANAME form of the address, and any other key with the
            ' VILLAGE form.
            If cboVillage.SelectedValue.ToString.Length > 8 Then
                tmpVill = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),C.VILLANAME) = '" & cboVillage.SelectedValue & "'"
            Else
                tmpVill = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & cboVillage.SelectedValue & "'"
            End If
        Else
            tmpVill = ""
        End If

        Dim tmpSQLDate As String = ""
        ' The age in years is the difference between the year parts, minus 1 when the end date's
        ' month-day comes before the birth month-day. For example, birth 2021-06-10 and end
        ' 2024-03-01 give 3 - 1 = 2, which falls inside 0-2. Each picker date is formatted
        ' yyyyMMdd, and its first four digits have 543 subtracted. For example, "25670115" becomes
        ' 2024 followed by "0115".
        tmpSQLDate = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND  (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & ") AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")"

        'Delete Files
        If File.Exists(Application.StartupPath & "\GIS\pingpong.txt") = True Then
            File.Delete(Application.StartupPath & "\GIS\pingpong.txt")
        End If
        ' File.Copy below does not overwrite, so the old html must be removed first or the copy
        ' throws.
        If File.Exists(Application.StartupPath & "\GIS\pingpong.html") = True Then
            File.Delete(Application.StartupPath & "\GIS\pingpong.html")
        End If
        Using sw As New StreamWriter(Application.StartupPath & "\GIS\pingpong.txt", False)
            With sw
                .WriteLine("<html>")
                .WriteLine("<head>")
                .WriteLine("<meta name='viewport' content='initial-scale=1.0, user-scalable=no' />")
                .WriteLine("<meta http-equiv='content-type' content='text/html; charset=UTF-8'/>")
                .WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
                .WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")
                .WriteLine("<title>Google Maps JavaScript API v3 Example: Markers, Info Window and StreetView</title> ")
                .WriteLine("<link href='http://code.google.com/apis/maps/documentation/javascript/examples/default.css' rel='stylesheet' type='text/css' /> ")
                ' The key from Set_API_KEY goes straight into the script URL.
                .WriteLine("<script type='text/javascript' src='https://maps.googleapis.com/maps/api/js?key=" & tmpAPI_KEY & "&sensor=true'></script>")
                .WriteLine("<script type='text/javascript' src='" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/js/infobox.js'></script>")
                .WriteLine("<script type='text/javascript'>")
                .WriteLine("  function initialize() {")
                .WriteLine("      var map = new google.maps.Map(document.getElementById('map-canvas'), {")
                .WriteLine(" mapTypeId: google.maps.MapTypeId.ROADMAP,")
                .WriteLine("streetViewControl: true")
                .WriteLine(" });")
                ' Icon file names are appended to this base path in the browser. The backslashes
                ' in the startup path are turned into forward slashes so the path works as a URL.
                .WriteLine("  var iconBase = '" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/images/';")
                ' Boundary points are the n_village_gis rows with CENTER other than '1'. They are
                ' emitted in ROWID order as one polygon, so their order decides the outline.
                If chkArea.Checked = True Then
                    .WriteLine("  var newarkcoords = [")
                    Dim dsV As DataSet
                    If chkVill.Checked = True Then
                        dsV = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' AND VILLAGE = '" & cboVillage.SelectedValue & "' ORDER BY ROWID+0  ")
                    Else
                        dsV = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' ORDER BY ROWID+0  ")
                    End If
                    If dsV.Tables(0).Rows.Count > 0 Then
                        For i As Integer = 0 To dsV.Tables(0).Rows.Count - 1
                            ' Only the last point omits the trailing comma.
                            If i < dsV.Tables(0).Rows.Count - 1 Then
                                .WriteLine(" { Longitude: " & dsV.Tables(0).Rows(i)("LONGITUDE") & "," & " Latitude: " & dsV.Tables(0).Rows(i)("LATITUDE") & " },")
                            Else
                                .WriteLine(" { Longitude: " & dsV.Tables(0).Rows(i)("LONGITUDE") & "," & " Latitude: " & dsV.Tables(0).Rows(i)("LATITUDE") & " }")
                            End If
                        Next
                    End If
                    .WriteLine(" ];")
                    .WriteLine("var NewarkHighlight;")
                    .WriteLine(" var mNewarkCoords = new Array;")
                    .WriteLine("  for (var i = 0; i < newarkcoords.length; i++) {")
                    .WriteLine(" mNewarkCoords[i] = new google.maps.LatLng(newarkcoords[i].Latitude, newarkcoords[i].Longitude);")
                    .WriteLine(" }")
                    .WriteLine(" NewarkHighlight = new google.maps.Polygon({")
                    .WriteLine(" paths: mNewarkCoords,")
                    .WriteLine(" strokeColor: '#99cc33',")
                    .WriteLine("  strokeOpacity: 0.8,")
                    .WriteLine(" strokeWeight: 2,")
                    .WriteLine("  fillColor: '#99cc33',")
                    .WriteLine("  fillOpacity: 0.25")
                    .WriteLine("   });")
                    .WriteLine("  NewarkHighlight.setMap(map);")
                End If
                .WriteLine("  var markers = [")
                ' Rows with CENTER = '1' become village centre markers. The VILLAGE column is
                ' split so that its first six characters are the address code and characters 7-8
                ' are the village number.
                Dim dsVill As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE,SUBSTR(VILLAGE,7,2) AS VILLAGE,SUBSTR(VILLAGE,1,6) AS ADDRESS", "n_village_gis", " WHERE CENTER = '1' ORDER BY ROWID+0  ")
                If dsVill.Tables(0).Rows.Count > 0 Then
                    For i As Integer = 0 To dsVill.Tables(0).Rows.Count - 1
                        Dim Latitude, Longitude As String
                        Dim title As String
                        Latitude = dsVill.Tables(0).Rows(i)("LATITUDE")
                        Longitude = dsVill.Tables(0).Rows(i)("LONGITUDE")
                        ' CInt drops leading zeros, so a village number of "03" appears as 3 in
                        ' the title.
                        title = "หมู่ " & CInt(dsVill.Tables(0).Rows(i)("VILLAGE")).ToString("0") & ClsBusiness.Lc_Business.SELECT_NAME_TAMBON_ADDRESS(dsVill.Tables(0).Rows(i)("ADDRESS"))

                        ' Centre markers set both name and name2, so they get a permanent text
                        ' label as well as a tooltip. Their icon is the bare base path.
                        .WriteLine(" { lat: " & Latitude & ", lng: " & Longitude & ", name: '" & JsText(title) & "',name2: '" & JsText(title) & "', iconss: iconBase + '' },")
                    Next
                End If
                'Add HOSPITAL
                If pLatitude <> "" And pLongitude <> "" Then
                    ' The hospital marker is added only when both coordinates are non-empty.
                    ' Coordinates are rounded to six decimals.
                    .WriteLine(" { lat: " & CDbl(pLatitude).ToString("##0.000000") & ", lng: " & CDbl(pLongitude).ToString("##0.000000") & ", name: '" & JsText(vHname) & "', name2: '" & JsText(vHname) & "', iconss: iconBase + 'hospitals.png' },")
                End If
                ' Joins people to nutrition records and homes, then applies the age/date, level
                ' and village fragments. Rows without coordinates are excluded. The GROUP BY keeps
                ' one row per person, hospital code, tambon and village.
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,A.CID,PRENAME,NAME,LNAME,BIRTH,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILL,NLEVEL,NLEVEL_2,NLEVEL_3,AGEMONTH,LATITUDE,LONGITUDE", "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0'))  AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & tmpSQLDate & tmptype & tmpVill & "  AND REMARK = '1' AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '') GROUP BY A.PID,A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
                If ds.Tables(0).Rows.Count > 0 Then
                    For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                        Dim cPrename As String = ""
                        Dim cname As String = ""
                        Dim clname As String = ""
                        Dim namePerson As String = ""

                        If Not IsDBNull(ds.Tables(0).Rows(i)("PRENAME")) Then
                            cPrename = ds.Tables(0).Rows(i)("PRENAME").ToString
                            cPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(cPrename)
                        Else
                            ' A NULL prename becomes Nothing, which concatenates as an empty
                            ' string below.
                            cPrename = Nothing
                        End If
                        If Not IsDBNull(ds.Tables(0).Rows(i)("NAME")) Then
                            Try
                                ' If Decode throws, the first name becomes empty and the prename
                                ' is dropped with it.
                                cname = cPrename & Decode(ds.Tables(0).Rows(i)("NAME")).ToString
                            Catch ex As Exception
                                cname = ""
                            End Try
                        Else
                            cname = ""
                        End If
                        If Not IsDBNull(ds.Tables(0).Rows(i)("LNAME")) Then
                            Try
                                ' The surname is appended to cname, so the full text depends on
                                ' both. If NAME is NULL, the result is " " followed by the
                                ' surname. If LNAME is NULL or fails to decode, the whole name
                                ' becomes empty.
                                clname = cname & " " & Decode(ds.Tables(0).Rows(i)("LNAME")).ToString
                            Catch ex As Exception
                                clname = ""
                            End Try
                        Else
                            clname = ""
                        End If

                        ' For example: "name surname (PID),house village-number". The PID stays in
                        ' the text even when the name is empty.
                        namePerson = clname & " (" & ds.Tables(0).Rows(i)("PID") & ")," & ds.Tables(0).Rows(i)("HOUSE") & " หมู่" & ds.Tables(0).Rows(i)("VILL")
                        Dim Latitude As String = CDbl(ds.Tables(0).Rows(i)("LATITUDE")).ToString("##0.000000")
                        Dim Longitude As String = CDbl(ds.Tables(0).Rows(i)("LONGITUDE")).ToString("##0.000000")
                        Dim IconFile As String = ""

                        ' NLEVEL_3 values "1" to "6" each pick an icon. Any other value leaves
                        ' IconFile empty, so the marker uses the base path alone.
                        Select Case ds.Tables(0).Rows(i)("NLEVEL_3")
                            Case "6"
                                IconFile = "red-man.png"
                            Case "5"
                                IconFile = "org-man.png"
                            Case "4"
                                IconFile = "yel-man.png"
                            Case "3"
                                IconFile = "grn-man.png"
                            Case "2"
                                IconFile = "wit-grn-man.png"
                            Case "1"
                                IconFile = "man.png"
                        End Select
                        ' Child markers have no name2, so they show a tooltip and an info window
                        ' but no permanent label.
                        .WriteLine(" { lat: " & Latitude & ", lng: " & Longitude & ", name: '" & JsText(namePerson) & "', iconss: iconBase + '" & IconFile & "' },")
                    Next
                End If
                .WriteLine(" ];")
                ' addMarker is declared after this loop but is still callable here, because
                ' JavaScript hoists function declarations.
                .WriteLine(" for (index in markers) addMarker(markers[index]);")
                .WriteLine(" function addMarker(data) {")
                .WriteLine(" var marker = new google.maps.Marker({")
                .WriteLine(" position: new google.maps.LatLng(data.lat, data.lng),")
                .WriteLine(" map: map,")
                .WriteLine(" title: data.name,")
                .WriteLine(" animation: google.maps.Animation.DROP,")
                .WriteLine(" icon: data.iconss")
                .WriteLine(" });")
                .WriteLine(" var label = document.createElement('DIV');")
                ' The InfoBox class comes from the local infobox.js. The label is filled only when
                ' name2 is present.
                .WriteLine(" if (data.name2) label.appendChild(document.createTextNode(data.name2));")
                .WriteLine(" var myOptions = {content: label,boxStyle: {border: '0px solid black',textAlign: 'left',fontSize: '10pt',width: '500px' }")
                .WriteLine(" ,disableAutoPan: true,pixelOffset: new google.maps.Size(-25, 0),position: new google.maps.LatLng(data.lat, data.lng),closeBoxURL: '',isHidden: false,pane: 'mapPane',enableEventPropagation: true};")
                .WriteLine(" var ibLabel = new InfoBox(myOptions);")
                .WriteLine(" ibLabel.open(map);")
                .WriteLine("  var content = document.createElement('DIV');")
                .WriteLine(" var title = document.createElement('DIV');")
                .WriteLine(" title.appendChild(document.createTextNode(data.name));")
                .WriteLine(" content.appendChild(title);")
                .WriteLine(" var streetview = document.createElement('DIV');")
                .WriteLine(" streetview.style.width = '200px';")
                .WriteLine("  streetview.style.height = '200px';")
                .WriteLine("  content.appendChild(streetview);")
                .WriteLine(" var infowindow = new google.maps.InfoWindow({")
                .WriteLine("  content: content")
                .WriteLine(" });")
                .WriteLine("  google.maps.event.addListener(marker, 'click', function() {")
                .WriteLine("  infowindow.open(map, marker);")
                .WriteLine(" });")
                ' The Street View panorama is attached to the window's div on the first domready
                ' event, when that div exists in the page. It is attached only once per marker.
                .WriteLine("   google.maps.event.addListenerOnce(infowindow, 'domready', function() {")
                .WriteLine("  var panorama = new google.maps.StreetViewPanorama(streetview, {")
                .WriteLine(" navigationControl: false,")
                .WriteLine(" enableCloseButton: false,")
                .WriteLine(" addressControl: false,")
                .WriteLine(" linksControl: false,")
                .WriteLine(" visible: true,")
                .WriteLine(" position: marker.getPosition()")
                .WriteLine("  });")
                .WriteLine(" });")
                .WriteLine(" }")
                ' The map has no fixed centre or zoom. fitBounds over every marker, including the
                ' hospital, sets the view.
                .WriteLine("  var bounds = new google.maps.LatLngBounds();")
                .WriteLine("  for (index in markers) {")
                .WriteLine(" var data = markers[index];")
                .WriteLine(" bounds.extend(new google.maps.LatLng(data.lat, data.lng));")
                .WriteLine(" }")
                .WriteLine(" map.fitBounds(bounds);")
                .WriteLine(" }")
                .WriteLine(" </script> ")
                .WriteLine(" </head> ")
                .WriteLine(" <body onload='initialize()'> ")
                .WriteLine("   <div id='map-canvas'></div> ")
                .WriteLine("</body>")
                .WriteLine("</html>")
            End With
        End Using
        ' The page is first written as .txt and only then copied to the .html name that the
        ' browser loads.
        File.Copy(Application.StartupPath & "\GIS\pingpong.txt", Application.StartupPath & "\GIS\pingpong.html")
        Try
            Dim addr As New StringBuilder
            addr.Append(Application.StartupPath & "\GIS\pingpong.html")
            ' The local file path is passed to Navigate. Any exception is shown in a message box
            ' titled with a connection hint.
            WebBrowser1.Navigate(addr.ToString)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Problem encountered please check internet connection!")
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The all-types option is checked only when all six type boxes are checked. The next five
    ''' handlers repeat this same test.
    ''' </summary>
    Private Sub chkType2_Click(sender As Object, e As EventArgs) Handles chkType2.Click
        If chkType2.Checked = False Or chkType3.Checked = False Or chkType4.Checked = False Or chkType5.Checked = False Or chkType6.Checked = False Or chkType1.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub

    Private Sub chkType3_Click(sender As Object, e As EventArgs) Handles chkType3.Click
        If chkType2.Checked = False Or chkType3.Checked = False Or chkType4.Checked = False Or chkType5.Checked = False Or chkType6.Checked = False Or chkType1.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub

    Private Sub chkType4_Click(sender As Object, e As EventArgs) Handles chkType4.Click
        If chkType2.Checked = False Or chkType3.Checked = False Or chkType4.Checked = False Or chkType5.Checked = False Or chkType6.Checked = False Or chkType1.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub

    Private Sub chkType5_Click(sender As Object, e As EventArgs) Handles chkType5.Click
        If chkType2.Checked = False Or chkType3.Checked = False Or chkType4.Checked = False Or chkType5.Checked = False Or chkType6.Checked = False Or chkType1.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub

    Private Sub chkType6_Click(sender As Object, e As EventArgs) Handles chkType6.Click
        If chkType2.Checked = False Or chkType3.Checked = False Or chkType4.Checked = False Or chkType5.Checked = False Or chkType6.Checked = False Or chkType1.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub

    Private Sub chkType1_Click(sender As Object, e As EventArgs) Handles chkType1.Click
        If chkType2.Checked = False Or chkType3.Checked = False Or chkType4.Checked = False Or chkType5.Checked = False Or chkType6.Checked = False Or chkType1.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Checking the all-types option checks every type box. Unchecking it leaves the boxes
    ''' unchanged.
    ''' </summary>
    Private Sub optTYPEALL_Click(sender As Object, e As EventArgs) Handles optTYPEALL.Click
        If optTYPEALL.Checked = True Then
            chkType2.Checked = True
            chkType3.Checked = True
            chkType4.Checked = True
            chkType5.Checked = True
            chkType6.Checked = True
            chkType1.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Renders Panel1 to web.png, then builds a one-row table whose four string columns hold the
    ''' title, the service unit name, the image path and the date range.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        If System.IO.File.Exists(Application.StartupPath & "\GIS\web.png") = True Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\web.png")
        End If
        ' The bitmap uses the panel's current size, so the saved image matches what is on screen.
        Dim bmp As New Bitmap(Panel1.Width, Panel1.Height)
        Panel1.DrawToBitmap(bmp, Panel1.ClientRectangle)
        bmp.Save(Application.StartupPath & "\GIS\web.png", System.Drawing.Imaging.ImageFormat.Png)

        Dim dt As New DataTable
        dt.Clear()

        Dim Column1 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim Column2 As New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim Column3 As New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim Column4 As New DataColumn("FIELD4", System.Type.GetType("System.String"))
        dt.Columns.Add(Column1)
        dt.Columns.Add(Column2)
        dt.Columns.Add(Column3)
        dt.Columns.Add(Column4)
        ' dsRpt is a form field that is reused on every print. Clearing it keeps the new table at
        ' index 0.
        dsRpt.Tables.Clear()
        Dim Row As DataRow
        Row = dt.NewRow
        ' If no age option is checked, FIELD1 stays null.
        If optYear1.Checked = True Then
            Row.Item("FIELD1") = "แผนที่แสดงการติดตามภาวะโภชนาการในเด็ก 0 - 2 ปี"
        ElseIf optYear2.Checked = True Then
            Row.Item("FIELD1") = "แผนที่แสดงการติดตามภาวะโภชนาการในเด็ก 3 - 5 ปี"
        ElseIf optYear3.Checked = True Then
            Row.Item("FIELD1") = "แผนที่แสดงการติดตามภาวะโภชนาการในเด็ก 0 - 5 ปี"
        End If
        ' Expands the abbreviation in vHname to its full form.
        Row.Item("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
        Row.Item("FIELD3") = Application.StartupPath & "\GIS\web.png"
        Row.Item("FIELD4") = "(ประมวลผลตั้งแต่วันที่ " & pDateStart & " ถึงวันที่ " & pDateEnd & ")"
        dt.Rows.Add(Row)
        dsRpt.Tables.Add(dt)


        Dim fReport As New frmReportView()
        Dim paramRateID As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        fReport.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptWeb.rdlc"
        fReport.ReportViewer1.LocalReport.DataSources.Clear()

        ' External images must be enabled for the report to load web.png from the file path in
        ' FIELD3.
        fReport.ReportViewer1.LocalReport.EnableExternalImages = True

        ' The report reads its data through a data source named "DataSet20F". This name must match
        ' the dataset name in rptWeb.rdlc.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        fReport.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1", the report is set up but not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            fReport.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Holds the single report table and lives as long as the form, shared between prints.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()

    Private Function JsText(ByVal value As Object) As String
        Dim s As String = If(value Is Nothing OrElse IsDBNull(value), "", value.ToString())
        Dim sb As New StringBuilder(s.Length)
        For Each c As Char In s
            If Char.IsLetterOrDigit(c) OrElse c = " "c OrElse c = "."c OrElse c = ","c OrElse c = "("c OrElse c = ")"c OrElse c = "-"c Then
                sb.Append(c)
            Else
                sb.Append("\u").Append(AscW(c).ToString("x4"))
            End If
        Next
        Return sb.ToString()
    End Function


End Class
