' Draws a Google map of palliative-care patients in an embedded browser and can print a snapshot
' of it as a report. The village list is filled when the form loads. The add button first takes
' the next API key from l_api_key and then runs showGIS. showGIS writes a complete HTML page, with
' the data embedded as JavaScript arrays, into the GIS folder and points WebBrowser1 at it. The
' page can show a village boundary polygon, village-centre markers, a hospital marker, and patient
' pins coloured by whether they had a qualifying visit in the chosen date range. The print button
' captures Panel1 to an image file and feeds its path to an RDLC report.
Imports System.Text
Imports System.IO
Imports Microsoft.Reporting.WinForms
Public Class frmPalliativeVisitGIS
    ''' <summary>
    ''' Holds the key picked by Set_API_KEY, and it is placed into the Maps script URL by showGIS.
    ''' It keeps its last value when no key can be found, and it starts as an empty string.
    ''' </summary>
    Private tmpAPI_KEY As String = ""
    ''' <summary>
    ''' Report data for the print button. Its table list is cleared before each print, so Tables(0)
    ''' is always the newest table.
    ''' </summary>
    Dim dsRpt As DataSet = New DataSet
    Dim dsRpt3 As DataSet = New DataSet

    ''' <summary>
    ''' Declared As Object, so Name and Value are late-bound. The same instance is reused and given
    ''' new values on every print.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource

    ''' <summary>
    ''' Fills the village combo. TV is province, amphur, tambol and village codes joined together,
    ''' the same shape that showGIS builds from m_home and compares to n_village_gis.VILLAGE.
    ''' </summary>
    Private Sub frmPalliativeVisitGIS_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.PROVINCE_ID,A.AMPHUR_ID,A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        ' With no area rows the combo stays unbound, and SelectedValue is then Nothing when the
        ' village filter is used.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With

        End If
        ' Starts with both patient groups shown, which matches the state the click handlers keep
        ' for optTYPEALL.
        optTYPEALL.Checked = True
        chkType3.Checked = True
        chkType1.Checked = True
    End Sub

    ''' <summary>
    ''' Rotates through the keys in l_api_key. The first key with STATUS '0' is marked '1', so the
    ''' next call takes a different key. When every key is used, all keys are reset to '0' and the
    ''' first one is taken again. For example, with keys K1 and K2, calls return K1, K2, K1, K2.
    ''' </summary>
    Private Sub Set_API_KEY()
        Dim dsAPI As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
        If dsAPI.Tables(0).Rows.Count > 0 Then
            tmpAPI_KEY = dsAPI.Tables(0).Rows(0).Item("API_KEY")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & tmpAPI_KEY & "'")
        Else
            ' Only reached when no unused key remains. If the table is empty, the second lookup
            ' also finds nothing and tmpAPI_KEY is left unchanged.
            ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("l_api_key", "STATUS = '0'")
            dsAPI = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
            If dsAPI.Tables(0).Rows.Count > 0 Then
                tmpAPI_KEY = dsAPI.Tables(0).Rows(0).Item("API_KEY")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & tmpAPI_KEY & "'")
            End If
        End If
    End Sub

    ''' <summary>
    ''' optTYPEALL stays checked only while both type boxes are ticked. Unticking either box clears
    ''' it.
    ''' </summary>
    Private Sub chkType3_Click(sender As Object, e As EventArgs) Handles chkType3.Click
        If chkType3.Checked = False Or chkType1.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub
    Private Sub chkType1_Click(sender As Object, e As EventArgs) Handles chkType1.Click
        If chkType3.Checked = False Or chkType1.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Selecting the show-all option ticks both groups, so showGIS queries both the visited and
    ''' not-visited patients.
    ''' </summary>
    Private Sub optTYPEALL_Click(sender As Object, e As EventArgs) Handles optTYPEALL.Click
        If optTYPEALL.Checked = True Then
            chkType3.Checked = True
            chkType1.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The key must be set before showGIS, because the generated page embeds tmpAPI_KEY in its
    ''' script tag.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Call Set_API_KEY()
        showGIS()

    End Sub
    ''' <summary>
    ''' Prepares text for a single-quoted JavaScript string that later becomes a marker title or
    ''' innerHTML. HTML-encoding first keeps markup as literal text, so "&lt;b&gt;" is shown as
    ''' "&amp;lt;b&amp;gt;". Backslashes are doubled before the other escapes, so the backslashes
    ''' those escapes add are not doubled again: "a\b" becomes "a\\b". CR, LF and U+2028/U+2029 are
    ''' escaped because a raw line break would end the string literal. A Nothing value becomes an
    ''' empty string.
    ''' </summary>
    Private Shared Function JsText(ByVal value As String) As String
        Dim encoded As String = System.Net.WebUtility.HtmlEncode(If(value, ""))
        Return encoded.Replace("\", "\\").Replace("'", "\'").Replace(vbCr, "\r").Replace(vbLf, "\n").Replace(ChrW(&H2028), "\u2028").Replace(ChrW(&H2029), "\u2029")
    End Function

    ''' <summary>
    ''' Rebuilds the whole map page on every call. The page is written to pingpong.txt, copied to
    ''' pingpong.html, and that file is opened in WebBrowser1. The checkboxes decide which parts are
    ''' emitted, and the date pickers bound the visit window.
    ''' </summary>
    Public Sub showGIS()
        Cursor.Current = Cursors.WaitCursor
        Dim vCondition As String = ""
        Dim vConditionV As String = ""

        If chkVill.Checked = True Then
            ' Filters patients by their home's joined location code, with missing parts treated as
            ' '00', against the TV value of the chosen village.
            vConditionV = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & cboVillage.SelectedValue & "'"
        Else
            vConditionV = ""
        End If


        ' Both files are removed first. File.Copy at the end has no overwrite flag and would throw
        ' if pingpong.html already existed.
        If IO.File.Exists(Application.StartupPath & "\GIS\pingpong.txt") Then IO.File.Delete(Application.StartupPath & "\GIS\pingpong.txt")
        If IO.File.Exists(Application.StartupPath & "\GIS\pingpong.html") Then IO.File.Delete(Application.StartupPath & "\GIS\pingpong.html")
        Using writer As System.IO.StreamWriter = New System.IO.StreamWriter(Application.StartupPath & "\GIS\pingpong.txt", False)
            writer.WriteLine("<html>")
            writer.WriteLine("<head>")
            writer.WriteLine("<meta name='viewport' content='initial-scale=1.0, user-scalable=no' />")
            writer.WriteLine("<meta http-equiv='content-type' content='text/html; charset=UTF-8'/>")
            writer.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
            writer.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")
            writer.WriteLine("<title>Google Maps JavaScript API v3 Example: Markers, Info Window and StreetView</title> ")
            writer.WriteLine("<link href='http://code.google.com/apis/maps/documentation/javascript/examples/default.css' rel='stylesheet' type='text/css' /> ")
            writer.WriteLine("<script type='text/javascript' src='https://maps.googleapis.com/maps/api/js?key=" & tmpAPI_KEY & "&sensor=true'></script>")
            ' infobox.js and the icon folder are local files referenced by their disk path with
            ' forward slashes. The page therefore only works when opened from this machine's
            ' startup folder.
            writer.WriteLine("<script type='text/javascript' src='" & Application.StartupPath.ToString().Replace("\", "/") & "/GIS/js/infobox.js'></script>")
            writer.WriteLine("<script type='text/javascript'>")
            writer.WriteLine("  function initialize() {")
            writer.WriteLine("      var map = new google.maps.Map(document.getElementById('map-canvas'), {")
            writer.WriteLine(" mapTypeId: google.maps.MapTypeId.ROADMAP,")
            writer.WriteLine("streetViewControl: true")
            writer.WriteLine(" });")
            writer.WriteLine("  var iconBase = '" & Application.StartupPath.ToString().Replace("\", "/") & "/GIS/images/';")
            ' Boundary points are rows with CENTER other than '1', read in numeric ROWID order
            ' (ROWID+0), so the polygon vertices keep their stored sequence.
            If chkArea.Checked = True Then
                writer.WriteLine("  var newarkcoords = [")
                Dim dsVill As DataSet
                If chkVill.Checked = True Then
                    dsVill = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' AND VILLAGE = '" & cboVillage.SelectedValue & "' ORDER BY ROWID+0  ")
                Else
                    dsVill = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' ORDER BY ROWID+0  ")
                End If
                If dsVill.Tables(0).Rows.Count > 0 Then
                    For p = 0 To dsVill.Tables(0).Rows.Count - 1
                        ' Only the final point has no trailing comma, so the array literal is
                        ' closed cleanly. With no rows the array is empty and the polygon has no
                        ' path.
                        If p < dsVill.Tables(0).Rows.Count - 1 Then
                            writer.WriteLine(" { Longitude: " & dsVill.Tables(0).Rows(p).Item("LONGITUDE") & "," & " Latitude: " & dsVill.Tables(0).Rows(p).Item("LATITUDE") & " },")
                        Else
                            writer.WriteLine(" { Longitude: " & dsVill.Tables(0).Rows(p).Item("LONGITUDE") & "," & " Latitude: " & dsVill.Tables(0).Rows(p).Item("LATITUDE") & " }")
                        End If


                    Next
                End If
                writer.WriteLine(" ];")
                writer.WriteLine("var NewarkHighlight;")
                writer.WriteLine(" var mNewarkCoords = new Array;")
                writer.WriteLine("  for (var i = 0; i < newarkcoords.length; i++) {")
                writer.WriteLine(" mNewarkCoords[i] = new google.maps.LatLng(newarkcoords[i].Latitude, newarkcoords[i].Longitude);")
                writer.WriteLine(" }")
                writer.WriteLine(" NewarkHighlight = new google.maps.Polygon({")
                writer.WriteLine(" paths: mNewarkCoords,")
                writer.WriteLine(" strokeColor: '#99cc33',")
                writer.WriteLine("  strokeOpacity: 0.8,")
                writer.WriteLine(" strokeWeight: 2,")
                writer.WriteLine("  fillColor: '#99cc33',")
                writer.WriteLine("  fillOpacity: 0.25")
                writer.WriteLine("   });")
                writer.WriteLine("  NewarkHighlight.setMap(map);")
            End If
            writer.WriteLine("  var markers = [")
            ' Centre rows carry a joined location code in VILLAGE. Characters 1–6 are the address
            ' code used for the name lookup, and characters 7–8 are the village number. For
            ' example, 12345603 gives address 123456 and village 03, which CInt then shows as 3.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE,SUBSTR(VILLAGE,7,2) AS VILLAGE,SUBSTR(VILLAGE,1,6) AS ADDRESS", "n_village_gis", " WHERE CENTER = '1' ORDER BY ROWID+0  ")
            If ds.Tables(0).Rows.Count > 0 Then
                For k = 0 To ds.Tables(0).Rows.Count - 1
                    Dim vLat As String = ds.Tables(0).Rows(k).Item("LATITUDE")
                    Dim vLong As String = ds.Tables(0).Rows(k).Item("LONGITUDE")
                    Dim vAddress As String = "หมู่ " & CInt(ds.Tables(0).Rows(k).Item("VILLAGE")).ToString("0") & ClsBusiness.Lc_Business.SELECT_NAME_TAMBON_ADDRESS(ds.Tables(0).Rows(k).Item("ADDRESS"))
                    ' Centre markers set name2 as well as name. In the page, name2 becomes the
                    ' always-open InfoBox label and name becomes the hover title.
                    writer.WriteLine(" { lat: " & vLat & ", lng: " & vLong & ", name: '" & JsText(vAddress) & "',name2: '" & JsText(vAddress) & "', iconss: iconBase + '' },")
                Next
            End If
            ' Adds the hospital marker only when both coordinates are non-empty. It is rounded to
            ' six decimals like the patient pins.
            If pLatitude <> "" And pLongitude <> "" Then
                writer.WriteLine(" { lat: " & CDbl(pLatitude).ToString("##0.000000") & ", lng: " & CDbl(pLongitude).ToString("##0.000000") & ",  name2: '" & JsText(vHname) & "', name: '" & JsText(vHname) & "', iconss: iconBase + 'hospitals.png' },")
            End If
            If chkType1.Checked = True Then

                ' Green pins: active patients (STATUS_AF '1', SCORE at most 30, with coordinates)
                ' who have at least one service row with COMSERVICE starting '1A0' and STATUS_AF
                ' not '8' within the date window. Each picker's year is taken as text and reduced
                ' by 543, then joined to its MMdd. For example, 25670315 gives 2567 − 543 = 2024
                ' and compares DATE_SERV with 20240315. GROUP BY keeps one pin per PID.
                Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,LNAME,NAME,LATITUDE,LONGITUDE,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILL", "n_palliative A JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID) ", " WHERE A.STATUS_AF = '1' AND SCORE <= 30 AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '') " & vConditionV & "  AND A.PID IN(SELECT PID FROM m_community_service WHERE STATUS_AF <> '8'  AND (DATE_SERV >= " & (CStr(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (CStr(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND COMSERVICE LIKE '1A0%' ) GROUP BY A.PID  ORDER BY NAME,LNAME ")
                If ds2.Tables(0).Rows.Count > 0 Then
                    For k = 0 To ds2.Tables(0).Rows.Count - 1

                        Dim vPrename2 As String = ""
                        Dim vName2 As String = ""
                        Dim vNameLname2 As String = ""
                        Dim vAddress2 As String = ""
                        ' A NULL prename becomes Nothing, which joins as empty text, so the name
                        ' simply has no prefix.
                        If Not IsDBNull(ds2.Tables(0).Rows(k).Item("PRENAME")) Then
                            vPrename2 = ds2.Tables(0).Rows(k).Item("PRENAME").ToString
                            vPrename2 = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(vPrename2)
                        Else
                            vPrename2 = Nothing
                        End If
                        ' A failing Decode empties only this part. If LNAME is NULL or fails to
                        ' decode, the whole name becomes empty even when NAME decoded, because
                        ' vNameLname2 is the only value used afterwards.
                        If Not IsDBNull(ds2.Tables(0).Rows(k).Item("NAME")) Then
                            Try
                                vName2 = vPrename2 & Decode(ds2.Tables(0).Rows(k).Item("NAME")).ToString
                            Catch ex As Exception
                                vName2 = ""
                            End Try
                        Else
                            vName2 = ""
                        End If
                        If Not IsDBNull(ds2.Tables(0).Rows(k).Item("LNAME")) Then
                            Try
                                vNameLname2 = vName2 & " " & Decode(ds2.Tables(0).Rows(k).Item("LNAME")).ToString
                            Catch ex As Exception
                                vNameLname2 = ""
                            End Try
                        Else
                            vNameLname2 = ""
                        End If
                        ' Label text is the name, the PID in brackets, the house number and the
                        ' village number.
                        vAddress2 = vNameLname2 & " (" & ds2.Tables(0).Rows(k).Item("PID") & ")," & ds2.Tables(0).Rows(k).Item("HOUSE") & " หมู่" & ds2.Tables(0).Rows(k).Item("VILL")

                        ' Coordinates are parsed as numbers and rewritten with six decimals, so a
                        ' malformed stored value throws here and stops the page build.
                        Dim vLat2 As String = (CDbl(ds2.Tables(0).Rows(k).Item("LATITUDE"))).ToString("##0.000000")
                        Dim vLong2 As String = (CDbl(ds2.Tables(0).Rows(k).Item("LONGITUDE"))).ToString("##0.000000")
                        Dim vFlag2 As String = ""
                        vFlag2 = "grn-pushpin.png"
                        ' Patient entries have no name2, so data.name2 is undefined for them in
                        ' addMarker's InfoBox.
                        writer.WriteLine(" { lat: " & vLat2 & ", lng: " & vLong2 & ", name: '" & JsText(vAddress2) & "', iconss: iconBase + '" & vFlag2 & "' },")

                    Next
                End If
            End If
            If chkType3.Checked = True Then

                ' Red pins use the same filters as the green query but with NOT IN on the visit
                ' subquery. The two groups never overlap, and together they cover every active
                ' patient with coordinates.
                Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,LNAME,NAME,LATITUDE,LONGITUDE,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILL", "n_palliative A JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID) ", " WHERE A.STATUS_AF = '1' AND SCORE <= 30 AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '') " & vConditionV & "  AND A.PID NOT IN(SELECT PID FROM m_community_service WHERE STATUS_AF <> '8'  AND (DATE_SERV >= " & (CStr(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (CStr(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND COMSERVICE LIKE '1A0%')  GROUP BY A.PID  ORDER BY NAME,LNAME ")
                If ds2.Tables(0).Rows.Count > 0 Then

                    For k = 0 To ds2.Tables(0).Rows.Count - 1

                        Dim vPrename2 As String = ""
                        Dim vName2 As String = ""
                        Dim vNameLname2 As String = ""
                        Dim vAddress2 As String = ""
                        If Not IsDBNull(ds2.Tables(0).Rows(k).Item("PRENAME")) Then
                            vPrename2 = ds2.Tables(0).Rows(k).Item("PRENAME").ToString
                            vPrename2 = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(vPrename2)
                        Else
                            vPrename2 = Nothing
                        End If
                        If Not IsDBNull(ds2.Tables(0).Rows(k).Item("NAME")) Then
                            Try
                                vName2 = vPrename2 & Decode(ds2.Tables(0).Rows(k).Item("NAME")).ToString
                            Catch ex As Exception
                                vName2 = ""
                            End Try
                        Else
                            vName2 = ""
                        End If
                        If Not IsDBNull(ds2.Tables(0).Rows(k).Item("LNAME")) Then
                            Try
                                vNameLname2 = vName2 & " " & Decode(ds2.Tables(0).Rows(k).Item("LNAME")).ToString
                            Catch ex As Exception
                                vNameLname2 = ""
                            End Try
                        Else
                            vNameLname2 = ""
                        End If
                        vAddress2 = vNameLname2 & " (" & ds2.Tables(0).Rows(k).Item("PID") & ")," & ds2.Tables(0).Rows(k).Item("HOUSE") & " หมู่" & ds2.Tables(0).Rows(k).Item("VILL")

                        Dim vLat2 As String = (CDbl(ds2.Tables(0).Rows(k).Item("LATITUDE"))).ToString("##0.000000")
                        Dim vLong2 As String = (CDbl(ds2.Tables(0).Rows(k).Item("LONGITUDE"))).ToString("##0.000000")
                        Dim vFlag2 As String = ""
                        vFlag2 = "red-pushpin.png"
                        writer.WriteLine(" { lat: " & vLat2 & ", lng: " & vLong2 & ", name: '" & JsText(vAddress2) & "', iconss: iconBase + '" & vFlag2 & "' },")

                    Next
                End If
            End If
            writer.WriteLine(" ];")
            ' The for-in loop calls addMarker before its declaration. This works because the
            ' declaration is hoisted within initialize.
            writer.WriteLine(" for (index in markers) addMarker(markers[index]);")
            writer.WriteLine(" function addMarker(data) {")
            writer.WriteLine(" var marker = new google.maps.Marker({")
            writer.WriteLine(" position: new google.maps.LatLng(data.lat, data.lng),")
            writer.WriteLine(" map: map,")
            writer.WriteLine(" title: data.name,")
            writer.WriteLine(" animation: google.maps.Animation.DROP,")
            writer.WriteLine(" icon: data.iconss")
            writer.WriteLine(" });")
            ' Each marker also gets an InfoBox opened at once on the map pane, so the label shows
            ' without a click. Panning is disabled so many labels do not move the map.
            writer.WriteLine(" var myOptions = {content: data.name2,boxStyle: {border: '0px solid black',textAlign: 'left',fontSize: '10pt',width: '500px' }")
            writer.WriteLine(" ,disableAutoPan: true,pixelOffset: new google.maps.Size(-25, 0),position: new google.maps.LatLng(data.lat, data.lng),closeBoxURL: '',isHidden: false,pane: 'mapPane',enableEventPropagation: true};")
            writer.WriteLine(" var ibLabel = new InfoBox(myOptions);")
            writer.WriteLine(" ibLabel.open(map);")
            writer.WriteLine("  var content = document.createElement('DIV');")
            writer.WriteLine(" var title = document.createElement('DIV');")
            writer.WriteLine(" title.innerHTML = data.name;")
            writer.WriteLine(" content.appendChild(title);")
            writer.WriteLine(" var streetview = document.createElement('DIV');")
            writer.WriteLine(" streetview.style.width = '200px';")
            writer.WriteLine("  streetview.style.height = '200px';")
            writer.WriteLine("  content.appendChild(streetview);")
            writer.WriteLine(" var infowindow = new google.maps.InfoWindow({")
            writer.WriteLine("  content: content")
            writer.WriteLine(" });")
            writer.WriteLine("  google.maps.event.addListener(marker, 'click', function() {")
            writer.WriteLine("  infowindow.open(map, marker);")
            writer.WriteLine(" });")
            ' The Street View panorama needs its div to be in the DOM, so it is built once, on the
            ' info window's first domready, at the marker's position.
            writer.WriteLine("   google.maps.event.addListenerOnce(infowindow, 'domready', function() {")
            writer.WriteLine("  var panorama = new google.maps.StreetViewPanorama(streetview, {")
            writer.WriteLine(" navigationControl: false,")
            writer.WriteLine(" enableCloseButton: false,")
            writer.WriteLine(" addressControl: false,")
            writer.WriteLine(" linksControl: false,")
            writer.WriteLine(" visible: true,")
            writer.WriteLine(" position: marker.getPosition()")
            writer.WriteLine("  });")
            writer.WriteLine(" });")
            writer.WriteLine(" }")
            ' The view is fitted to the markers only; polygon points are not added to the bounds.
            ' With no markers the bounds stay empty.
            writer.WriteLine("  var bounds = new google.maps.LatLngBounds();")
            writer.WriteLine("  for (index in markers) {")
            writer.WriteLine(" var data = markers[index];")
            writer.WriteLine(" bounds.extend(new google.maps.LatLng(data.lat, data.lng));")
            writer.WriteLine(" }")
            writer.WriteLine(" map.fitBounds(bounds);")
            writer.WriteLine(" }")
            writer.WriteLine(" </script> ")
            writer.WriteLine(" </head> ")
            writer.WriteLine(" <body onload='initialize()'> ")
            writer.WriteLine("   <div id='map-canvas'></div> ")
            writer.WriteLine("</body>")
            writer.WriteLine("</html>")
        End Using
        ' The page is written as .txt and then copied to .html. Deleting both files earlier is
        ' what allows this copy to succeed.
        File.Copy(Application.StartupPath & "\GIS\pingpong.txt", Application.StartupPath & "\GIS\pingpong.html")
        Try
            Dim source As New StringBuilder
            source.Append(Application.StartupPath & "\GIS\pingpong.html")
            ' Navigate receives a plain file path. Script or map loading problems inside the page
            ' do not raise here, so the message box only covers failures of the Navigate call
            ' itself.
            WebBrowser1.Navigate(source.ToString()) ''Put html file path here
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Problem encountered please check internet connection!")
        End Try

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Prints whatever Panel1 currently shows, so showGIS and the page load should have finished
    ''' first, or the captured map may be blank or stale.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        ' Any earlier web.png is deleted before the new capture is saved in its place.
        If IO.File.Exists(Application.StartupPath & "\GIS\web.png") Then IO.File.Delete(Application.StartupPath & "\GIS\web.png")
        ' DrawToBitmap captures at the panel's client size, and the result is saved to a fixed
        ' path that the report later loads by name.
        Dim bmp As New Bitmap(Panel1.Width, Panel1.Height)
        Panel1.DrawToBitmap(bmp, Panel1.ClientRectangle)

        bmp.Save(Application.StartupPath & "\GIS\web.png", System.Drawing.Imaging.ImageFormat.Png)

        Dim myDataTable As DataTable = New DataTable
        Dim myDataColumn As DataColumn
        Dim myDataRow As DataRow
        myDataTable.Clear()
        ' Create new DataColumn, set DataType, ColumnName and add to DataTable.      
        myDataColumn = New DataColumn("FIELD1")
        myDataColumn.DataType = System.Type.GetType("System.String")
        Dim myDataColumn2 As DataColumn = New DataColumn("FIELD2")
        myDataColumn2.DataType = System.Type.GetType("System.String")
        Dim myDataColumn3 As DataColumn = New DataColumn("FIELD3")
        myDataColumn3.DataType = System.Type.GetType("System.String")
        Dim myDataColumn4 As DataColumn = New DataColumn("FIELD4")
        myDataColumn4.DataType = System.Type.GetType("System.String")


        myDataTable.Columns.Add(myDataColumn)
        myDataTable.Columns.Add(myDataColumn2)
        myDataTable.Columns.Add(myDataColumn3)
        myDataTable.Columns.Add(myDataColumn4)

        ' Clearing first keeps dsRpt.Tables(0) pointing at the table built in this call rather
        ' than at one from an earlier print.
        dsRpt.Tables.Clear()

        myDataRow = myDataTable.NewRow()
        myDataRow("FIELD1") = "แผนที่แสดงการเยี่ยมบ้านผู้พิการ "
        ' vHname has one Thai substring swapped for another before it is shown as the unit line.
        myDataRow("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
        ' FIELD3 carries the image's file path rather than image bytes, which is why external
        ' images are enabled on the local report below.
        myDataRow("FIELD3") = Application.StartupPath & "\GIS\web.png"
        myDataRow("FIELD4") = ""


        myDataTable.Rows.Add(myDataRow)


        dsRpt.Tables.Add(myDataTable)

        Dim ReportView As New frmReportView
        Dim RateReport As New ReportParameter("RateId")
        ReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptWeb.rdlc"
        ReportView.ReportViewer1.LocalReport.DataSources.Clear()
        ' Prepare the ReportDataSource
        ReportView.ReportViewer1.LocalReport.EnableExternalImages = True
        ' The name must match the dataset name inside rptWeb.rdlc, or the report finds no data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        ReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1" the report is prepared but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            ReportView.ShowDialog()
        End If
    End Sub

End Class
