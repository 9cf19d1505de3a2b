''' <summary>
''' Looks up the home's latitude and longitude on load and, when both are present, shows them on a
''' Google Maps page inside the embedded WebBrowser. Each map comes from an HTML page written to
''' GIS\WEB.txt under the application folder, copied to GIS\WEB.html and opened in the browser.
''' showGIS and Button4 both delete and rewrite that same pair of files. showGIS shows a home marker
''' and a second marker at pLatitude/pLongitude named by vHname; Button4 shows driving directions
''' from that second point to the home. tmpLat, tmpLong and tmpAPI_KEY are shared state: the load
''' handler fills the coordinates, Set_API_KEY fills the key, and Button4 reuses whatever they last
''' held.
''' </summary>
Public Class frmHomeMap
    ''' <summary>
    ''' Stay empty until the load handler finds both coordinates; showGIS and Button4 read them from
    ''' here rather than querying again.
    ''' </summary>
    Dim tmpLat As String = ""
    Dim tmpLong As String = ""
    Dim tmpAPI_KEY As String = ""

    Private Sub frmHomeMap_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' IFNULL turns missing coordinates into empty strings instead of DBNull, so the comparison
        ' below can test against "". Rows with STATUS_AF '8' are excluded.
        Dim dtS As DataSet = Lc_Business.SELECT_TABLE("IFNULL(LATITUDE,'') AS LATITUDE,IFNULL(LONGITUDE,'') AS LONGITUDE", "m_home", "WHERE HID = '" & hHID & "' AND STATUS_AF <> '8'")
        ' Only the first returned row is read. The map is drawn only when both values are
        ' non-empty; otherwise the browser is left as it was.
        If dtS.Tables(0).Rows(0).Item("LATITUDE") <> "" And dtS.Tables(0).Rows(0).Item("LONGITUDE") <> "" Then
            tmpLat = dtS.Tables(0).Rows(0).Item("LATITUDE")
            tmpLong = dtS.Tables(0).Rows(0).Item("LONGITUDE")
            showGIS()
        End If

    End Sub
    ''' <summary>
    ''' Rotates through the stored keys. It takes one key with STATUS '0' and marks it '1' so the
    ''' next call picks another. When none is left at '0', it resets every key to '0' and picks
    ''' again. With three keys, three calls use each once, and the fourth resets all three and
    ''' starts over. If the table has no rows, tmpAPI_KEY keeps its previous value.
    ''' </summary>
    Private Sub Set_API_KEY()
        Dim dtS As DataSet = Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
        If dtS.Tables(0).Rows.Count > 0 Then
            tmpAPI_KEY = dtS.Tables(0).Rows(0).Item("API_KEY")
            Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & tmpAPI_KEY & "'")
        Else
            Lc_BusinessEntity.UpdateALL("l_api_key", "STATUS = '0'")
            dtS = Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
            If dtS.Tables(0).Rows.Count > 0 Then
                tmpAPI_KEY = dtS.Tables(0).Rows(0).Item("API_KEY")
                Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & tmpAPI_KEY & "'")
            End If
        End If
    End Sub
    Public Sub showGIS()

        Cursor.Current = Cursors.WaitCursor

        Set_API_KEY()
        ' Both old files are removed first, because File.Copy further down does not overwrite and
        ' would throw if WEB.html already existed.
        If IO.File.Exists(Application.StartupPath & "\GIS\WEB.txt") Then
            IO.File.Delete(Application.StartupPath & "\GIS\WEB.txt")
        End If

        If IO.File.Exists(Application.StartupPath & "\GIS\WEB.html") Then
            IO.File.Delete(Application.StartupPath & "\GIS\WEB.html")
        End If
        Using myfile1 As New System.IO.StreamWriter(Application.StartupPath & "\GIS\WEB.txt", False)
            myfile1.WriteLine("<!DOCTYPE html>")
            myfile1.WriteLine("<html>")
            myfile1.WriteLine("<head>")
            myfile1.WriteLine("<meta meta name='viewport' content='width=device-width, initial-scale=1.0, user-scalable=no'>")
            myfile1.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
            myfile1.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")
            myfile1.WriteLine("<meta charset='utf-8'>")
            myfile1.WriteLine("<style>")
            myfile1.WriteLine("#map {")
            myfile1.WriteLine("height: 100%;")
            myfile1.WriteLine("}")
            myfile1.WriteLine("html, body {")
            myfile1.WriteLine("height: 100%;")
            myfile1.WriteLine("margin: 0;")
            myfile1.WriteLine("padding: 0;")
            myfile1.WriteLine("}")
            myfile1.WriteLine("</style>")
            myfile1.WriteLine("</head>")
            myfile1.WriteLine("<body>")
            myfile1.WriteLine("<div id='map'></div>")
            myfile1.WriteLine("<script type='text/javascript'>")
            myfile1.WriteLine("var map;")
            myfile1.WriteLine("function initMap() {")
            myfile1.WriteLine("map = new google.maps.Map(document.getElementById('map'), {")
            myfile1.WriteLine("zoom: 16,")
            ' The center is written only when both coordinates are set, which always holds when
            ' showGIS is reached from the load handler.
            If tmpLat <> "" And tmpLong <> "" Then
                ' "##0.000000" fixes six decimals, so 13.7563 is written as 13.756300.
                myfile1.WriteLine(" center: new google.maps.LatLng(" & CDbl(tmpLat).ToString("##0.000000") & "," & CDbl(tmpLong).ToString("##0.000000") & "),")
            End If
            myfile1.WriteLine("mapTypeId:  'roadmap'")
            myfile1.WriteLine("});")
            myfile1.WriteLine("var features = [")
            myfile1.WriteLine("{")
            ' The first feature is the home. Its icon path uses the startup folder with
            ' backslashes turned into forward slashes, so C:\App becomes
            ' C:/App/GIS/images/home2.png.
            myfile1.WriteLine("position: new google.maps.LatLng(" & CDbl(tmpLat).ToString("##0.000000") & ", " & CDbl(tmpLong).ToString("##0.000000") & "),")
            ' The name goes inside a single-quoted JavaScript string, so it passes through
            ' JsStringContent before being written.
            myfile1.WriteLine("icon: '" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/images/home2.png', name: '" & JsStringContent(Lc_Business.SELECT_NAME_ADDRESS_PID(pPID)) & "'")
            myfile1.WriteLine("}, {")
            ' The second feature uses pLatitude/pLongitude with vHname as its label, escaped the
            ' same way.
            myfile1.WriteLine("position: new google.maps.LatLng(" & CDbl(pLatitude).ToString("##0.000000") & ", " & CDbl(pLongitude).ToString("##0.000000") & "),")
            myfile1.WriteLine("icon: '" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/images/hospitals.png', name: '" & JsStringContent(vHname) & "'")
            myfile1.WriteLine("}")
            myfile1.WriteLine("];")
            ' Each feature gets a dropping marker whose text label sits under the icon at offset
            ' (20,40).
            myfile1.WriteLine("features.forEach(function(feature) {")
            myfile1.WriteLine("var marker = new google.maps.Marker({")
            myfile1.WriteLine("position: feature.position,")
            myfile1.WriteLine("label: {text : feature.name, fontSize: '12px'},")
            myfile1.WriteLine("icon: {url : feature.icon, labelOrigin:  new google.maps.Point(20,40)},")
            myfile1.WriteLine("animation:  google.maps.Animation.DROP,")
            myfile1.WriteLine("map: map")
            myfile1.WriteLine("});")
            myfile1.WriteLine("});")
            myfile1.WriteLine("marker.addListener('click', function() {")
            myfile1.WriteLine("map.setZoom(8);")
            myfile1.WriteLine("map.setCenter(marker.getPosition());")
            myfile1.WriteLine("});")
            myfile1.WriteLine("}")
            myfile1.WriteLine("</script>")
            ' The library loads asynchronously, and callback=initMap makes it call initMap once
            ' google.maps exists.
            myfile1.WriteLine("<script type='text/javascript' async defer")
            myfile1.WriteLine(" src='https://maps.googleapis.com/maps/api/js?key=" & tmpAPI_KEY & "&callback=initMap'>")
            myfile1.WriteLine(" </script> ")
            myfile1.WriteLine("</body>")
            myfile1.WriteLine("</html>")
        End Using

        ' The browser is pointed at the .html copy so the page is rendered as HTML.
        IO.File.Copy(Application.StartupPath & "\GIS\WEB.txt", Application.StartupPath & "\GIS\WEB.html")
        ' Only navigation is guarded. A failure while writing or copying the file propagates out
        ' of showGIS.
        Try
            Dim url As New System.Text.StringBuilder
            url.Append(Application.StartupPath & "\GIS\WEB.html")
            Me.WebBrowser1.Navigate(url.ToString)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Problem encountered please check internet connection!")
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    Private Shared Function JsStringContent(ByVal value As Object) As String
        Dim sb As New System.Text.StringBuilder()
        For Each c As Char In Convert.ToString(value)
            Dim code As Integer = Convert.ToInt32(c)
            If code < 32 OrElse code = &H2028 OrElse code = &H2029 OrElse c = "\"c OrElse c = "'"c OrElse c = """"c OrElse c = "<"c OrElse c = ">"c OrElse c = "&"c Then
                sb.Append("\u").Append(code.ToString("x4"))
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Builds a driving-directions page from the pLatitude/pLongitude point to the home, with the
    ''' map at 80% width and a text panel for the turn list at 20%. It uses the key from the last
    ''' Set_API_KEY call and does not rotate it.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Cursor.Current = Cursors.WaitCursor
        If IO.File.Exists(Application.StartupPath & "\GIS\WEB.txt") Then
            IO.File.Delete(Application.StartupPath & "\GIS\WEB.txt")
        End If

        If IO.File.Exists(Application.StartupPath & "\GIS\WEB.html") Then
            IO.File.Delete(Application.StartupPath & "\GIS\WEB.html")

        End If
        Using myfile1 As New System.IO.StreamWriter(Application.StartupPath & "\GIS\WEB.txt", False)
            myfile1.WriteLine("<!DOCTYPE html>")
            myfile1.WriteLine("<html>")
            myfile1.WriteLine("<head>")
            myfile1.WriteLine("<meta http-equiv='content-type' content='text/html; charset=UTF-8'/>")

            myfile1.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
            myfile1.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")


            myfile1.WriteLine("<title>Google Maps JavaScript API v3 Example: Markers, Info Window and StreetView</title> ")
            ' The library is loaded synchronously in the head, so google.maps already exists when
            ' the inline script in the body runs. No callback is needed.
            myfile1.WriteLine("<script type='text/javascript'  src='http://maps.google.com/maps/api/js?key=" & tmpAPI_KEY & "&sensor=false'></script> ")
            myfile1.WriteLine("</head> ")
            myfile1.WriteLine("<body style='font-family: Arial; font-size: 12px;'> ")

            myfile1.WriteLine("<div style='width: 100%; '>")
            myfile1.WriteLine("<div id='map' style='width: 80%; height: 500px; float: left;'></div>")
            myfile1.WriteLine("<div id='panel' style='width: 20%; float: right;'></div>")
            myfile1.WriteLine("</div>")
            myfile1.WriteLine("<script type='text/javascript'>")

            myfile1.WriteLine("var directionsService = new google.maps.DirectionsService();")
            myfile1.WriteLine("var directionsDisplay = new google.maps.DirectionsRenderer();")

            myfile1.WriteLine("var map = new google.maps.Map(document.getElementById('map'), {")
            myfile1.WriteLine("zoom:7,")
            myfile1.WriteLine("mapTypeId: google.maps.MapTypeId.ROADMAP")
            myfile1.WriteLine("});")
            myfile1.WriteLine("directionsDisplay.setMap(map);")
            myfile1.WriteLine("directionsDisplay.setPanel(document.getElementById('panel'));")

            myfile1.WriteLine("var request = {")
            ' Origin and destination are passed as "lat,lng" text with six decimals, so the
            ' directions service receives plain coordinates.
            myfile1.WriteLine("origin: '" & CDbl(pLatitude).ToString("##0.000000") & "," & CDbl(pLongitude).ToString("##0.000000") & "',")
            myfile1.WriteLine("destination: '" & CDbl(tmpLat).ToString("##0.000000") & "," & CDbl(tmpLong).ToString("##0.000000") & "',")
            myfile1.WriteLine("travelMode: google.maps.DirectionsTravelMode.DRIVING")
            myfile1.WriteLine("};")


            ' The route is drawn only when the status is OK. On any other status the map and panel
            ' stay without a route.
            myfile1.WriteLine("directionsService.route(request, function(response, status) {")
            myfile1.WriteLine(" if (status == google.maps.DirectionsStatus.OK) {")
            myfile1.WriteLine("directionsDisplay.setDirections(response);")
            myfile1.WriteLine("}")
            myfile1.WriteLine("});")

            myfile1.WriteLine("</script>")
            myfile1.WriteLine("</body>")
            myfile1.WriteLine("</html>")

        End Using

        IO.File.Copy(Application.StartupPath & "\GIS\WEB.txt", Application.StartupPath & "\GIS\WEB.html")
        Try
            Dim url As New System.Text.StringBuilder
            url.Append(Application.StartupPath & "\GIS\WEB.html")
            Me.WebBrowser1.Navigate(url.ToString)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Problem encountered please check internet connection!")
        End Try

        Cursor.Current = Cursors.Default
    End Sub
End Class
