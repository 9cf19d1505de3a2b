' Builds a web map of people in the disability table who have home coordinates, and shows it in
' WebBrowser1. Each person's pin is colored by whether they had a matching community service visit
' in the chosen date range. Clicking the add button first rotates to an unused API key from
' l_api_key. showGIS then queries village outlines, village centers, the unit's own location and
' the people, writes an HTML page whose script draws them, and loads that page. The print button
' saves Panel1 as a PNG and passes its path to a local report. Click handlers keep optTYPEALL
' checked only while both type boxes are checked.
Imports Microsoft.Reporting.WinForms

Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows.Forms

Imports System.Text
Imports System.IO

Public Class frmDisabilityVisitGIS
    ''' <summary>
    ''' Key written into the map script URL. It is empty until Set_API_KEY finds a row, and each
    ''' page built afterwards uses whatever key the last call chose.
    ''' </summary>
    Private tmpAPI_KEY As String = ""

    ''' <summary>
    ''' Holds the one table the print handler builds. Its tables are cleared before each print, so
    ''' Tables(0) is always the newest.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt3 As New DataSet

    ''' <summary>
    ''' Declared As Object, so the .Name and .value assignments in the print handler are late-bound.
    ''' The same instance is reused for every print.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource
    Private Sub frmDisabilityVisitGIS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Each combo item's value TV joins PROVINCE_ID, AMPHUR_ID, TAMBOL_ID and VILLAGE into one
        ' key, e.g. '10','01','02','03' gives '10010203'. showGIS compares this key with the same
        ' four home fields run together.
        Dim dsPatientGroup As DataSet
        dsPatientGroup = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.PROVINCE_ID,A.AMPHUR_ID,A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        ' With no rows the combo stays unbound and SelectedValue is Nothing, which SqlText later
        ' turns into an empty string inside the village filters.
        If dsPatientGroup.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = dsPatientGroup.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With

        End If

        ' Starting state has both kinds of people pin on, which matches the rule that optTYPEALL
        ' is checked exactly when both boxes are.
        optTYPEALL.Checked = True
        chkType3.Checked = True
        chkType1.Checked = True


    End Sub
    ''' <summary>
    ''' Prepares a value for a single-quoted SQL literal. Backslashes are doubled first and single
    ''' quotes second, so the added backslashes are not touched again. Nothing or DBNull gives "".
    ''' Example: O'Ne\il becomes O''Ne\\il.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return Replace(Replace(CStr(value), "\", "\\"), "'", "''")
    End Function
    Private Function JsText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Dim sb As New StringBuilder
        For Each c As Char In CStr(value)
            Dim code As Integer = AscW(c)
            If code < 32 OrElse code = &H2028 OrElse code = &H2029 OrElse c = "\"c OrElse c = "'"c OrElse c = """"c OrElse c = "<"c OrElse c = ">"c OrElse c = "&"c Then
                sb.Append("\u" & code.ToString("x4"))
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Rotates through l_api_key. It takes one row with STATUS '0' and marks it '1' so the next
    ''' call picks another. When none are left it resets every row to '0' and tries again. If the
    ''' table has no rows, tmpAPI_KEY keeps its earlier value.
    ''' </summary>
    Private Sub Set_API_KEY()
        ' LIMIT 1 without ORDER BY takes whichever unused row the database returns first.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
        If ds.Tables(0).Rows.Count > 0 Then
            tmpAPI_KEY = ds.Tables(0).Rows(0).Item("API_KEY")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & SqlText(tmpAPI_KEY) & "'")
        Else
            ' Every key has been used, so all are reset to '0' to start a new round that the
            ' repeated query below can draw from.
            ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("l_api_key", "STATUS = '0'")
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
            If ds.Tables(0).Rows.Count > 0 Then
                tmpAPI_KEY = ds.Tables(0).Rows(0).Item("API_KEY")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & SqlText(tmpAPI_KEY) & "'")
            End If

        End If
    End Sub
    ''' <summary>
    ''' optTYPEALL mirrors whether both type boxes are checked, so clearing either box clears it.
    ''' </summary>
    Private Sub chkType3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkType3.Click
        If chkType3.Checked = False Or chkType1.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub

    Private Sub chkType1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkType1.Click
        If chkType3.Checked = False Or chkType1.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Choosing the all option turns both type boxes on. Unchecking it changes nothing here,
    ''' because the boxes decide its state.
    ''' </summary>
    Private Sub optTYPEALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTYPEALL.Click
        If optTYPEALL.Checked = True Then
            chkType3.Checked = True
            chkType1.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The key must be chosen before showGIS runs, since the page's script URL is written from
    ''' tmpAPI_KEY.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Set_API_KEY()
        showGIS()
    End Sub

    ''' <summary>
    ''' Writes the map page in one pass: an optional outline polygon, then a single markers array
    ''' filled from village centers, the unit's location and the two groups of people, then script
    ''' that draws them and fits the view. Only the navigation step is inside Try, so query or file
    ''' errors reach the caller.
    ''' </summary>
    Public Sub showGIS()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim i As Integer
        Dim strCampus_ID As String = ""
        Dim strORG_ID As String = ""
        Dim strDate, strHname, strAddr, strTambon, strArea, strVillID, strTypeArea As String
        strHname = ""
        strAddr = ""
        strTambon = ""
        strVillID = ""
        strDate = ""
        strTypeArea = ""
        strArea = ""

        ' The home codes are run together with each NULL replaced by '00', so the string keeps its
        ' width and can match the combo key. Example: a NULL village with codes 10, 01, 02 gives
        ' '10010200'.
        If chkVill.Checked = True Then
            strVillID = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & SqlText(cboVillage.SelectedValue) & "'"
        Else
            strVillID = ""
        End If


        ' Both files are removed before writing. The .html must go because File.Copy below, called
        ' without overwrite, throws if the destination already exists.
        If System.IO.File.Exists(Application.StartupPath & "\GIS\pingpong.txt") Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\pingpong.txt")
        End If

        If System.IO.File.Exists(Application.StartupPath & "\GIS\pingpong.html") Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\pingpong.html")
        End If

        Using sw As StreamWriter = New StreamWriter(Application.StartupPath & "\GIS\pingpong.txt", False)

            sw.WriteLine("<html>")
            sw.WriteLine("<head>")
            sw.WriteLine("<meta name='viewport' content='initial-scale=1.0, user-scalable=no' />")
            sw.WriteLine("<meta http-equiv='content-type' content='text/html; charset=UTF-8'/>")
            sw.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
            sw.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")
            sw.WriteLine("<title>Google Maps JavaScript API v3 Example: Markers, Info Window and StreetView</title> ")
            sw.WriteLine("<link href='http://code.google.com/apis/maps/documentation/javascript/examples/default.css' rel='stylesheet' type='text/css' /> ")
            sw.WriteLine("<script type='text/javascript' src='https://maps.googleapis.com/maps/api/js?key=" & tmpAPI_KEY & "&sensor=true'></script>")
            ' The local script and icon paths come from the startup folder, with backslashes
            ' turned into forward slashes for use in the page.
            sw.WriteLine("<script type='text/javascript' src='" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/js/infobox.js'></script>")
            sw.WriteLine("<script type='text/javascript'>")

            sw.WriteLine("  function initialize() {")
            sw.WriteLine("      var map = new google.maps.Map(document.getElementById('map-canvas'), {")
            sw.WriteLine(" mapTypeId: google.maps.MapTypeId.ROADMAP,")
            sw.WriteLine("streetViewControl: true")
            sw.WriteLine(" });")

            sw.WriteLine("  var iconBase = '" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/images/';")


            ' Draws a shaded outline from the non-center points of n_village_gis. ROWID+0 forces a
            ' numeric sort, so row 10 comes after 9 rather than after 1.
            If chkArea.Checked = True Then
                Dim dsAdd_VS As DataSet
                sw.WriteLine("  var newarkcoords = [")
                If chkVill.Checked = True Then
                    ' With a village chosen, only points whose VILLAGE equals the combo key are
                    ' used for the outline.
                    dsAdd_VS = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' AND VILLAGE = '" & SqlText(cboVillage.SelectedValue) & "' ORDER BY ROWID+0  ")
                Else
                    dsAdd_VS = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' ORDER BY ROWID+0  ")

                End If

                If dsAdd_VS.Tables(0).Rows.Count > 0 Then
                    For i = 0 To dsAdd_VS.Tables(0).Rows.Count - 1
                        ' Every point except the last gets a trailing comma so the array literal
                        ' closes cleanly. With no rows the array is empty and the polygon has no
                        ' path.
                        If i < dsAdd_VS.Tables(0).Rows.Count - 1 Then
                            sw.WriteLine(" { Longitude: " & dsAdd_VS.Tables(0).Rows(i).Item("LONGITUDE") & "," & " Latitude: " & dsAdd_VS.Tables(0).Rows(i).Item("LATITUDE") & " },")
                        Else
                            sw.WriteLine(" { Longitude: " & dsAdd_VS.Tables(0).Rows(i).Item("LONGITUDE") & "," & " Latitude: " & dsAdd_VS.Tables(0).Rows(i).Item("LATITUDE") & " }")
                        End If



                    Next

                End If
                sw.WriteLine(" ];")

                sw.WriteLine("var NewarkHighlight;")
                sw.WriteLine(" var mNewarkCoords = new Array;")
                ' The page converts each {Longitude, Latitude} object into a LatLng, passing
                ' latitude first as the constructor expects.
                sw.WriteLine("  for (var i = 0; i < newarkcoords.length; i++) {")
                sw.WriteLine(" mNewarkCoords[i] = new google.maps.LatLng(newarkcoords[i].Latitude, newarkcoords[i].Longitude);")
                sw.WriteLine(" }")
                sw.WriteLine(" NewarkHighlight = new google.maps.Polygon({")
                sw.WriteLine(" paths: mNewarkCoords,")
                sw.WriteLine(" strokeColor: '#99cc33',")
                sw.WriteLine("  strokeOpacity: 0.8,")
                sw.WriteLine(" strokeWeight: 2,")
                sw.WriteLine("  fillColor: '#99cc33',")
                sw.WriteLine("  fillOpacity: 0.25")
                sw.WriteLine("   });")
                sw.WriteLine("  NewarkHighlight.setMap(map);")
            End If

            Dim lat_val As String
            Dim lng_val As String
            Dim address As String
            Dim dsLatLng As DataSet
            sw.WriteLine("  var markers = [")
            ' Village center rows become markers whether or not a village is chosen. VILLAGE is
            ' split: its first six characters go to a tambon name lookup and characters 7 and 8
            ' become the village number. Example: '12345603' gives address '123456' and village
            ' '03'.
            dsLatLng = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE,SUBSTR(VILLAGE,7,2) AS VILLAGE,SUBSTR(VILLAGE,1,6) AS ADDRESS", "n_village_gis", " WHERE CENTER = '1' ORDER BY ROWID+0  ")
            If dsLatLng.Tables(0).Rows.Count > 0 Then

                For i = 0 To dsLatLng.Tables(0).Rows.Count - 1
                    lat_val = dsLatLng.Tables(0).Rows(i).Item("LATITUDE")
                    lng_val = dsLatLng.Tables(0).Rows(i).Item("LONGITUDE")
                    ' CInt drops the leading zero, so '03' is shown as 3. A non-numeric pair would
                    ' throw here.
                    address = "หมู่ " & CInt(dsLatLng.Tables(0).Rows(i).Item("VILLAGE")).ToString("0") & ClsBusiness.Lc_Business.SELECT_NAME_TAMBON_ADDRESS(dsLatLng.Tables(0).Rows(i).Item("ADDRESS"))
                    ' These entries carry name2, which the page shows as a permanent text label
                    ' next to the marker.
                    sw.WriteLine(" { lat: " & lat_val & ", lng: " & lng_val & ", name: '" & JsText(address) & "',name2: '" & JsText(address) & "', iconss: iconBase + '' },")
                Next

            End If

            ' The unit's own location is added only when both coordinates are set, with its own
            ' icon and a label from vHname. Format ##0.000000 keeps six decimals, e.g. 13.75
            ' becomes 13.750000.
            If ModVariable.pLatitude <> "" And ModVariable.pLongitude <> "" Then
                sw.WriteLine(" { lat: " & CDbl(ModVariable.pLatitude).ToString("##0.000000") & ", lng: " & CDbl(ModVariable.pLongitude).ToString("##0.000000") & ",  name2: '" & JsText(ModVariable.vHname) & "', name: '" & JsText(ModVariable.vHname) & "', iconss: iconBase + 'hospitals.png' },")
            End If

            ' Green pins are people whose disability row has STATUS_AF other than '8', who have
            ' home coordinates, and who have at least one m_community_service row in the date
            ' range with COMSERVICE starting 1A3. GROUP BY A.PID keeps one pin per person.
            If chkType1.Checked = True Then
                ' Each picker date is formatted yyyyMMdd, 543 is subtracted from its four-digit
                ' year, and the month and day are appended to form the number compared with
                ' DATE_SERV. Example: a year reading 2567 with 0115 gives 20240115. Both ends of
                ' the range are inclusive.
                Dim dsComCare = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,LNAME,NAME,LATITUDE,LONGITUDE,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILL", "m_disability A JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID) ", " WHERE A.STATUS_AF <> '8' AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '') " & strCampus_ID & strORG_ID & strDate & strHname & strAddr & strTambon & strTypeArea & strArea & strVillID & "  AND A.PID IN(SELECT PID FROM m_community_service WHERE STATUS_AF <> '8'  AND (DATE_SERV >= " & CDbl(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND COMSERVICE LIKE '1A3%' ) GROUP BY A.PID  ORDER BY NAME,LNAME ")


                If dsComCare.Tables(0).Rows.Count > 0 Then

                    For i = 0 To dsComCare.Tables(0).Rows.Count - 1
                        Dim strName1 As String = ""
                        Dim strName2 As String = ""
                        Dim strPrename As String = ""
                        Dim strDescription As String
                        Dim iconImage As String

                        ' The prename code is looked up as display text. When PRENAME is NULL,
                        ' Nothing concatenates as an empty string.
                        If Not IsDBNull(dsComCare.Tables(0).Rows(i).Item("PRENAME")) Then
                            strPrename = dsComCare.Tables(0).Rows(i).Item("PRENAME").ToString
                            strPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(strPrename)
                        Else
                            strPrename = Nothing
                        End If

                        If Not IsDBNull(dsComCare.Tables(0).Rows(i).Item("NAME")) Then
                            Try

                                ' NAME goes through Decode. If that throws, the first-name part
                                ' becomes empty instead of stopping the page.
                                strName1 = strPrename & Decode(dsComCare.Tables(0).Rows(i).Item("NAME")).ToString
                            Catch ex As Exception
                                strName1 = ""
                            End Try

                        Else
                            strName1 = ""
                        End If
                        If Not IsDBNull(dsComCare.Tables(0).Rows(i).Item("LNAME")) Then
                            Try

                                ' The full name is built on strName1. A NULL or undecodable LNAME
                                ' therefore blanks the whole name, while a failed NAME still
                                ' leaves a space plus the last name.
                                strName2 = strName1 & " " & Decode(dsComCare.Tables(0).Rows(i).Item("LNAME")).ToString
                            Catch ex As Exception
                                strName2 = ""
                            End Try

                        Else
                            strName2 = ""

                        End If

                        ' Hover text is the full name, the PID in brackets, the house, then the
                        ' fixed label and the village number. Example: name 'A B', PID 123, house
                        ' 5, village 3 gives 'A B (123),5' followed by the label and 3.
                        strDescription = "" & strName2 & " (" & dsComCare.Tables(0).Rows(i).Item("PID") & ")," & dsComCare.Tables(0).Rows(i).Item("HOUSE") & " หมู่" & dsComCare.Tables(0).Rows(i).Item("VILL")

                        ' Coordinates are reformatted to six decimals. CDbl throws on non-numeric
                        ' text, though the query already drops empty values.
                        lat_val = CDbl(dsComCare.Tables(0).Rows(i).Item("LATITUDE")).ToString("##0.000000")
                        lng_val = CDbl(dsComCare.Tables(0).Rows(i).Item("LONGITUDE")).ToString("##0.000000")
                        iconImage = ""
                        iconImage = "grn-pushpin.png"


                        ' People markers have no name2, so the page's label falls back to '' and
                        ' the description appears only as the hover title and in the click window.
                        sw.WriteLine(" { lat: " & lat_val & ", lng: " & lng_val & ", name: '" & JsText(strDescription) & "', iconss: iconBase + '" & iconImage & "' },")

                    Next

                End If
            End If

            ' Red pins use the same query with NOT IN, so for one date range no person can appear
            ' in both colors.
            If chkType3.Checked = True Then
                Dim dsComCare = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,LNAME,NAME,LATITUDE,LONGITUDE,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILL", "m_disability A JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID) ", " WHERE A.STATUS_AF <> '8' AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '') " & strCampus_ID & strORG_ID & strDate & strHname & strAddr & strTambon & strTypeArea & strArea & strVillID & "  AND A.PID NOT IN(SELECT PID FROM m_community_service WHERE STATUS_AF <> '8'  AND (DATE_SERV >= " & CDbl(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND COMSERVICE LIKE '1A3%')  GROUP BY A.PID  ORDER BY NAME,LNAME ")


                If dsComCare.Tables(0).Rows.Count > 0 Then

                    For i = 0 To dsComCare.Tables(0).Rows.Count - 1
                        Dim strName1 As String = ""
                        Dim strName2 As String = ""
                        Dim strPrename As String = ""
                        Dim strDescription As String
                        Dim iconImage As String

                        If Not IsDBNull(dsComCare.Tables(0).Rows(i).Item("PRENAME")) Then
                            strPrename = dsComCare.Tables(0).Rows(i).Item("PRENAME").ToString
                            strPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(strPrename)
                        Else
                            strPrename = Nothing
                        End If

                        If Not IsDBNull(dsComCare.Tables(0).Rows(i).Item("NAME")) Then
                            Try

                                strName1 = strPrename & Decode(dsComCare.Tables(0).Rows(i).Item("NAME")).ToString
                            Catch ex As Exception
                                strName1 = ""
                            End Try

                        Else
                            strName1 = ""
                        End If
                        If Not IsDBNull(dsComCare.Tables(0).Rows(i).Item("LNAME")) Then
                            Try

                                strName2 = strName1 & " " & Decode(dsComCare.Tables(0).Rows(i).Item("LNAME")).ToString
                            Catch ex As Exception
                                strName2 = ""
                            End Try

                        Else
                            strName2 = ""

                        End If

                        strDescription = "" & strName2 & " (" & dsComCare.Tables(0).Rows(i).Item("PID") & ")," & dsComCare.Tables(0).Rows(i).Item("HOUSE") & " หมู่" & dsComCare.Tables(0).Rows(i).Item("VILL")

                        lat_val = CDbl(dsComCare.Tables(0).Rows(i).Item("LATITUDE")).ToString("##0.000000")
                        lng_val = CDbl(dsComCare.Tables(0).Rows(i).Item("LONGITUDE")).ToString("##0.000000")
                        iconImage = ""
                        iconImage = "red-pushpin.png"
                        sw.WriteLine(" { lat: " & lat_val & ", lng: " & lng_val & ", name: '" & JsText(strDescription) & "', iconss: iconBase + '" & iconImage & "' },")

                    Next

                End If
            End If


            sw.WriteLine(" ];")


            ' addMarker is a function declaration, so it is hoisted and can be called here before
            ' its text appears.
            sw.WriteLine(" for (index in markers) addMarker(markers[index]);")
            sw.WriteLine(" function addMarker(data) {")
            sw.WriteLine(" var marker = new google.maps.Marker({")
            sw.WriteLine(" position: new google.maps.LatLng(data.lat, data.lng),")
            sw.WriteLine(" map: map,")
            sw.WriteLine(" title: data.name,")
            sw.WriteLine(" animation: google.maps.Animation.DROP,")
            sw.WriteLine(" icon: data.iconss")

            sw.WriteLine(" });")
            ' The label is an InfoBox from infobox.js, drawn in the map pane with no close box and
            ' no auto-pan, so it reads like fixed text beside the marker.
            sw.WriteLine(" var label = document.createElement('DIV');")
            ' createTextNode inserts the names as plain text, so they are not parsed as HTML.
            sw.WriteLine(" label.appendChild(document.createTextNode(data.name2 || ''));")
            sw.WriteLine(" var myOptions = {content: label,boxStyle: {border: '0px solid black',textAlign: 'left',fontSize: '10pt',width: '500px' }")
            sw.WriteLine(" ,disableAutoPan: true,pixelOffset: new google.maps.Size(-25, 0),position: new google.maps.LatLng(data.lat, data.lng),closeBoxURL: '',isHidden: false,pane: 'mapPane',enableEventPropagation: true};")
            sw.WriteLine(" var ibLabel = new InfoBox(myOptions);")
            sw.WriteLine(" ibLabel.open(map);")
            sw.WriteLine("  var content = document.createElement('DIV');")
            sw.WriteLine(" var title = document.createElement('DIV');")
            sw.WriteLine(" title.appendChild(document.createTextNode(data.name || ''));")
            sw.WriteLine(" content.appendChild(title);")
            sw.WriteLine(" var streetview = document.createElement('DIV');")
            sw.WriteLine(" streetview.style.width = '200px';")
            sw.WriteLine("  streetview.style.height = '200px';")
            sw.WriteLine("  content.appendChild(streetview);")
            sw.WriteLine(" var infowindow = new google.maps.InfoWindow({")
            sw.WriteLine("  content: content")
            sw.WriteLine(" });")
            sw.WriteLine("  google.maps.event.addListener(marker, 'click', function() {")
            sw.WriteLine("  infowindow.open(map, marker);")
            sw.WriteLine(" });")
            ' The panorama is created once, on the window's first domready, because the streetview
            ' div must be in the document before the panorama attaches to it.
            sw.WriteLine("   google.maps.event.addListenerOnce(infowindow, 'domready', function() {")
            sw.WriteLine("  var panorama = new google.maps.StreetViewPanorama(streetview, {")
            sw.WriteLine(" navigationControl: false,")
            sw.WriteLine(" enableCloseButton: false,")
            sw.WriteLine(" addressControl: false,")
            sw.WriteLine(" linksControl: false,")
            sw.WriteLine(" visible: true,")
            sw.WriteLine(" position: marker.getPosition()")
            sw.WriteLine("  });")
            sw.WriteLine(" });")
            sw.WriteLine(" }")
            ' The view is fitted to every marker, which also supplies the center and zoom that the
            ' map options leave out.
            sw.WriteLine("  var bounds = new google.maps.LatLngBounds();")
            sw.WriteLine("  for (index in markers) {")
            sw.WriteLine(" var data = markers[index];")
            sw.WriteLine(" bounds.extend(new google.maps.LatLng(data.lat, data.lng));")
            sw.WriteLine(" }")
            sw.WriteLine(" map.fitBounds(bounds);")
            sw.WriteLine(" }")


            sw.WriteLine(" </script> ")
            sw.WriteLine(" </head> ")
            sw.WriteLine(" <body onload='initialize()'> ")
            sw.WriteLine("   <div id='map-canvas'></div> ")
            sw.WriteLine("</body>")
            sw.WriteLine("</html>")

        End Using
        ' The copy runs after the Using block has flushed and closed the .txt, so the .html
        ' receives the complete page.
        System.IO.File.Copy(Application.StartupPath & "\GIS\pingpong.txt", Application.StartupPath & "\GIS\pingpong.html")
        Try
            Dim sBuild As New StringBuilder
            sBuild.Append(Application.StartupPath & "\GIS\pingpong.html")
            ' A navigation failure shows its message in a dialog, and the cursor is still reset
            ' below.
            WebBrowser1.Navigate(sBuild.ToString())
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Problem encountered please check internet connection!")
        End Try

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Saves what Panel1 currently draws as web.png, then opens rptWeb.rdlc with a single row that
    ''' points at that image.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click

        ' The old image is deleted first, so a failed save cannot leave an earlier map behind for
        ' the report.
        If System.IO.File.Exists(Application.StartupPath & "\GIS\web.png") Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\web.png")
        End If
        Dim drc As Bitmap = New Bitmap(Panel1.Width, Panel1.Height)
        Panel1.DrawToBitmap(drc, Panel1.ClientRectangle)
        drc.Save(Application.StartupPath & "\GIS\web.png", Imaging.ImageFormat.Png)

        Dim tblMain As DataTable
        tblMain = New DataTable()
        Dim dcol0 As DataColumn
        Dim dcol1 As DataColumn
        Dim dcol2 As DataColumn
        Dim dcol3 As DataColumn

        Dim rowMain As DataRow
        tblMain.Clear()
        dcol0 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dcol1 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dcol2 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dcol3 = New DataColumn("FIELD4", Type.GetType("System.String"))

        tblMain.Columns.Add(dcol0)
        tblMain.Columns.Add(dcol1)
        tblMain.Columns.Add(dcol2)
        tblMain.Columns.Add(dcol3)

        ' Clearing first keeps Tables(0) pointing at the table added below.
        dsRpt.Tables.Clear()

        rowMain = tblMain.NewRow()
        rowMain("FIELD1") = "แผนที่แสดงการเยี่ยมบ้านผู้พิการ "
        ' One fixed substring in vHname is replaced with another fixed text before it is shown.
        rowMain("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
        ' FIELD3 carries the snapshot's file path. The report can load it only because external
        ' images are enabled below.
        rowMain("FIELD3") = Application.StartupPath & "\GIS\web.png"
        rowMain("FIELD4") = ""


        tblMain.Rows.Add(rowMain)
        dsRpt.Tables.Add(tblMain)


        Dim frmViewer As New frmReportView
        Dim rp1 As New ReportParameter("RateId")


        frmViewer.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptWeb.rdlc"
        frmViewer.ReportViewer1.LocalReport.DataSources.Clear()


        frmViewer.ReportViewer1.LocalReport.EnableExternalImages = True


        ' This name must match the dataset name inside rptWeb.rdlc, or the report cannot bind its
        ' fields.
        CurrentReportDataSource.Name = "DataSet20F" ' Name of the report dataset in our .RDLC file
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frmViewer.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1", the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then

        Else
            frmViewer.ShowDialog()
        End If
    End Sub

End Class
