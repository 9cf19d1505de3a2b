' Builds a map page for palliative patients whose coordinates are recorded, and shows it in the
' embedded browser. The patients can be filtered by village, by volunteer, by provider and by
' score band. When the form loads, it fills the village and provider pickers. Choosing a provider
' fills the volunteer picker. The add button claims an API key from l_api_key and then calls
' showGIS, which queries the database and writes WEB.txt as HTML with JavaScript for the Google
' Maps API, copies it to WEB.html and navigates to it. The print button captures Panel1 to a PNG
' and passes its path to a local RDLC report.
Imports System.IO
Imports System.Text
Imports System.Math
Imports System.Data
Imports System.Data.OleDb
Public Class frmPalliative_GIS
    ''' <summary>
    ''' Holds the key claimed by Set_API_KEY. showGIS embeds it in the Maps script URL, so it must
    ''' be set before showGIS runs.
    ''' </summary>
    Dim tmpAPI_KEY As String = ""
    ''' <summary>
    ''' Report data for cmdPrintReport1. It is cleared on each print, so its Tables(0) is always the
    ''' newest one-row table.
    ''' </summary>
    Private dsRpt As New DataSet
    Private dsRpt3 As New DataSet
    ''' <summary>
    ''' Declared as Object, so Name and value are set late-bound in cmdPrintReport1. The same
    ''' instance is reused for every print.
    ''' </summary>
    Private CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' The two pickers are bound only when their queries return rows. Otherwise they stay unbound.
    ''' </summary>
    Private Sub frmPalliative_GIS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' TV joins the province, amphur, tambol and village IDs into one code. showGIS compares
        ' this against the same concatenation of CHANGWAT, AMPUR, TAMBON and VILLAGE from m_home,
        ' with '00' used for missing parts.
        Dim oDS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.PROVINCE_ID,A.AMPHUR_ID,A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        If oDS.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = oDS.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        ' Lists only providers with STATUS_AF '1' and at least one n_vhid row. GROUP BY collapses
        ' the duplicates the join produces when a provider has several volunteers.
        Dim pDS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PROVIDER,CONCAT(C.PRENAME,NAME,' ',LNAME) AS PROVIDER_NAME", " m_provider A JOIN  n_vhid B ON(A.PROVIDER = B.PROVIDER) JOIN l_prename C ON(A.PRENAME = C.PRENAME_CODE) ", " WHERE A.STATUS_AF = '1' GROUP BY A.PROVIDER ORDER BY A.PROVIDERTYPE  ")
        If pDS.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = pDS.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = 0
            End With
        End If
    End Sub
    ''' <summary>
    ''' Makes a value usable inside a single-quoted SQL literal. It doubles each backslash and each
    ''' apostrophe, so O'Neil becomes O''Neil. Concatenating with "" turns Nothing into an empty
    ''' string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return (value & "").Replace("\", "\\").Replace("'", "''")
    End Function
    Private Function JsText(ByVal value As Object) As String
        Dim sb As New StringBuilder
        For Each c As Char In (value & "")
            Dim code As Integer = AscW(c)
            If code < 32 OrElse code = &H2028 OrElse code = &H2029 OrElse "\'""<>&/".IndexOf(c) >= 0 Then
                sb.Append("\u" & code.ToString("x4"))
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString
    End Function
    ''' <summary>
    ''' Rotates through the stored keys. It takes the first key with STATUS '0' and marks it '1'.
    ''' When every key is already '1', it resets all of them to '0' and takes the first again. With
    ''' an empty table, tmpAPI_KEY keeps its previous value.
    ''' </summary>
    Private Sub Set_API_KEY()
        Dim oDS_key As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
        If oDS_key.Tables(0).Rows.Count > 0 Then
            tmpAPI_KEY = oDS_key.Tables(0).Rows.Item(0).Item("API_KEY")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & SqlText(tmpAPI_KEY) & "'")
        Else
            ' The reset starts a new round, so each key is handed out once per cycle.
            ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("l_api_key", "STATUS = '0'")
            oDS_key = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
            If oDS_key.Tables(0).Rows.Count > 0 Then
                tmpAPI_KEY = oDS_key.Tables(0).Rows.Item(0).Item("API_KEY")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & SqlText(tmpAPI_KEY) & "'")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each filter is built as a SQL fragment beginning with AND, and the fragments are appended to
    ''' the patient query's WHERE clause. An unchecked filter contributes a blank string.
    ''' </summary>
    Public Sub showGIS()
        Cursor.Current = Cursors.WaitCursor
        Dim Tmp_loc As String = ""
        Dim Tmp_score As String = ""
        Dim tmp_v As String = ""
        Dim VHID As String = ""
        Dim PROVIDER As String = ""
        ' Uses the combined area code from cboVillage, so it matches only homes whose four
        ' location parts all agree.
        If chkVill.Checked = True Then
            tmp_v = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & SqlText(cboVillage.SelectedValue) & "'"
        Else
            tmp_v = ""
        End If
        VHID = ""
        PROVIDER = ""
        If chkVHID.Checked = True Then
            VHID = " AND D.VHID = '" & SqlText(cboVHID.SelectedValue) & "'"
        Else
            VHID = " "
        End If
        ' Filters on txtPROVIDER, which cboPROVIDER_SelectionChangeCommitted fills. cmdAdd refuses
        ' to run when it is empty and this box is checked.
        If CheckBox1.Checked = True Then
            PROVIDER = " AND D.PROVIDER = '" & SqlText(txtPROVIDER.Text) & "'"
        Else
            PROVIDER = " "
        End If

        ' Band 1 is scores 80 to 100, band 2 is 40 to 70, and band 3 is 0 to 30. Combinations are
        ' unions of these bands. Any combination not listed, including none checked or bands 1 and
        ' 3 only, leaves Tmp_score empty, so scores are not filtered.
        If chkType1.Checked = True And chkType2.Checked = False And chkType3.Checked = False Then
            Tmp_score = " AND SCORE IN('80','90','100') "
        ElseIf chkType1.Checked = True And chkType2.Checked = True And chkType3.Checked = False Then
            Tmp_score = "  AND  SCORE IN('40','50','60','70','80','90','100')  "
        ElseIf chkType1.Checked = True And chkType2.Checked = True And chkType3.Checked = True Then
            Tmp_score = "  AND  SCORE IN('0','10','20','30','40','50','60','70','80','90','100')  "
        ElseIf chkType1.Checked = False And chkType2.Checked = True And chkType3.Checked = False Then
            Tmp_score = "  AND  SCORE IN('40','50','60','70')  "
        ElseIf chkType1.Checked = False And chkType2.Checked = True And chkType3.Checked = True Then
            Tmp_score = "  AND  SCORE IN('0','10','20','30','40','50','60','70')  "
        ElseIf chkType1.Checked = False And chkType2.Checked = False And chkType3.Checked = True Then
            Tmp_score = "  AND SCORE IN('0','10','20','30')  "
        End If

        ' Both files are removed first because File.Copy below is called without overwrite and
        ' would throw if WEB.html already existed.
        If File.Exists(Application.StartupPath & "\GIS\WEB.txt") = True Then
            File.Delete(Application.StartupPath & "\GIS\WEB.txt")
        End If
        If File.Exists(Application.StartupPath & "\GIS\WEB.html") = True Then
            File.Delete(Application.StartupPath & "\GIS\WEB.html")
        End If
        Using outfile As New IO.StreamWriter(Application.StartupPath & "\GIS\WEB.txt", False)
            outfile.WriteLine("<html>")
            outfile.WriteLine("<head>")
            outfile.WriteLine("<meta name='viewport' content='initial-scale=1.0, user-scalable=no' />")
            outfile.WriteLine("<meta http-equiv='content-type' content='text/html; charset=UTF-8'/>")
            outfile.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
            outfile.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")
            outfile.WriteLine("<title>Google Maps JavaScript API v3 Example: Markers, Info Window and StreetView</title> ")
            outfile.WriteLine("<link href='http://code.google.com/apis/maps/documentation/javascript/examples/default.css' rel='stylesheet' type='text/css' /> ")
            ' The Maps script is loaded with the key claimed by Set_API_KEY. The InfoBox script
            ' and the icons are loaded from local paths, with backslashes turned into forward
            ' slashes.
            outfile.WriteLine("<script type='text/javascript' src='https://maps.googleapis.com/maps/api/js?key=" & tmpAPI_KEY & "&sensor=true'></script>")
            outfile.WriteLine("<script type='text/javascript' src='" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/js/infobox.js'></script>")
            outfile.WriteLine("<script type='text/javascript'>")
            outfile.WriteLine("  function initialize() {")
            outfile.WriteLine("      var map = new google.maps.Map(document.getElementById('map-canvas'), {")
            outfile.WriteLine(" mapTypeId: google.maps.MapTypeId.ROADMAP,")
            outfile.WriteLine("streetViewControl: true")
            outfile.WriteLine(" });")
            outfile.WriteLine("  var iconBase = '" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/images/';")
            ' The outline polygon uses the n_village_gis rows that are not centre points. It uses
            ' all of them, or only those for the chosen village when the village filter is on.
            If chkArea.Checked = True Then
                outfile.WriteLine("  var newarkcoords = [")
                Dim oDS_area As DataSet
                If chkVill.Checked = True Then
                    ' ROWID+0 sorts the vertices numerically, so 10 follows 9 rather than 1, which
                    ' keeps the polygon edges in drawing order.
                    oDS_area = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' AND VILLAGE = '" & SqlText(cboVillage.SelectedValue) & "' ORDER BY ROWID+0  ")
                Else
                    oDS_area = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' ORDER BY ROWID+0  ")
                End If
                If oDS_area.Tables(0).Rows.Count > 0 Then
                    For i As Integer = 0 To oDS_area.Tables(0).Rows.Count - 1
                        ' Every vertex but the last is followed by a comma, keeping the JavaScript
                        ' array literal well formed. With no rows, the array is empty and the
                        ' polygon draws nothing.
                        If i < oDS_area.Tables(0).Rows.Count - 1 Then
                            outfile.WriteLine(" { Longitude: " & oDS_area.Tables(0).Rows(i).Item("LONGITUDE") & "," & " Latitude: " & oDS_area.Tables(0).Rows(i).Item("LATITUDE") & " },")
                        Else
                            outfile.WriteLine(" { Longitude: " & oDS_area.Tables(0).Rows(i).Item("LONGITUDE") & "," & " Latitude: " & oDS_area.Tables(0).Rows(i).Item("LATITUDE") & " }")
                        End If
                    Next
                End If
                outfile.WriteLine(" ];")

                outfile.WriteLine("var NewarkHighlight;")

                ' The generated script turns each stored pair into a LatLng, with latitude first,
                ' and draws one green, semi-transparent polygon on the map.
                outfile.WriteLine(" var mNewarkCoords = new Array;")
                outfile.WriteLine("  for (var i = 0; i < newarkcoords.length; i++) {")
                outfile.WriteLine(" mNewarkCoords[i] = new google.maps.LatLng(newarkcoords[i].Latitude, newarkcoords[i].Longitude);")
                outfile.WriteLine(" }")
                outfile.WriteLine(" NewarkHighlight = new google.maps.Polygon({")
                outfile.WriteLine(" paths: mNewarkCoords,")
                outfile.WriteLine(" strokeColor: '#99cc33',")
                outfile.WriteLine("  strokeOpacity: 0.8,")
                outfile.WriteLine(" strokeWeight: 2,")
                outfile.WriteLine("  fillColor: '#99cc33',")
                outfile.WriteLine("  fillOpacity: 0.25")
                outfile.WriteLine("   });")
                outfile.WriteLine("  NewarkHighlight.setMap(map);")
            End If
            outfile.WriteLine("  var markers = [")
            ' Centre rows become village labels. The stored VILLAGE code is split into characters
            ' 1 to 6, which are looked up as a tambon address, and characters 7 to 8, which are
            ' the village number.
            Dim oDS_vill As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE,SUBSTR(VILLAGE,7,2) AS VILLAGE,SUBSTR(VILLAGE,1,6) AS ADDRESS", "n_village_gis", " WHERE CENTER = '1' ORDER BY ROWID+0  ")
            If oDS_vill.Tables(0).Rows.Count > 0 Then
                For i As Integer = 0 To oDS_vill.Tables(0).Rows.Count - 1
                    Dim lat_vill As String = oDS_vill.Tables(0).Rows(i).Item("LATITUDE")
                    Dim long_vill As String = oDS_vill.Tables(0).Rows(i).Item("LONGITUDE")
                    ' CInt drops leading zeros, so a village part of "05" is shown as 5.
                    Dim name_vill As String = "หมู่ " & CInt(oDS_vill.Tables(0).Rows(i).Item("VILLAGE")).ToString("0") & ClsBusiness.Lc_Business.SELECT_NAME_TAMBON_ADDRESS(oDS_vill.Tables(0).Rows(i).Item("ADDRESS"))

                    ' These entries carry name2, so addMarker gives them an always-visible text
                    ' label. Their icon is iconBase with nothing appended.
                    outfile.WriteLine(" { lat: " & lat_vill & ", lng: " & long_vill & ", name: '" & JsText(name_vill) & "',name2: '" & JsText(name_vill) & "', iconss: iconBase + '' },")
                Next
            End If
            ' The hospital marker is added only when both coordinates are non-empty. The
            ' coordinates are rounded to six decimals, as the patient markers are.
            If pLatitude <> "" And pLongitude <> "" Then
                outfile.WriteLine(" { lat: " & (CDbl(pLatitude)).ToString("##0.000000") & ", lng: " & (CDbl(pLongitude)).ToString("##0.000000") & ", name2: '" & JsText(vHname) & "', name: '" & JsText(vHname) & "', iconss: iconBase + 'hospitals.png' },")
            End If
            Dim lat, [long] As String
            Dim name As String
            Dim fullnames As String
            Dim CheckName As String
            Dim LName As String
            Dim markerIMG As String = ""

            ' Only active records (STATUS_AF '1') with DISCHARGE '9' and non-empty coordinates are
            ' mapped. The LEFT JOIN keeps homes without a volunteer, although a VHID or PROVIDER
            ' filter on D then excludes them.
            Dim oDS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,LNAME,NAME,LATITUDE,LONGITUDE,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILL,SCORE", "n_palliative A JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID) LEFT JOIN n_vhid D ON(C.VHVID = D.VHID)", " WHERE A.STATUS_AF = '1' " & Tmp_score & tmp_v & VHID & PROVIDER & " AND DISCHARGE = '9'    AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '')  ")
            If oDS.Tables(0).Rows.Count > 0 Then
                For i As Integer = 0 To oDS.Tables(0).Rows.Count - 1
                    LName = ""
                    CheckName = ""
                    fullnames = ""
                    ' The prefix code is turned into its name. NAME and LNAME are stored encoded
                    ' and are passed through ModEnCrypt.Decode. A decode failure yields an empty
                    ' part instead of stopping the loop.
                    If Not IsDBNull(oDS.Tables(0).Rows(i).Item("PRENAME")) Then
                        CheckName = oDS.Tables(0).Rows(i).Item("PRENAME").ToString
                        CheckName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(CheckName)
                    Else
                        CheckName = Nothing
                    End If
                    If Not IsDBNull(oDS.Tables(0).Rows(i).Item("NAME")) Then
                        Try
                            fullnames = CheckName & ModEnCrypt.Decode(oDS.Tables(0).Rows(i).Item("NAME")).ToString
                        Catch ex1 As Exception
                            fullnames = ""
                        End Try
                    Else
                        fullnames = ""
                    End If
                    ' LName carries the prefix and first name as well. If LNAME is null or fails
                    ' to decode, the whole personal name is empty in the label.
                    If Not IsDBNull(oDS.Tables(0).Rows(i).Item("LNAME")) Then
                        Try
                            LName = fullnames & " " & ModEnCrypt.Decode(oDS.Tables(0).Rows(i).Item("LNAME")).ToString
                        Catch ex2 As Exception
                            LName = ""
                        End Try
                    Else
                        LName = ""
                    End If

                    ' The label reads as name (PID), house, then the village number. VILL comes
                    ' from FORMAT(C.VILLAGE,0), which gives a plain number.
                    name = LName & " (" & oDS.Tables(0).Rows(i).Item("PID") & ")," & oDS.Tables(0).Rows(i).Item("HOUSE") & " หมู่" & oDS.Tables(0).Rows(i).Item("VILL")

                    ' Six fixed decimals keep the coordinates as JavaScript number literals. For
                    ' example, 16.4321 is written as 16.432100.
                    lat = (CDbl(oDS.Tables(0).Rows(i).Item("LATITUDE"))).ToString("##0.000000")
                    [long] = (CDbl(oDS.Tables(0).Rows(i).Item("LONGITUDE"))).ToString("##0.000000")
                    markerIMG = ""
                    ' Score 0 and scores 1 to 30 get the red pin, 31 to 70 get yellow, and above
                    ' 70 get green. For example, 80 is green, 40 is yellow and 20 is red.
                    If CInt(oDS.Tables(0).Rows(i).Item("SCORE")) = 0 Then
                        markerIMG = "red-pushpin.png"

                    ElseIf CInt(oDS.Tables(0).Rows(i).Item("SCORE")) > 70 Then
                        markerIMG = "grn-pushpin.png"

                    ElseIf CInt(oDS.Tables(0).Rows(i).Item("SCORE")) > 30 Then
                        markerIMG = "ylw-pushpin.png"

                    ElseIf CInt(oDS.Tables(0).Rows(i).Item("SCORE")) > 0 Then
                        markerIMG = "red-pushpin.png"

                    End If

                    ' Patient entries have no name2, so their permanent label is empty. The name
                    ' is shown only as the marker tooltip and in the click window.
                    outfile.WriteLine(" { lat: " & lat & ", lng: " & [long] & ", name: '" & JsText(name) & "', iconss: iconBase + '" & markerIMG & "' },")


                Next
            End If


            outfile.WriteLine(" ];")

            ' The function declaration is hoisted within initialize, so this loop can call
            ' addMarker before it appears in the script.
            outfile.WriteLine(" for (index in markers) addMarker(markers[index]);")

            outfile.WriteLine(" function addMarker(data) {")
            outfile.WriteLine(" var marker = new google.maps.Marker({")
            outfile.WriteLine(" position: new google.maps.LatLng(data.lat, data.lng),")
            outfile.WriteLine(" map: map,")
            outfile.WriteLine(" title: data.name,")
            outfile.WriteLine(" animation: google.maps.Animation.DROP,")
            outfile.WriteLine(" icon: data.iconss")
            outfile.WriteLine(" });")
            outfile.WriteLine(" var label = document.createElement('DIV');")
            outfile.WriteLine(" label.appendChild(document.createTextNode(data.name2 || ''));")
            outfile.WriteLine(" var myOptions = {content: label,boxStyle: {border: '0px solid black',textAlign: 'left',fontSize: '10pt',width: '500px' }")
            outfile.WriteLine(" ,disableAutoPan: true,pixelOffset: new google.maps.Size(-25, 0),position: new google.maps.LatLng(data.lat, data.lng),closeBoxURL: '',isHidden: false,pane: 'mapPane',enableEventPropagation: true};")
            outfile.WriteLine(" var ibLabel = new InfoBox(myOptions);")
            outfile.WriteLine(" ibLabel.open(map);")
            outfile.WriteLine("  var content = document.createElement('DIV');")
            outfile.WriteLine(" var title = document.createElement('DIV');")
            outfile.WriteLine(" title.appendChild(document.createTextNode(data.name));")
            outfile.WriteLine(" content.appendChild(title);")
            outfile.WriteLine(" var streetview = document.createElement('DIV');")
            outfile.WriteLine(" streetview.style.width = '200px';")
            outfile.WriteLine("  streetview.style.height = '200px';")
            outfile.WriteLine("  content.appendChild(streetview);")
            ' Each marker gets its own info window, holding the name and a 200 by 200 box for the
            ' street view.
            outfile.WriteLine(" var infowindow = new google.maps.InfoWindow({")
            outfile.WriteLine("  content: content")
            outfile.WriteLine(" });")
            outfile.WriteLine("  google.maps.event.addListener(marker, 'click', function() {")
            outfile.WriteLine("  infowindow.open(map, marker);")
            outfile.WriteLine(" });")

            ' The panorama is created once, the first time the window's DOM is ready, because the
            ' streetview element must be attached before the viewer can render into it.
            outfile.WriteLine("   google.maps.event.addListenerOnce(infowindow, 'domready', function() {")
            outfile.WriteLine("  var panorama = new google.maps.StreetViewPanorama(streetview, {")
            outfile.WriteLine(" navigationControl: false,")
            outfile.WriteLine(" enableCloseButton: false,")
            outfile.WriteLine(" addressControl: false,")
            outfile.WriteLine(" linksControl: false,")
            outfile.WriteLine(" visible: true,")
            outfile.WriteLine(" position: marker.getPosition()")
            outfile.WriteLine("  });")
            outfile.WriteLine(" });")
            outfile.WriteLine(" }")
            ' The map is zoomed and centred to fit every marker. This includes village centres and
            ' the hospital, not only the filtered patients.
            outfile.WriteLine("  var bounds = new google.maps.LatLngBounds();")
            outfile.WriteLine("  for (index in markers) {")
            outfile.WriteLine(" var data = markers[index];")
            outfile.WriteLine(" bounds.extend(new google.maps.LatLng(data.lat, data.lng));")
            outfile.WriteLine(" }")
            outfile.WriteLine(" map.fitBounds(bounds);")
            outfile.WriteLine(" }")
            outfile.WriteLine(" </script> ")
            outfile.WriteLine(" </head> ")
            outfile.WriteLine(" <body onload='initialize()'> ")
            outfile.WriteLine("   <div id='map-canvas'></div> ")
            outfile.WriteLine("</body>")
            outfile.WriteLine("</html>")

        End Using

        ' The page is written as .txt and then copied to .html, so the browser is pointed only at
        ' a file that has been fully written and closed.
        File.Copy(Application.StartupPath & "\GIS\WEB.txt", Application.StartupPath & "\GIS\WEB.html")

        ' An exception from Navigate is reported in a message box instead of being raised.
        Try
            Dim URL As New StringBuilder
            URL.Append(Application.StartupPath & "\GIS\WEB.html")
            WebBrowser1.Navigate(URL.ToString)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Problem encountered please check internet connection!")
            Exit Try
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' When the provider filter is checked, a provider must be chosen first. Otherwise the query
    ''' would filter on an empty provider.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        If CheckBox1.Checked = True Then
            If txtPROVIDER.Text = "" Then
                MessageBox.Show("เลือกผู้ให้ผู้ให้บริการก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If
        ' The key must be claimed before showGIS writes it into the page. Each click moves the
        ' rotation on by one key.
        Set_API_KEY()
        Call showGIS()
    End Sub

    ''' <summary>
    ''' Selecting the all option checks all three score bands, which showGIS maps to scores 0 to
    ''' 100.
    ''' </summary>
    Private Sub optTYPEALL_Click(sender As Object, e As EventArgs) Handles optTYPEALL.Click
        If optTYPEALL.Checked = True Then
            chkType1.Checked = True
            chkType2.Checked = True
            chkType3.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The three band handlers keep optTYPEALL checked exactly when all three bands are checked.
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
    ''' Captures what Panel1 currently draws, which is expected to include the map, into web.png. It
    ''' then shows that image in rptWeb.rdlc through a single-row table.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click


        If File.Exists(Application.StartupPath & "\GIS\web.png") = True Then
            File.Delete(Application.StartupPath & "\GIS\web.png")
        End If
        ' The bitmap matches the panel size, and the capture covers its client rectangle.
        Dim Bmp As New Bitmap(Panel1.Width, Panel1.Height)

        Panel1.DrawToBitmap(Bmp, Panel1.ClientRectangle) 'This is where the panel is transfered to the "virtual sheet"
        Bmp.Save(Application.StartupPath & "\GIS\web.png", System.Drawing.Imaging.ImageFormat.Png)

        Dim ds As New DataTable
        ds.Clear()

        Dim COL1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim COL2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim COL3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim COL4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        ds.Columns.Add(COL1)
        ds.Columns.Add(COL2)
        ds.Columns.Add(COL3)
        ds.Columns.Add(COL4)
        ' Clearing first makes the new table the only one in dsRpt, because the report reads
        ' Tables(0).
        dsRpt.Tables.Clear()
        Dim tmprow As DataRow = ds.NewRow
        tmprow.Item("FIELD1") = "แผนที่แสดงผลผู้ป่วยที่ต้องติดตามระยะต่างๆ"
        tmprow.Item("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
        ' FIELD3 holds the image file path rather than the image bytes, so the report loads the
        ' picture from disk. FIELD4 stays empty.
        tmprow.Item("FIELD3") = Application.StartupPath & "\GIS\web.png"

        ds.Rows.Add(tmprow)
        dsRpt.Tables.Add(ds)

        Dim frm As New frmReportView()
        Dim parm1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptWeb.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        ' This is required for a local report to load an image from a file path such as FIELD3.
        frm.ReportViewer1.LocalReport.EnableExternalImages = True

        ' The data source name must match the dataset name defined inside rptWeb.rdlc, or the
        ' report cannot bind its fields.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)

        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' The viewer dialog opens only when ClsLicense.strForTest is not "1".
        If ClsLicense.strForTest = "1" Then

        Else
            frm.ShowDialog()

        End If
    End Sub


    ''' <summary>
    ''' Copies the chosen provider code into txtPROVIDER for showGIS. It then reloads cboVHID with
    ''' that provider's volunteers.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        ' Lists the people registered in n_vhid under this provider. GROUP BY PID removes the
        ' repeats that the join with m_home creates when one volunteer serves several homes.
        Dim ds_dr As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,CID,PRENAME,NAME,LNAME", "m_person A LEFT JOIN m_home B ON(A.PID = B.VHVID) JOIN  n_vhid C ON(A.PID = C.VHID)   ", "WHERE C.PROVIDER = '" & SqlText(cboPROVIDER.SelectedValue) & "' GROUP BY PID ORDER BY NAME, LNAME ")
        Dim tmpPid As String = ""

        Dim dsDR As New DataTable
        dsDR.Clear()

        Dim COL1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim COL2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))

        dsDR.Columns.Add(COL1)
        dsDR.Columns.Add(COL2)
        If ds_dr.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds_dr.Tables(0).Rows.Count - 1
                With ds_dr.Tables(0).Rows(i)
                    Dim tmprow As DataRow = dsDR.NewRow
                    ' FIELD1 is the display name: the prefix name followed by the decoded first
                    ' and last names. FIELD2 is the PID, which showGIS compares with D.VHID.
                    tmprow.Item("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME")) & ModEnCrypt.Decode(.Item("NAME")) & " " & ModEnCrypt.Decode(.Item("LNAME"))
                    tmprow.Item("FIELD2") = .Item("PID")
                    dsDR.Rows.Add(tmprow)
                End With

            Next
            ' The table is kept in dsRpt3 only when it has rows. Each provider change adds another
            ' table.
            dsRpt3.Tables.Add(dsDR)
        End If

        ' cboVHID's value is the PID, and that is what the VHID filter in showGIS sends to the
        ' query.
        With cboVHID
            .DataSource = dsDR
            .DisplayMember = "FIELD1"
            .ValueMember = "FIELD2"
            .SelectedIndex = 0
        End With
    End Sub
End Class
