' Draws a map of screened people and lets the user print it. On load it fills a village list from
' the area tables. On the add button it takes the next API key from l_api_key and writes an HTML
' page with Google Maps JavaScript built from query results: an optional village polygon,
' service-center markers, an optional hospital marker and one colored pin per person by
' SCREEN_TYPE. It then loads that page in WebBrowser1. The print button snapshots Panel1 to a PNG
' and hands its path, with captions, to an RDLC report. Set_API_KEY must run before showGIS,
' because showGIS puts tmpAPI_KEY into the script URL.
Imports FenvaTro.ClsBusiness
Imports FenvaTro.Ulity
Imports FenvaTro.EnCrypt
Imports FenvaTro.ClsBusinessEntity
Imports Microsoft.Reporting.WinForms
Imports System.Web.Services.Protocols
Imports System.Web.Services
Imports System.Text

Public Class frmPingpongGIS
    ''' <summary>
    ''' Set by Set_API_KEY and read only by showGIS; it keeps its previous value when l_api_key has
    ''' no rows at all.
    ''' </summary>
    Private tmpAPI_KEY As String = ""
#Region "Report viewer"
    ''' <summary>
    ''' Holds the single-row table built by the print handler; it is cleared at each print so
    ''' Tables(0) is always the newest table.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object used through late binding; the same instance is
    ''' reused on every print, with its Name and value set again each time.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource

#End Region
    Private Sub frmPingpongGIS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Appends the processing date range to the caption once per load.
        Me.Text = Me.Text & " (ประมวลผลตั้งแต่วันที่ " & pDateStart & " ถึงวันที่ " & pDateEnd & ")"
        ' Starting the timer defers the village query until the form is shown, so Load returns
        ' without waiting on the database.
        Timer1.Enabled = True
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The handler disables the timer at its end, so it runs once per load and this interval
        ' never takes effect for a second tick.
        Timer1.Interval = 100
        Cursor.Current = Cursors.WaitCursor

        ' TV joins province, amphur and tambol ids and the village code in the same order that
        ' showGIS uses for CHANGWAT, AMPUR, TAMBON and VILLAGE; for example '12', '34', '56' and
        ' '07' give '12345607'.
        Dim dsVi As DataSet = Lc_Business.SELECT_TABLE("CONCAT(A.PROVINCE_ID,A.AMPHUR_ID,A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        ' With no rows the combo stays unbound and SelectedValue is Nothing, which showGIS turns
        ' into an empty string through & "".
        If dsVi.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = dsVi.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        Cursor.Current = Cursors.Default
        Timer1.Enabled = False
    End Sub

    Private Sub optTYPEALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTYPEALL.Click
        ' Only ever checks the six boxes; it never clears them.
        If optTYPEALL.Checked = True Then
            chkType2.Checked = True
            chkType3.Checked = True
            chkType4.Checked = True
            chkType5.Checked = True
            chkType6.Checked = True
            chkType7.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Hands out keys in turn: it takes one row with STATUS '0' and marks it '1' so the next call
    ''' gets another. Once every key is marked, it resets all keys to '0' and takes one again. With
    ''' keys A and B, calls give A, then B, then a reset and a fresh pick. The query has no ORDER
    ''' BY, so which row comes first is not fixed here.
    ''' </summary>
    Private Sub Set_API_KEY()
        Dim dtkey As DataSet = Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
        If dtkey.Tables(0).Rows.Count > 0 Then
            tmpAPI_KEY = dtkey.Tables(0).Rows(0).Item("API_KEY")
            ' Apostrophes are doubled so a key containing one still forms a valid SQL literal.
            Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & Replace(tmpAPI_KEY & "", "'", "''") & "'")
        Else
            Lc_BusinessEntity.UpdateALL("l_api_key", "STATUS = '0'")
            Dim dtkey01 As DataSet = Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
            If dtkey01.Tables(0).Rows.Count > 0 Then
                tmpAPI_KEY = dtkey01.Tables(0).Rows(0).Item("API_KEY")
                Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & Replace(tmpAPI_KEY & "", "'", "''") & "'")
            End If
        End If
    End Sub
    Public Sub showGIS()
        Cursor.Current = Cursors.WaitCursor
        Dim strtype2 As String = ""
        Dim strtype3 As String = ""
        Dim type2 As String = ""
        Dim type3 As String = ""
        Dim type4 As String = ""
        Dim type5 As String = ""
        Dim type6 As String = ""
        Dim type7 As String = ""

        ' Each checked box contributes its own digit and each unchecked box contributes '0', so
        ' the IN list always has six entries; with only boxes 2 and 5 checked it becomes
        ' ('2','0','0','5','0','0').
        If chkType2.Checked = True Then
            type2 = "2"
        Else
            type2 = "0"
        End If
        If chkType3.Checked = True Then
            type3 = "3"
        Else
            type3 = "0"
        End If
        If chkType4.Checked = True Then
            type4 = "4"
        Else
            type4 = "0"
        End If
        If chkType5.Checked = True Then
            type5 = "5"
        Else
            type5 = "0"
        End If
        If chkType6.Checked = True Then
            type6 = "6"
        Else
            type6 = "0"
        End If
        If chkType7.Checked = True Then
            type7 = "7"
        Else
            type7 = "0"
        End If

        ' This fragment carries the WHERE, so every later fragment starts with AND and can be
        ' appended in any combination.
        strtype2 = "WHERE SCREEN_TYPE IN ('" & type2 & "','" & type3 & "','" & type4 & "','" & type5 & "','" & type6 & "','" & type7 & "')"
        Dim strVillage As String = ""
        If chkVill.Checked = True Then
            ' Builds the home's code in the same order as TV; null parts become '00' so the
            ' concatenation never yields NULL.
            strVillage = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & Replace(cboVillage.SelectedValue & "", "'", "''") & "'"
        Else
            strVillage = ""
        End If
        Dim strCon As String = ""
        ' If none of the four options is checked, strCon stays empty and no DM/HT filter applies.
        If optNCDall.Checked = True Then
            strCon = ""
        ElseIf optDM.Checked = True Then
            strCon = "AND DM = '1' "
        ElseIf optHT.Checked = True Then
            strCon = " AND HT = '1' "
        ElseIf optDMHT.Checked = True Then
            strCon = " AND (HT = '1' AND DM = '1') "
        End If
        ' Both files are removed first, because the File.Copy at the end does not overwrite and
        ' would throw if pingpong.html still existed.
        If System.IO.File.Exists(Application.StartupPath & "\GIS\pingpong.txt") Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\pingpong.txt")
        End If
        If System.IO.File.Exists(Application.StartupPath & "\GIS\pingpong.html") Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\pingpong.html")
        End If
        ' False means the file is truncated and rewritten rather than appended to.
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
            ' Backslashes in the startup path become forward slashes so the browser can load the
            ' local script; iconBase below uses the same conversion.
            writer.WriteLine("<script type='text/javascript' src='" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/js/infobox.js'></script>")
            writer.WriteLine("<script type='text/javascript'>")
            writer.WriteLine("  function initialize() {")
            writer.WriteLine("      var map = new google.maps.Map(document.getElementById('map-canvas'), {")
            writer.WriteLine(" mapTypeId: google.maps.MapTypeId.ROADMAP,")
            writer.WriteLine("streetViewControl: true")
            writer.WriteLine(" });")
            writer.WriteLine("  var iconBase = '" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/images/';")
            'เขียนพื้นที่
            If chkArea.Checked = True Then
                ' Emits the polygon points as a JS array of objects. Every item except the last
                ' ends with a comma, and an empty result leaves an empty array.
                writer.WriteLine("  var newarkcoords = [")
                Dim dtArea As DataSet
                If chkVill.Checked = True Then
                    ' ROWID+0 forces numeric ordering, so point 10 follows point 9 instead of
                    ' point 1 and the polygon outline keeps its drawing order.
                    dtArea = Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' AND VILLAGE = '" & Replace(cboVillage.SelectedValue & "", "'", "''") & "' ORDER BY ROWID+0  ")
                Else
                    dtArea = Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' ORDER BY ROWID+0  ")
                End If
                If dtArea.Tables(0).Rows.Count > 0 Then
                    For i = 0 To dtArea.Tables(0).Rows.Count - 1
                        If i < dtArea.Tables(0).Rows.Count - 1 Then
                            writer.WriteLine(" { Longitude: " & dtArea.Tables(0).Rows(i).Item("LONGITUDE") & "," & " Latitude: " & dtArea.Tables(0).Rows(i).Item("LATITUDE") & " },")
                        Else
                            writer.WriteLine(" { Longitude: " & dtArea.Tables(0).Rows(i).Item("LONGITUDE") & "," & " Latitude: " & dtArea.Tables(0).Rows(i).Item("LATITUDE") & " }")
                        End If
                    Next
                End If

                writer.WriteLine(" ];")
                'เขียน code จัดการ พื้นที่ หมู่บ้าน
                writer.WriteLine("var NewarkHighlight;")
                ' The emitted JS turns each point into a LatLng in array order before building the
                ' polygon.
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
            'เขียน ศูนย์บริการ
            writer.WriteLine("  var markers = [")
            ' Service centers are never narrowed by chkVill. The stored VILLAGE code is split:
            ' characters 1-6 are passed on as ADDRESS and characters 7-8 as the village number, so
            ' '12345607' gives '123456' and '07'.
            Dim dtCenter As DataSet = Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE,SUBSTR(VILLAGE,7,2) AS VILLAGE,SUBSTR(VILLAGE,1,6) AS ADDRESS", "n_village_gis", " WHERE CENTER = '1' ORDER BY ROWID+0  ")
            If dtCenter.Tables(0).Rows.Count > 0 Then
                Dim lat As String
                Dim lng As String
                Dim add As String
                For i = 0 To dtCenter.Tables(0).Rows.Count - 1
                    lat = dtCenter.Tables(0).Rows(i).Item("LATITUDE")
                    lng = dtCenter.Tables(0).Rows(i).Item("LONGITUDE")
                    ' CInt turns '07' into 7 for the label; a non-numeric value raises an
                    ' exception here that this method does not catch.
                    add = "หมู่ " & CInt(dtCenter.Tables(0).Rows(i).Item("VILLAGE")).ToString("0") & Lc_Business.SELECT_NAME_TAMBON_ADDRESS(dtCenter.Tables(0).Rows(i).Item("ADDRESS"))
                    ' Center labels go through JsString so quotes or angle brackets in names
                    ' cannot break the single-quoted JS literal.
                    writer.WriteLine(" { lat: " & lat & ", lng: " & lng & ", name: '" & JsString(add) & "',name2: '" & JsString(add) & "', iconss: iconBase + '' },")
                Next
            End If
            ' The hospital marker is written only when both coordinates are non-empty; they are
            ' reformatted to six decimals like the person markers.
            If pLatitude <> "" And pLongitude <> "" Then
                writer.WriteLine(" { lat: " & CDbl(pLatitude).ToString("##0.000000") & ", lng: " & CDbl(pLongitude).ToString("##0.000000") & ", name: '" & JsString(vHname & "") & "', name2: '" & JsString(vHname & "") & "', iconss: iconBase + 'hospitals.png' },")
            End If

            ' Adds a filter that drops people whose home has an empty or null latitude or
            ' longitude, so CDbl below always gets a value.
            Dim dt As DataSet = Lc_Business.SELECT_TABLE("A.PID,PRENAME,LNAME,NAME,LATITUDE,LONGITUDE,SCREEN_TYPE,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILL", "r_pingpong A JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID)", strtype2 & strVillage & strCon & "  AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '')  ")
            If dt.Tables(0).Rows.Count() > 0 Then
                Dim name As String
                Dim name1 As String
                Dim name2 As String
                Dim name3 As String
                Dim lat As String
                Dim lng As String
                Dim img As String
                For i = 0 To dt.Tables(0).Rows.Count() - 1
                    name = ""
                    name1 = ""
                    name2 = ""
                    ' The prename code is turned into text by SELECT_NAME_PRENAME; a null prename
                    ' leaves name as Nothing, which concatenates as an empty string.
                    If IsDBNull(dt.Tables(0).Rows(i).Item("PRENAME")) = False Then
                        name = dt.Tables(0).Rows(i).Item("PRENAME").ToString
                        name = Lc_Business.SELECT_NAME_PRENAME(name)
                    Else
                        name = Nothing
                    End If
                    If IsDBNull(dt.Tables(0).Rows(i).Item("NAME")) = False Then
                        ' If Decode fails the name part becomes empty, but the row is still drawn
                        ' with its PID and address.
                        Try
                            name1 = name & Decode(dt.Tables(0).Rows(i).Item("NAME")).ToString
                        Catch ex As Exception
                            name1 = ""
                        End Try
                    Else
                        name1 = ""
                    End If
                    If IsDBNull(dt.Tables(0).Rows(i).Item("LNAME")) = False Then
                        Try
                            name2 = name1 & " " & Decode(dt.Tables(0).Rows(i).Item("LNAME")).ToString
                        Catch ex As Exception
                            name2 = ""
                        End Try
                    Else
                        name2 = ""
                    End If
                    ' For example, name2 'A B', PID '123', HOUSE '5' and VILL '3' give 'A B
                    ' (123),5 หมู่3'.
                    name3 = name2 & " (" & dt.Tables(0).Rows(i).Item("PID") & ")," & dt.Tables(0).Rows(i).Item("HOUSE") & " หมู่" & dt.Tables(0).Rows(i).Item("VILL")

                    ' The format always gives six decimals, so 13.7 is written as 13.700000.
                    lat = CDbl(dt.Tables(0).Rows(i).Item("LATITUDE")).ToString("##0.000000")
                    lng = CDbl(dt.Tables(0).Rows(i).Item("LONGITUDE")).ToString("##0.000000")

                    img = ""
                    ' Maps types 2-7 to pushpin image files; any other value leaves img empty, so
                    ' the icon URL is just the images folder.
                    Select Case dt.Tables(0).Rows(i).Item("SCREEN_TYPE")
                        Case "2"
                            img = "grn-pushpin.png"
                        Case "3"
                            img = "grn_dark-pushpin.png"
                        Case "4"
                            img = "ylw-pushpin.png"
                        Case "5"
                            img = "org-pushpin.png"
                        Case "6"
                            img = "red-pushpin.png"
                        Case "7"
                            img = "blk-pushpin.png"
                    End Select


                    ' Person rows carry no name2, so addMarker passes undefined content to their
                    ' InfoBox; only centers and the hospital get a text label, while persons get
                    ' the hover title and the click window.
                    writer.WriteLine(" { lat: " & lat & ", lng: " & lng & ", name: '" & JsString(name3) & "', iconss: iconBase + '" & img & "' },")
                Next
            End If

            writer.WriteLine(" ];")
            ' htmlText escapes text by routing it through a DOM text node before it is used as
            ' InfoBox content.
            writer.WriteLine(" function htmlText(s) { var d = document.createElement('DIV'); d.appendChild(document.createTextNode(s)); return d.innerHTML; }")
            ' This loop runs before addMarker appears in the script, which works because JS
            ' function declarations are hoisted within initialize.
            writer.WriteLine(" for (index in markers) addMarker(markers[index]);")
            writer.WriteLine(" function addMarker(data) {")
            writer.WriteLine(" var marker = new google.maps.Marker({")
            writer.WriteLine(" position: new google.maps.LatLng(data.lat, data.lng),")
            writer.WriteLine(" map: map,")
            writer.WriteLine(" title: data.name,")
            writer.WriteLine(" animation: google.maps.Animation.DROP,")
            writer.WriteLine(" icon: data.iconss")
            writer.WriteLine(" });")
            ' InfoBox comes from the local infobox.js loaded in the head; these options show a
            ' fixed label beside each marker.
            writer.WriteLine(" var myOptions = {content: (typeof data.name2 == 'string' ? htmlText(data.name2) : data.name2),boxStyle: {border: '0px solid black',textAlign: 'left',fontSize: '10pt',width: '500px' }")
            writer.WriteLine(" ,disableAutoPan: true,pixelOffset: new google.maps.Size(-25, 0),position: new google.maps.LatLng(data.lat, data.lng),closeBoxURL: '',isHidden: false,pane: 'mapPane',enableEventPropagation: true};")
            writer.WriteLine(" var ibLabel = new InfoBox(myOptions);")
            writer.WriteLine(" ibLabel.open(map);")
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
            ' The panorama is created only once the info window's DOM is ready, because its
            ' container div is attached to the page only at that point.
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
            ' Only marker positions set the bounds; polygon points are not included, so the map
            ' fits the markers.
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
        ' The page is written as .txt and then copied to .html, which is the file the browser
        ' loads.
        System.IO.File.Copy(Application.StartupPath & "\GIS\pingpong.txt", Application.StartupPath & "\GIS\pingpong.html")
        Try
            Dim k As New StringBuilder
            k.Append(Application.StartupPath & "\GIS\pingpong.html")
            ' Navigate is given the local file path of the generated page.
            WebBrowser1.Navigate(k.ToString)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Problem encountered please check internet connection!")
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    Private Function JsString(ByVal value As String) As String
        Dim sb As New StringBuilder
        For Each c As Char In value & ""
            Dim code As Integer = AscW(c)
            If code < 32 OrElse code = &H2028 OrElse code = &H2029 OrElse "\'""<>&/".IndexOf(c) >= 0 Then
                sb.Append("\u" & code.ToString("x4"))
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString
    End Function
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' The key must be chosen first, because showGIS writes tmpAPI_KEY into the Maps script
        ' URL.
        Set_API_KEY()
        showGIS()
    End Sub

    Private Sub chkType2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkType2.Click
        ' Keeps optTYPEALL in step with the boxes: any unchecked box clears it, and all six
        ' checked sets it.
        If chkType2.Checked = False Or chkType3.Checked = False Or chkType4.Checked = False Or chkType5.Checked = False Or chkType6.Checked = False Or chkType7.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub

    Private Sub chkType3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkType3.Click
        ' Same rule as chkType2_Click, so the option is correct whichever box is clicked.
        If chkType2.Checked = False Or chkType3.Checked = False Or chkType4.Checked = False Or chkType5.Checked = False Or chkType6.Checked = False Or chkType7.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub

    Private Sub chkType4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkType4.Click
        ' Same rule as chkType2_Click, so the option is correct whichever box is clicked.
        If chkType2.Checked = False Or chkType3.Checked = False Or chkType4.Checked = False Or chkType5.Checked = False Or chkType6.Checked = False Or chkType7.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub

    Private Sub chkType5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkType5.Click
        ' Same rule as chkType2_Click, so the option is correct whichever box is clicked.
        If chkType2.Checked = False Or chkType3.Checked = False Or chkType4.Checked = False Or chkType5.Checked = False Or chkType6.Checked = False Or chkType7.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub

    Private Sub chkType6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkType6.Click
        ' Same rule as chkType2_Click, so the option is correct whichever box is clicked.
        If chkType2.Checked = False Or chkType3.Checked = False Or chkType4.Checked = False Or chkType5.Checked = False Or chkType6.Checked = False Or chkType7.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub

    Private Sub chkType7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkType7.Click
        ' Same rule as chkType2_Click, so the option is correct whichever box is clicked.
        If chkType2.Checked = False Or chkType3.Checked = False Or chkType4.Checked = False Or chkType5.Checked = False Or chkType6.Checked = False Or chkType7.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub

    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        ' The old image is removed before the new snapshot is saved under the same fixed name,
        ' which the report reads through FIELD3.
        If System.IO.File.Exists(Application.StartupPath & "\GIS\web.png") Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\web.png")
        End If
        Dim screenGrab As New Bitmap(Panel1.Width, Panel1.Height)
        ' Draws Panel1 at its own size into the bitmap, so the report image matches what the panel
        ' shows.
        Panel1.DrawToBitmap(screenGrab, Panel1.ClientRectangle)
        screenGrab.Save(Application.StartupPath & "\GIS\web.png", System.Drawing.Imaging.ImageFormat.Png)

        Dim dt As New DataTable
        dt.Clear()

        ' One row of four string fields carries the title, the unit name, the image path and the
        ' date range to the report.
        Dim column1 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim column2 As New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim column3 As New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim column4 As New DataColumn("FIELD4", System.Type.GetType("System.String"))
        dt.Columns.Add(column1)
        dt.Columns.Add(column2)
        dt.Columns.Add(column3)
        dt.Columns.Add(column4)

        ' Clearing first ensures the new table becomes Tables(0), which is the table bound to the
        ' report below.
        dsRpt.Tables.Clear() 'ล้างข้อมูล
        Dim nRow As DataRow = dt.NewRow
        nRow("FIELD1") = "แผนที่แสดงระดับของผู้ป่วยตามรูปแบบปิงปอง 7 สี"
        ' Replaces one short form in vHname with a longer phrase for the printed heading.
        nRow("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
        nRow("FIELD3") = Application.StartupPath & "\GIS\web.png"
        nRow("FIELD4") = "(ประมวลผลตั้งแต่วันที่ " & pDateStart & " ถึงวันที่ " & pDateEnd & ")"
        dt.Rows.Add(nRow)
        dsRpt.Tables.Add(dt)
        Dim frm As New frmReportView
        Dim ReportParameter1 As New ReportParameter("RateId")


        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptWeb.rdlc"

        frm.ReportViewer1.LocalReport.DataSources.Clear() 'ล้างข้อมูล
        ' Needed because FIELD3 points to an image file on disk rather than one embedded in the
        ' report.
        frm.ReportViewer1.LocalReport.EnableExternalImages = True
        ' The name must match the dataset name defined in rptWeb.rdlc, or the report finds no
        ' data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1" the report is fully prepared but the viewer is not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If

    End Sub
End Class
