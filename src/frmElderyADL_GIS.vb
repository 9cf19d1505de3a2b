' Builds and shows a map page of elderly people grouped by dependency level for the chosen
' filters, and prints a snapshot of it as a report. On load the form fills the village and
' provider lists and shows when the data were last processed. Clicking cmdAdd picks an API key
' with Set_API_KEY and then calls showGIS, which queries the database, writes an HTML page with
' Google Maps script into the GIS folder under the startup path and loads it in WebBrowser1.
' Choosing a provider refills cboVHID with that provider's people, and showGIS reads that list as
' a filter. cmdPrintReport1 captures Panel1 to an image and passes its path to a local report.
Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports System.Data
Imports Microsoft.Reporting.WinForms
Imports System.Security.Principal
Imports System.Reflection.Emit
Imports System.Data.OleDb
Imports System.Globalization

''' <summary>
''' Query filters and the map script are built by joining text, with SqlValue and JsString applied
''' to values from controls and to names before they are embedded.
''' </summary>
Public Class frmElderyADL_GIS
    ''' <summary>
    ''' Set by Set_API_KEY and read by showGIS for the Maps script URL, so it stays empty until
    ''' cmdAdd has run Set_API_KEY.
    ''' </summary>
    Dim tmpAPI_KEY As String = ""

    ''' <summary>
    ''' Prepares a value for a single-quoted SQL literal by doubling backslashes and single quotes,
    ''' so O'Neil becomes O''Neil. Doubling the backslash matters where the server treats backslash
    ''' as an escape. Convert.ToString turns Nothing into an empty string, so a missing selection
    ''' compares against ''.
    ''' </summary>
    Private Function SqlValue(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function

    Private Function JsString(ByVal value As Object) As String
        Dim sb As New StringBuilder()
        For Each ch As Char In Convert.ToString(value)
            Dim code As Integer = AscW(ch)
            ' U+2028 and U+2029 are escaped because older JavaScript engines treat them as line
            ' breaks, which would end the string literal.
            If code < 32 OrElse ch = "'"c OrElse ch = """"c OrElse ch = "\"c OrElse ch = "<"c OrElse ch = ">"c OrElse ch = "&"c OrElse code = &H2028 OrElse code = &H2029 Then
                sb.Append("\u").Append(code.ToString("x4"))
            Else
                sb.Append(ch)
            End If
        Next
        Return sb.ToString()
    End Function

    Private Sub frmElderyADL_GIS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' TV joins the province, amphur, tambol and village codes in the same layout that showGIS
        ' builds from m_home, so the selected value can be compared directly. The join to l_cat
        ' keeps only tambols present there.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.PROVINCE_ID,A.AMPHUR_ID,A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        ' On an empty result the combo stays unbound and its SelectedValue stays Nothing, which
        ' SqlValue turns into ''.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If


        ' Lists active providers that have at least one n_vhid row. GROUP BY A.PROVIDER gives one
        ' entry per provider even when several n_vhid rows match.
        Dim dsx As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PROVIDER,CONCAT(C.PRENAME,NAME,' ',LNAME) AS PROVIDER_NAME", " m_provider A JOIN  n_vhid B ON(A.PROVIDER = B.PROVIDER) JOIN l_prename C ON(A.PRENAME = C.PRENAME_CODE) ", " WHERE A.STATUS_AF = '1' GROUP BY A.PROVIDER ORDER BY A.PROVIDERTYPE  ")
        If dsx.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = dsx.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = 0

            End With
        End If

        ShowUpdate()
    End Sub

    ''' <summary>
    ''' Reads the l_reports row with ROWID 20 and shows its last processing time in the title and
    ''' its period in the two date pickers, which cmdPrintReport1 later prints. IFNULL turns missing
    ''' values into empty text, so an empty D_UPDATE means nothing has been processed yet.
    ''' </summary>
    Private Sub ShowUpdate()
        Me.Text = "แผนที่แสดงผลผู้สูงอายุแยกตามกลุ่มศักยภาพ"
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '20' ")
        If ds.Tables(0).Rows.Count > 0 Then
            If ds.Tables(0).Rows(0)("D_UPDATE") <> "" Then
                Dim xs As String = ds.Tables(0).Rows(0)("D_UPDATE")
                ' D_UPDATE must hold 14 digits: year, month, day, hour, minute and second. The
                ' first four characters get 543 added, so 2024 becomes 2567. The other ten are
                ' appended, and the result is parsed with the current culture and shown as day,
                ' short month, year and time. A shorter value makes Substring throw.
                Me.Text = Me.Text & " (ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((CDbl(xs.ToString.Substring(0, 4)) + 543) & xs.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                ' DATE_START and DATE_END get the same year shift but use only eight characters
                ' (year, month, day). They are read only when D_UPDATE is not empty.
                Me.DateTimePicker1.Value = Date.ParseExact((CDbl(ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                Me.DateTimePicker2.Value = Date.ParseExact((CDbl(ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            Else
                Me.Text = Me.Text & " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rotates through the keys in l_api_key, where STATUS '0' means not yet used in this cycle and
    ''' '1' means used. One unused key is taken and marked used. When none is left, every key is
    ''' reset to '0' and one is taken again, so repeated calls spread requests across the stored
    ''' keys. If the table is empty, tmpAPI_KEY keeps its previous value.
    ''' </summary>
    Private Sub Set_API_KEY()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
        If ds.Tables(0).Rows.Count > 0 Then
            tmpAPI_KEY = ds.Tables(0).Rows(0)("API_KEY")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & SqlValue(tmpAPI_KEY) & "'")
        Else
            ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("l_api_key", "STATUS = '0'")
            Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
            If ds1.Tables(0).Rows.Count > 0 Then
                tmpAPI_KEY = ds1.Tables(0).Rows(0)("API_KEY")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & SqlValue(tmpAPI_KEY) & "'")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Builds the WHERE fragments from the check boxes, deletes the previous page files, writes the
    ''' page, copies it and navigates to it. The page draws an optional area polygon and then one
    ''' marker list holding village centers, the hospital and each matching person. It finishes by
    ''' fitting the map to all markers.
    ''' </summary>
    Public Sub showGIS()
        Cursor.Current = Cursors.WaitCursor

        Dim tmpCon As String = ""
        Dim tmpCon1 As String = ""
        Dim tmpCon2 As String = ""
        Dim tmpCon3 As String = ""


        ' Any missing code part becomes '00', so the built code keeps the same layout as the TV
        ' values in cboVillage.
        If chkVill.Checked = True Then
            tmpCon1 = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & SqlValue(cboVillage.SelectedValue) & "'"
        Else
            tmpCon1 = ""
        End If

        tmpCon2 = ""
        tmpCon3 = ""


        ' D is LEFT JOINed, so a filter on D.VHID or D.PROVIDER drops homes with no n_vhid match.
        ' When the box is unchecked the fragment is a single space. cboVHID and txtPROVIDER are
        ' filled by cboPROVIDER_SelectionChangeCommitted.
        If chkVHID.Checked = True Then
            tmpCon2 = " AND D.VHID = '" & SqlValue(cboVHID.SelectedValue) & "'"
        Else
            tmpCon2 = " "
        End If

        If CheckBox1.Checked = True Then
            tmpCon3 = " AND D.PROVIDER = '" & SqlValue(txtPROVIDER.Text) & "'"
        Else
            tmpCon3 = " "
        End If

        ' Maps the three level boxes to a DEPENDENT filter; for example, boxes 1 and 2 give
        ' DEPENDENT 1 or 2. Only six combinations are handled. With boxes 1 and 3 but not 2, or
        ' with none checked, cirgroup stays empty and no FUNCTIONAL_TEST, DEPENDENT or STATUS_RPT
        ' condition is added.
        Dim cirgroup As String = ""
        If chkType1.Checked = True And chkType2.Checked = False And chkType3.Checked = False Then
            cirgroup = " AND FUNCTIONAL_TEST = '01' AND DEPENDENT = '1'  AND STATUS_RPT = '1'"
        ElseIf chkType1.Checked = True And chkType2.Checked = True And chkType3.Checked = False Then
            cirgroup = "  AND  FUNCTIONAL_TEST = '01' AND (DEPENDENT = '1' OR DEPENDENT = '2')  AND STATUS_RPT = '1' "
        ElseIf chkType1.Checked = True And chkType2.Checked = True And chkType3.Checked = True Then
            cirgroup = "  AND  FUNCTIONAL_TEST = '01' AND (DEPENDENT = '1' OR DEPENDENT = '2' OR DEPENDENT = '3')  AND STATUS_RPT = '1' "
        ElseIf chkType1.Checked = False And chkType2.Checked = True And chkType3.Checked = False Then
            cirgroup = "  AND  FUNCTIONAL_TEST = '01' AND (DEPENDENT = '2')  AND STATUS_RPT = '1' "
        ElseIf chkType1.Checked = False And chkType2.Checked = True And chkType3.Checked = True Then
            cirgroup = "  AND  FUNCTIONAL_TEST = '01' AND (DEPENDENT = '2' OR DEPENDENT = '3' )  AND STATUS_RPT = '1' "
        ElseIf chkType1.Checked = False And chkType2.Checked = False And chkType3.Checked = True Then
            cirgroup = "  AND  FUNCTIONAL_TEST = '01' AND (DEPENDENT = '3' )  AND STATUS_RPT = '1' "
        End If

        If System.IO.File.Exists(Application.StartupPath & "\GIS\WEB.txt") = True Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\WEB.txt")
        End If

        ' WEB.html must be gone before File.Copy below, which does not overwrite an existing file.
        ' The GIS folder must already exist for the writer to open.
        If System.IO.File.Exists(Application.StartupPath & "\GIS\WEB.html") = True Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\WEB.html")
        End If

        ' The page is written to WEB.txt and copied to WEB.html only after the writer closes, so
        ' the browser is pointed at a finished file. StreamWriter writes UTF-8 by default, which
        ' matches the charset meta tag.
        Using writer As StreamWriter = New StreamWriter(Application.StartupPath & "\GIS\WEB.txt", False)
            writer.WriteLine("<html>")
            writer.WriteLine("<head>")
            writer.WriteLine("<meta name='viewport' content='initial-scale=1.0, user-scalable=no' />")
            writer.WriteLine("<meta http-equiv='content-type' content='text/html; charset=UTF-8'/>")
            writer.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
            writer.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")

            writer.WriteLine("<title>Google Maps JavaScript API v3 Example: Markers, Info Window and StreetView</title> ")
            writer.WriteLine("<link href='http://code.google.com/apis/maps/documentation/javascript/examples/default.css' rel='stylesheet' type='text/css' /> ")
            ' Loads the Maps script with the key from Set_API_KEY, which is why cmdAdd calls that
            ' first.
            writer.WriteLine("<script type='text/javascript' src='https://maps.googleapis.com/maps/api/js?key=" & tmpAPI_KEY & "&sensor=true'></script>")
            ' Local script and icon paths are built from the startup path with forward slashes so
            ' the page opened from disk can reach them. infobox.js supplies the InfoBox class used
            ' for marker labels.
            writer.WriteLine("<script type='text/javascript' src='" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/js/infobox.js'></script>")
            writer.WriteLine("<script type='text/javascript'>")
            writer.WriteLine("  function initialize() {")
            writer.WriteLine("      var map = new google.maps.Map(document.getElementById('map-canvas'), {")
            writer.WriteLine(" mapTypeId: google.maps.MapTypeId.ROADMAP,")
            writer.WriteLine("streetViewControl: true")
            writer.WriteLine(" });")
            writer.WriteLine("  var iconBase = '" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/images/';")


            ' With chkArea checked, rows not marked as center form one polygon, taken in ROWID
            ' order. ROWID+0 forces a numeric sort even when ROWID is stored as text.
            If chkArea.Checked = True Then
                writer.WriteLine("  var newarkcoords = [")
                Dim dt_g As DataSet
                If chkVill.Checked = True Then
                    ' VILLAGE is compared here with cboVillage's full code, while the center query
                    ' below splits the same column into a six-character address and a two-digit
                    ' village number.
                    dt_g = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' AND VILLAGE = '" & SqlValue(cboVillage.SelectedValue) & "' ORDER BY ROWID+0  ")

                Else
                    dt_g = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' ORDER BY ROWID+0  ")

                End If

                If dt_g.Tables(0).Rows.Count > 0 Then
                    For k As Integer = 0 To dt_g.Tables(0).Rows.Count - 1
                        ' The last point gets no trailing comma. With no rows the array is empty
                        ' and the polygon has no paths.
                        If k < dt_g.Tables(0).Rows.Count - 1 Then
                            writer.WriteLine(" { Longitude: " & dt_g.Tables(0).Rows(k)("LONGITUDE") & "," & " Latitude: " & dt_g.Tables(0).Rows(k)("LATITUDE") & " },")
                        Else
                            writer.WriteLine(" { Longitude: " & dt_g.Tables(0).Rows(k)("LONGITUDE") & "," & " Latitude: " & dt_g.Tables(0).Rows(k)("LATITUDE") & " }")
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

            ' One array holds every marker. Each entry has lat, lng, name (tooltip and info window
            ' title), iconss and, for centers and the hospital, name2 (the always-open label).
            writer.WriteLine("  var markers = [")
            Dim ds_h As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE,SUBSTR(VILLAGE,7,2) AS VILLAGE,SUBSTR(VILLAGE,1,6) AS ADDRESS", "n_village_gis", " WHERE CENTER = '1' ORDER BY ROWID+0  ")
            If ds_h.Tables(0).Rows.Count > 0 Then
                For k As Integer = 0 To ds_h.Tables(0).Rows.Count - 1
                    Dim pLatitude As String = ds_h.Tables(0).Rows(k)("LATITUDE")
                    Dim pLongitude As String = ds_h.Tables(0).Rows(k)("LONGITUDE")
                    ' CInt drops a leading zero, so "05" gives village number 5. The tambon name
                    ' from SELECT_NAME_TAMBON_ADDRESS is appended after it.
                    Dim tmpHomeName As String = "หมู่ " & CInt(ds_h.Tables(0).Rows(k)("VILLAGE")).ToString("0") & ClsBusiness.Lc_Business.SELECT_NAME_TAMBON_ADDRESS(ds_h.Tables(0).Rows(k)("ADDRESS"))

                    ' name2 is HTML-encoded before the JavaScript escaping because the InfoBox
                    ' shows it as HTML, while name is only ever used as plain text.
                    writer.WriteLine(" { lat: " & pLatitude & ", lng: " & pLongitude & ", name: '" & JsString(tmpHomeName) & "',name2: '" & JsString(System.Net.WebUtility.HtmlEncode(tmpHomeName)) & "', iconss: iconBase + '' },")
                Next
            End If
            ' The hospital marker is added only when both ModVariable coordinates are non-empty,
            ' and vHname is used for both labels.
            If ModVariable.pLatitude <> "" And ModVariable.pLongitude <> "" Then
                writer.WriteLine(" { lat: " & CDbl(ModVariable.pLatitude).ToString("##0.000000") & ", lng: " & CDbl(ModVariable.pLongitude).ToString("##0.000000") & ", name2: '" & JsString(System.Net.WebUtility.HtmlEncode(vHname)) & "', name: '" & JsString(vHname) & "', iconss: iconBase + 'hospitals.png' },")
            End If

            ' Selects person rows with STATUS_AF 1, DISCHARGE 9 and non-empty coordinates,
            ' narrowed by the fragments above. Each fragment starts with AND or is blank, so any
            ' combination joins into one WHERE clause.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,LNAME,NAME,LATITUDE,LONGITUDE,DEPENDENT,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILL", "m_functional A JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID) LEFT JOIN n_vhid D ON(C.VHVID = D.VHID)", " WHERE A.STATUS_AF = '1' " & cirgroup & tmpCon1 & tmpCon2 & tmpCon3 & " AND DISCHARGE = '9'  " & "  AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '')  ")
            If ds.Tables(0).Rows.Count > 0 Then
                For k As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    Dim tmpName As String = ""
                    Dim tmpName1 As String = ""
                    Dim tmpLink As String = ""
                    Dim pLatitude As String
                    Dim pLongitude As String
                    Dim tmpHomeName As String
                    Dim colorPin As String
                    ' A missing prename code leaves the prefix empty; a present code is turned
                    ' into text by SELECT_NAME_PRENAME.
                    If Information.IsDBNull(ds.Tables(0).Rows(k)("PRENAME")) = False Then
                        tmpName = ds.Tables(0).Rows(k)("PRENAME").ToString
                        tmpName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tmpName)
                    Else
                        tmpName = vbNullString
                    End If

                    ' Names are stored encoded and read with ModEnCrypt.Decode, and a decode
                    ' failure blanks the name instead of stopping the map. Because tmpLink is
                    ' built from tmpName1, a null or failing LNAME blanks the whole name. A
                    ' failing NAME drops the prefix too.
                    If Information.IsDBNull(ds.Tables(0).Rows(k)("NAME")) = False Then
                        Try
                            tmpName1 = tmpName & ModEnCrypt.Decode((ds.Tables(0).Rows(k)("NAME"))).ToString
                        Catch ex As Exception
                            tmpName1 = ""
                        End Try
                    Else
                        tmpName1 = ""
                    End If

                    If Information.IsDBNull(ds.Tables(0).Rows(k)("LNAME")) = False Then
                        Try
                            tmpLink = tmpName1 & " " & ModEnCrypt.Decode(ds.Tables(0).Rows(k)("LNAME")).ToString
                        Catch ex As Exception
                            tmpLink = ""
                        End Try
                    Else
                        tmpLink = ""
                    End If
                    ' The label is the decoded full name, the PID in parentheses, a comma, the
                    ' house number and the village. VILL comes from FORMAT(VILLAGE,0), so a stored
                    ' "05" shows as 5.
                    tmpHomeName = tmpLink & " (" & ds.Tables(0).Rows(k)("PID") & ")," & ds.Tables(0).Rows(k)("HOUSE") & " หมู่" & ds.Tables(0).Rows(k)("VILL")

                    ' Coordinates are parsed as numbers and written with six decimals, so 13.75
                    ' becomes 13.750000. Non-numeric text makes CDbl throw.
                    pLatitude = CDbl(ds.Tables(0).Rows(k)("LATITUDE")).ToString("##0.000000")
                    pLongitude = CDbl(ds.Tables(0).Rows(k)("LONGITUDE")).ToString("##0.000000")
                    colorPin = ""
                    ' DEPENDENT picks the pin: 1 green, 2 yellow, 3 red. Any other value leaves
                    ' colorPin empty. Person entries carry no name2.
                    Select Case ds.Tables(0).Rows(k)("DEPENDENT")
                        Case "1"
                            colorPin = "grn-pushpin.png"
                        Case "2"
                            colorPin = "ylw-pushpin.png"
                        Case "3"
                            colorPin = "red-pushpin.png"
                    End Select

                    writer.WriteLine(" { lat: " & pLatitude & ", lng: " & pLongitude & ", name: '" & JsString(tmpHomeName) & "', iconss: iconBase + '" & colorPin & "' },")
                Next
            End If
            writer.WriteLine(" ];")

            ' This loop runs before addMarker is declared, which works because function
            ' declarations are hoisted within initialize.
            writer.WriteLine(" for (index in markers) addMarker(markers[index]);")
            writer.WriteLine(" function addMarker(data) {")
            writer.WriteLine(" var marker = new google.maps.Marker({")
            writer.WriteLine(" position: new google.maps.LatLng(data.lat, data.lng),")
            writer.WriteLine(" map: map,")
            writer.WriteLine(" title: data.name,")
            writer.WriteLine(" animation: google.maps.Animation.DROP,")
            writer.WriteLine(" icon: data.iconss")
            writer.WriteLine(" });")
            ' Each marker also gets an always-open InfoBox label holding name2. It sits in the map
            ' pane, offset 25 pixels left of the point.
            writer.WriteLine(" var myOptions = {content: data.name2,boxStyle: {border: '0px solid black',textAlign: 'left',fontSize: '10pt',width: '500px' }")
            writer.WriteLine(" ,disableAutoPan: true,pixelOffset: new google.maps.Size(-25, 0),position: new google.maps.LatLng(data.lat, data.lng),closeBoxURL: '',isHidden: false,pane: 'mapPane',enableEventPropagation: true};")
            writer.WriteLine(" var ibLabel = new InfoBox(myOptions);")
            writer.WriteLine(" ibLabel.open(map);")

            ' The click info window shows name as a text node above a 200-pixel square div. A
            ' Street View panorama is created in that div at the marker position, once, on the
            ' window's first domready.
            writer.WriteLine("  var content = document.createElement('DIV');")
            writer.WriteLine(" var title = document.createElement('DIV');")
            writer.WriteLine(" title.appendChild(document.createTextNode(data.name));")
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

            'Auto Center & Zoom
            writer.WriteLine("  var bounds = new google.maps.LatLngBounds();")
            ' Every marker, including village centers and the hospital, extends the bounds, so
            ' fitBounds frames them all. Polygon points are not included.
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

        ' This copy would throw if WEB.html still existed, which the earlier delete prevents.
        System.IO.File.Copy(Application.StartupPath & "\GIS\WEB.txt", Application.StartupPath & "\GIS\WEB.html")


        ' The message box covers only errors raised by Navigate.
        Try
            Dim pathname As System.Text.StringBuilder

            pathname = New System.Text.StringBuilder
            pathname.Append(Application.StartupPath & "\GIS\WEB.html")
            WebBrowser1.Navigate(pathname.ToString)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Problem encountered please check internet connection!")
        End Try
        Cursor.Current = Cursors.Default
    End Sub



    ''' <summary>
    ''' Requires a provider when CheckBox1 is checked, because showGIS then filters on txtPROVIDER.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click


        If CheckBox1.Checked = True Then
            If txtPROVIDER.Text = "" Then
                MessageBox.Show("เลือกผู้ให้ผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If

        ' The key is rotated before each map build, so successive clicks may use different keys
        ' from l_api_key.
        Set_API_KEY()

        showGIS()
    End Sub

    ''' <summary>
    ''' Checking optTYPEALL checks all three levels; unchecking it leaves them as they are.
    ''' </summary>
    Private Sub optTYPEALL_Click(sender As Object, e As EventArgs) Handles optTYPEALL.Click
        If optTYPEALL.Checked = True Then
            chkType1.Checked = True
            chkType2.Checked = True
            chkType3.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Each level box keeps optTYPEALL in step, so it is checked only while all three levels are
    ''' checked. The next two handlers repeat this rule.
    ''' </summary>
    Private Sub chkType1_Click(sender As Object, e As EventArgs) Handles chkType1.Click
        If chkType1.Checked = True And chkType2.Checked = True And chkType3.Checked = True Then
            optTYPEALL.Checked = True
        Else
            optTYPEALL.Checked = False
        End If
    End Sub

    Private Sub chkType2_Click(sender As Object, e As EventArgs) Handles chkType2.Click
        If chkType1.Checked = True And chkType2.Checked = True And chkType3.Checked = True Then
            optTYPEALL.Checked = True
        Else
            optTYPEALL.Checked = False
        End If
    End Sub

    Private Sub chkType3_Click(sender As Object, e As EventArgs) Handles chkType3.Click
        If chkType1.Checked = True And chkType2.Checked = True And chkType3.Checked = True Then
            optTYPEALL.Checked = True
        Else
            optTYPEALL.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' dsRpt holds the one-row table for the report. dsRpt3 collects the person tables built in
    ''' cboPROVIDER_SelectionChangeCommitted.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt3 As New DataSet
    ''' <summary>
    ''' Declared As Object, so Name and value below are set on the ReportDataSource through late
    ''' binding.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource()
    ''' <summary>
    ''' Captures Panel1 as it currently looks to web.png. It then builds a one-row table with title,
    ''' unit name, image path and date range, and opens rptWeb.rdlc in frmReportView.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        If System.IO.File.Exists(Application.StartupPath & "\GIS\web.png") = True Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\web.png")
        End If

        Dim cvs As New Bitmap(Panel1.Width, Panel1.Height)
        Panel1.DrawToBitmap(cvs, Panel1.ClientRectangle)
        cvs.Save(Application.StartupPath & "\GIS\web.png", Imaging.ImageFormat.Png)


        Dim dt As New DataTable
        Dim dc1 As DataColumn
        Dim dc2 As DataColumn
        Dim dc3 As DataColumn
        Dim dc4 As DataColumn
        dt.Clear()
        dc1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dc2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dc3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dc4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dt.Columns.Add(dc1)
        dt.Columns.Add(dc2)
        dt.Columns.Add(dc3)
        dt.Columns.Add(dc4)

        ' Clearing the tables first keeps the new table at index 0, which is the one handed to the
        ' report.
        dsRpt.Tables.Clear()
        Dim newRow As DataRow = dt.NewRow
        newRow("FIELD1") = "แผนที่แสดงผลผู้สูงอายุแยกตามกลุ่มศักยภาพ"
        newRow("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
        ' FIELD3 carries the capture's file path. EnableExternalImages is set below so the report
        ' may load an image from that path.
        newRow("FIELD3") = Application.StartupPath & "\GIS\web.png"
        newRow("FIELD4") = "(ประมวลผลตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy") & ")"
        dt.Rows.Add(newRow)

        dsRpt.Tables.Add(dt)

        Dim frm As New frmReportView
        Dim theparameter As New ReportParameter("RateId")

        'Set the report data source to ReportViewer

        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptWeb.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        frm.ReportViewer1.LocalReport.EnableExternalImages = True
        ' This name has to match the dataset name that rptWeb.rdlc expects.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the report is prepared but not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Copies the provider id into txtPROVIDER for showGIS. It then lists people whose PID appears
    ''' as VHID under that provider, one row per PID, ordered by the stored encoded name fields
    ''' rather than by decoded text.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue

        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,CID,PRENAME,NAME,LNAME", "m_person A LEFT JOIN m_home B ON(A.PID = B.VHVID) JOIN  n_vhid C ON(A.PID = C.VHID)   ", "WHERE C.PROVIDER = '" & SqlValue(cboPROVIDER.SelectedValue) & "' GROUP BY PID ORDER BY NAME, LNAME ")
        Dim tmpName As String = ""
        Dim dt As New DataTable
        Dim dc1 As DataColumn
        Dim dc2 As DataColumn
        dt.Clear()
        dc1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dc2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dt.Columns.Add(dc1)
        dt.Columns.Add(dc2)

        If ds.Tables(0).Rows.Count > 0 Then

            For k As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow

                dr = ds.Tables(0).Rows(k)
                Dim newRow As DataRow = dt.NewRow
                ' FIELD1 joins the prename text, the decoded first name, a space and the decoded
                ' last name. FIELD2 keeps the PID as the combo value.
                newRow("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME")) & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                newRow("FIELD2") = dr("PID")
                dt.Rows.Add(newRow)
            Next
            dsRpt3.Tables.Add(dt)
        End If

        ' With no rows, cboVHID is bound to the empty table and has no selection, so a chkVHID
        ' filter compares against ''.
        With cboVHID
            .DataSource = dt
            .DisplayMember = "FIELD1"
            .ValueMember = "FIELD2"
            If dt.Rows.Count > 0 Then
                .SelectedIndex = 0
            End If
        End With
    End Sub
End Class
