' Puts people from m_disability on a Google Map inside the form's WebBrowser and can print that
' map through a local report. The Load handler fills the village and provider pickers, and
' choosing a provider fills the volunteer picker whose value later filters the map. The Add button
' first rotates to an unused API key with Set_API_KEY and then calls showGIS. showGIS builds query
' filters from the checkboxes, writes a whole HTML page with the marker data inside into WEB.txt
' under the GIS folder, copies it to WEB.html and navigates there. The print button saves Panel1
' to web.png and hands that path, with a title and unit name, to the report viewer as a one-row
' data source.
Imports System.IO
Imports System.Text
Imports System.Drawing.Imaging.ImageFormat
Imports Microsoft.Reporting.WinForms
Public Class frmDisability_GIS
    ''' <summary>
    ''' Holds the key chosen by Set_API_KEY. showGIS writes it straight into the maps script URL, so
    ''' Set_API_KEY has to run before each showGIS call.
    ''' </summary>
    Dim tmpAPI_KEY As String = ""
    ''' <summary>
    ''' Holds the single table for the printed report. cmdPrintReport1_Click clears it before each
    ''' print, so Tables(0) is always the table just built.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Gets a new volunteer table added on each provider selection that returns rows. The table is
    ''' never cleared.
    ''' </summary>
    Dim dsRpt3 As New DataSet
    ''' <summary>
    ''' A single data source object is reused by every print and is renamed and rebound each time.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource

    Private Sub frmDisability_GIS_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' TV joins province, amphur, tambol and village codes into one key. showGIS compares that
        ' key against the same four parts of m_home, so both sides have to concatenate the parts
        ' in the same order.
        Dim dsVill As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.PROVINCE_ID,A.AMPHUR_ID,A.TAMBOL_ID,VILLAGE) AS TV" & _
                                                         ",CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", _
                                                                                 "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID" & _
                                                                                 " AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", _
                                                                                 " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        ' If the query returns no rows, the combo stays unbound, and its SelectedValue would then
        ' be Nothing when the village filter is used.
        If dsVill.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = dsVill.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If


        ' Lists active providers that have at least one n_vhid row. GROUP BY keeps each provider
        ' to one entry even when it has several volunteers.
        Dim dsPROVIDER = ClsBusiness.Lc_Business.SELECT_TABLE("A.PROVIDER,CONCAT(C.PRENAME,NAME,' ',LNAME) AS PROVIDER_NAME", _
                                                          " m_provider A JOIN  n_vhid B ON(A.PROVIDER = B.PROVIDER) JOIN l_prename C ON(A.PRENAME = C.PRENAME_CODE) ", _
                                                         " WHERE A.STATUS_AF = '1' GROUP BY A.PROVIDER ORDER BY A.PROVIDERTYPE  ")
        If dsPROVIDER.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = dsPROVIDER.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = 0
            End With
        End If
    End Sub

    Private Sub Set_API_KEY()
        ' Round-robin key rotation. STATUS '0' marks a key not yet used in this round. The first
        ' such key is taken and at once flagged '1', so the next call takes a different key.
        Dim ds0 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
        If ds0.Tables(0).Rows.Count > 0 Then
            tmpAPI_KEY = ds0.Tables(0).Rows(0).Item("API_KEY")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & tmpAPI_KEY & "'")
        Else
            ' Every key is used, so all are reset to '0' and the search runs again. With three
            ' keys the calls use key 1, 2, 3, then reset and use key 1 again. If the table is
            ' empty, tmpAPI_KEY keeps its earlier value.
            ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("l_api_key", "STATUS = '0'")
            Dim dss0 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
            If dss0.Tables(0).Rows.Count > 0 Then
                tmpAPI_KEY = dss0.Tables(0).Rows(0).Item("API_KEY")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & tmpAPI_KEY & "'")
            End If
        End If

    End Sub

    Public Sub showGIS()

        ' Each WHERE fragment below begins with " AND" or is blank, so they can be joined onto the
        ' fixed "WHERE A.STATUS_AF = '1'" in any combination.
        Cursor.Current = Cursors.WaitCursor
        Dim VILL_C As String = ""

        Dim sIsType As String = ""
        Dim ss As String = ""
        Dim ss1 As String = ""


        'หมู่บ้าน
        If chkVill.Checked = True Then
            ' IFNULL turns a missing code part into '00', so a home with no village still yields a
            ' full-length key. That key simply matches no combo value.
            VILL_C = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & cboVillage.SelectedValue & "'"
        Else
            VILL_C = ""
        End If
        'อสม.
        Dim txt_vhid As String = ""
        ' VB names ignore case, so txt_vhid and txt_VHID below are the same variable.
        Dim txt_PROVIDER As String = ""
        If chkVHID.Checked = True Then
            ' cboVHID's value is a volunteer PID (FIELD2 from
            ' cboPROVIDER_SelectionChangeCommitted). This filter needs a matching n_vhid row, so
            ' it drops homes that the LEFT JOIN left without one.
            txt_vhid = " AND D.VHID = '" & cboVHID.SelectedValue & "'"
        Else
            txt_VHID = " "
        End If
        If CheckBox1.Checked = True Then
            ' Doubles backslashes and single quotes so the typed text stays inside the SQL
            ' literal, e.g. O'K becomes O''K.
            txt_PROVIDER = " AND D.PROVIDER = '" & txtPROVIDER.Text.Replace("\", "\\").Replace("'", "''") & "'"
        Else
            txt_PROVIDER = " "
        End If

        If RadioButton1.Checked = True Then
            sIsType = " " ' ทั้งหมด
        ElseIf RadioButton2.Checked = True Then
            ' The combo order is taken as the code order: the third item (index 2) filters
            ' DISABTYPE = '3'. If neither radio button is checked, sIsType stays empty and no type
            ' filter applies.
            sIsType = " AND  DISABTYPE = '" & cboDISABTYPE.SelectedIndex + 1 & "'"
        End If

        ' Both output files are removed first. File.Copy below throws if WEB.html still exists,
        ' and WEB.txt is rewritten from scratch.
        If File.Exists(Application.StartupPath & "\GIS\WEB.txt") Then
            File.Delete(Application.StartupPath & "\GIS\WEB.txt")
        End If

        If File.Exists(Application.StartupPath & "\GIS\WEB.html") Then
            File.Delete(Application.StartupPath & "\GIS\WEB.html")
        End If


        ''note: this should be a path that exists on the harddrive on which 
        '' this application is run on the local harddrive or a share. 

        Using writer As New StreamWriter(Application.StartupPath & "\GIS\WEB.txt", False)
            writer.WriteLine("<html>")
            writer.WriteLine("<head>")
            writer.WriteLine("<meta name='viewport' content='initial-scale=1.0, user-scalable=no' />")
            writer.WriteLine("<meta http-equiv='content-type' content='text/html; charset=UTF-8'/>")
            writer.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
            writer.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")
            writer.WriteLine("<title>Google Maps JavaScript API v3 Example: Markers, Info Window and StreetView</title> ")
            writer.WriteLine("<link href='http://code.google.com/apis/maps/documentation/javascript/examples/default.css' rel='stylesheet' type='text/css' /> ")
            ' The key is embedded in the page, so the browser loads the maps library with
            ' whichever key Set_API_KEY last picked.
            writer.WriteLine("<script type='text/javascript' src='https://maps.googleapis.com/maps/api/js?key=" & tmpAPI_KEY & "&sensor=true'></script>")
            ' Script and icon paths become file URLs by switching Windows backslashes to forward
            ' slashes.
            writer.WriteLine("<script type='text/javascript' src='" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/js/infobox.js'></script>")
            writer.WriteLine("<script type='text/javascript'>")
            writer.WriteLine("  function initialize() {")
            writer.WriteLine("      var map = new google.maps.Map(document.getElementById('map-canvas'), {")
            writer.WriteLine(" mapTypeId: google.maps.MapTypeId.ROADMAP,")
            writer.WriteLine("streetViewControl: true")

            writer.WriteLine(" });")

            ' Marker icons are resolved relative to this base. An entry adding '' gets the folder
            ' path itself as its icon.
            writer.WriteLine("  var iconBase = '" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/images/';")

            ''เส้น cordinate --------------->

            If chkArea.Checked = True Then

                ' Boundary polygon points are the n_village_gis rows not flagged as centers, in
                ' numeric ROWID order (ROWID+0 forces a number sort), so the polygon is traced in
                ' stored order.
                writer.WriteLine("  var newarkcoords = [")
                Dim chkDs As DataSet
                If chkVill.Checked = True Then
                    ' Compares VILLAGE with the full concatenated key from cboVillage, so
                    ' n_village_gis rows must store VILLAGE in that same combined form.
                    chkDs = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' AND VILLAGE = '" & cboVillage.SelectedValue & "' ORDER BY ROWID+0  ")
                Else
                    chkDs = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' ORDER BY ROWID+0  ")
                End If
                If chkDs.Tables(0).Rows.Count > 0 Then
                    For I = 0 To chkDs.Tables(0).Rows.Count - 1
                        ' Only the last point is written without a trailing comma. If there are no
                        ' rows, the JavaScript array is empty and the polygon has no path.
                        If I < chkDs.Tables(0).Rows.Count - 1 Then
                            ' Coordinates are fixed to six decimals, e.g. 13.75 is written as
                            ' 13.750000.
                            writer.WriteLine(" { Longitude: " & CDbl(chkDs.Tables(0).Rows(I)("LONGITUDE")).ToString("##0.000000") & "," & " Latitude: " & CDbl(chkDs.Tables(0).Rows(I)("LATITUDE")).ToString("##0.000000") & " },")
                        Else
                            writer.WriteLine(" { Longitude: " & CDbl(chkDs.Tables(0).Rows(I)("LONGITUDE")).ToString("##0.000000") & "," & " Latitude: " & CDbl(chkDs.Tables(0).Rows(I)("LATITUDE")).ToString("##0.000000") & " }")
                        End If
                    Next

                End If


                writer.WriteLine(" ];")

                writer.WriteLine("var NewarkHighlight;")
                writer.WriteLine(" var mNewarkCoords = new Array;")
                writer.WriteLine("  for (var i = 0; i < newarkcoords.length; i++) {")
                ' The page stores points as Longitude/Latitude objects, but google.maps.LatLng
                ' takes latitude first, hence the swap here.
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

            'สิ้นสุด เส้น cordinate --------------->

            writer.WriteLine("  var markers = [")

            ' Center rows become village markers. The stored VILLAGE code is split: characters 7–8
            ' give the village number and characters 1–6 the address code. For example '12345603'
            ' gives VILLAGE '03' and ADDRESS '123456'.
            Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE,SUBSTR(VILLAGE,7,2) AS VILLAGE,SUBSTR(VILLAGE,1,6) AS ADDRESS", "n_village_gis", " WHERE CENTER = '1' ORDER BY ROWID+0  ")
            If ds1.Tables(0).Rows.Count > 0 Then
                Dim lat As String
                Dim lng As String
                Dim h_name As String
                For I = 0 To ds1.Tables(0).Rows.Count - 1
                    lat = CDbl(ds1.Tables(0).Rows(I)("LATITUDE")).ToString("##0.000000")
                    lng = CDbl(ds1.Tables(0).Rows(I)("LONGITUDE")).ToString("##0.000000")
                    ' CInt removes the leading zero, so '03' shows as 3, followed by the tambon
                    ' name looked up from the six-character code.
                    h_name = "หมู่ " & CInt(ds1.Tables(0).Rows(I)("VILLAGE")).ToString("0") & ClsBusiness.Lc_Business.SELECT_NAME_TAMBON_ADDRESS(ds1.Tables(0).Rows(I)("ADDRESS"))
                    ' name becomes the marker's hover title. name2 is HTML-encoded first, because
                    ' InfoBox inserts it as HTML. JsText then makes both safe inside the
                    ' single-quoted JavaScript strings.
                    writer.WriteLine(" { lat: " & lat & ", lng: " & lng & ", name: '" & JsText(h_name) & "',name2: '" & JsText(System.Net.WebUtility.HtmlEncode(h_name)) & "', iconss: iconBase + '' },")
                Next
            End If


            ' The facility marker is added only when both global coordinates are filled in, and it
            ' uses the hospitals.png icon.
            If ModVariable.pLatitude <> "" And ModVariable.pLongitude <> "" Then

                writer.WriteLine(" { lat: " & CDbl(ModVariable.pLatitude).ToString("##0.000000") & ", lng: " & CDbl(ModVariable.pLongitude).ToString("##0.000000") & ", name2: '" & JsText(System.Net.WebUtility.HtmlEncode(Convert.ToString(ModVariable.vHname))) & "', name: '" & JsText(ModVariable.vHname) & "', iconss: iconBase + 'hospitals.png' },")

            End If

            ' หมอหรือ อสม.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,LNAME,NAME,LATITUDE,LONGITUDE,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILL", _
                                                                "m_disability A JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID) LEFT JOIN n_vhid D ON(C.VHVID = D.VHID)", _
                                                                " WHERE A.STATUS_AF = '1' " & sIsType & VILL_C & txt_VHID & txt_PROVIDER & " AND DISCHARGE = '9'   AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '')  ")

            If ds.Tables(0).Rows.Count > 0 Then

                Dim lat As String
                Dim lng As String
                Dim h_name As String
                Dim PRENAME As String
                Dim NAME As String
                Dim LNAME As String
                Dim TypeIcon As String

                For I = 0 To ds.Tables(0).Rows.Count - 1
                    PRENAME = ""
                    NAME = ""
                    LNAME = ""

                    ' Prefix codes are turned into display text through SELECT_NAME_PRENAME. A
                    ' null prefix becomes Nothing, which adds nothing when concatenated.
                    If Not IsDBNull(ds.Tables(0).Rows(I)("PRENAME")) Then
                        PRENAME = ds.Tables(0).Rows(I)("PRENAME").ToString()
                        PRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(PRENAME)

                    Else
                        PRENAME = Nothing
                    End If

                    If Not IsDBNull(ds.Tables(0).Rows(I)("NAME")) Then
                        Try
                            ' The name pieces build on one another: NAME = prefix + decoded first
                            ' name, then LNAME = NAME + " " + decoded last name. LNAME therefore
                            ' ends up holding the full name. If a decode fails, its piece and any
                            ' earlier pieces are lost.
                            NAME = PRENAME & ModEnCrypt.Decode(ds.Tables(0).Rows(I)("NAME")).ToString()
                        Catch ex As Exception
                            NAME = ""
                        End Try
                    Else
                        NAME = ""
                    End If

                    If Not IsDBNull(ds.Tables(0).Rows(I)("LNAME")) Then
                        Try
                            LNAME = NAME & " " & ModEnCrypt.Decode(ds.Tables(0).Rows(I)("LNAME")).ToString()
                        Catch ex As Exception
                            LNAME = ""
                        End Try
                    Else
                        LNAME = ""
                    End If

                    ' Label example: "full name (PID),HOUSE" followed by the village label and the
                    ' formatted village number.
                    h_name = LNAME & " (" & ds.Tables(0).Rows(I)("PID") & ")," & ds.Tables(0).Rows(I)("HOUSE") & " หมู่" & ds.Tables(0).Rows(I)("VILL")
                    lat = CDbl(ds.Tables(0).Rows(I)("LATITUDE")).ToString("##0.000000")
                    lng = CDbl(ds.Tables(0).Rows(I)("LONGITUDE")).ToString("##0.000000")


                    TypeIcon = ""
                    ' Every person marker gets the same pushpin icon, whatever its disability
                    ' type.
                    TypeIcon = "red-pushpin.png"

                    ' Person entries set only name, so their hover title is the full label.
                    writer.WriteLine(" { lat: " & lat & ", lng: " & lng & ", name: '" & JsText(h_name) & "', iconss: iconBase + '" & TypeIcon & "' },")

                Next
            End If

            writer.WriteLine(" ];")

            ' addMarker is a function declaration inside initialize, so JavaScript hoisting lets
            ' this loop call it before the definition that follows.
            writer.WriteLine(" for (index in markers) addMarker(markers[index]);")

            writer.WriteLine(" function addMarker(data) {")
            writer.WriteLine(" var marker = new google.maps.Marker({")
            writer.WriteLine(" position: new google.maps.LatLng(data.lat, data.lng),")
            writer.WriteLine(" map: map,")
            writer.WriteLine(" title: data.name,")
            writer.WriteLine(" animation: google.maps.Animation.DROP,")
            writer.WriteLine(" icon: data.iconss")
            writer.WriteLine(" });")
            ' Each marker also gets an InfoBox label that is always open in mapPane and shows
            ' name2 beside the pin, with no close box.
            writer.WriteLine(" var myOptions = {content: data.name2,boxStyle: {border: '0px solid black',textAlign: 'left',fontSize: '10pt',width: '500px' }")
            writer.WriteLine(" ,disableAutoPan: true,pixelOffset: new google.maps.Size(-25, 0),position: new google.maps.LatLng(data.lat, data.lng),closeBoxURL: '',isHidden: false,pane: 'mapPane',enableEventPropagation: true};")

            writer.WriteLine(" var ibLabel = new InfoBox(myOptions);")
            writer.WriteLine(" ibLabel.open(map);")
            ' The click popup builds its title with createTextNode, so data.name shows as plain
            ' text and not as HTML.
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

            ' open the infowindow when the marker is clicked.
            writer.WriteLine("  google.maps.event.addListener(marker, 'click', function() {")
            writer.WriteLine("  infowindow.open(map, marker);")
            writer.WriteLine(" });")
            ' link the streetview to the infowindow 'domready' event so it is
            ' loaded once the infowindow is displayed on the screen.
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


            ' The view is fitted to every marker. Boundary polygon points are not added, so parts
            ' of the polygon can lie outside the view.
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


        ' WEB.txt is the working file and WEB.html is the copy the browser loads. The Using block
        ' has already closed the writer, so the file is complete before it is copied.
        File.Copy(Application.StartupPath & "\GIS\WEB.txt", Application.StartupPath & "\GIS\WEB.html")

        Try
            'Displaying the page in the WebBrowser
            Dim sb As New System.Text.StringBuilder
            sb.Append(Application.StartupPath & "\GIS\WEB.html")
            ' Navigate gets a plain local path, and the page then pulls the maps script over the
            ' network.
            WebBrowser1.Navigate(sb.ToString)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Problem encountered please check internet connection!")
        End Try


        Cursor.Current = Cursors.Default
    End Sub

    Private Shared Function JsText(ByVal value As Object) As String
        Dim sb As New StringBuilder
        ' Convert.ToString turns Nothing or DBNull into an empty string, so the result is "" in
        ' those cases.
        For Each ch As Char In Convert.ToString(value)
            If Char.IsLetterOrDigit(ch) OrElse ch = " "c Then
                sb.Append(ch)
            Else
                ' Characters outside the Basic Multilingual Plane are stored as two UTF-16 units.
                ' Each unit is escaped on its own, and JavaScript joins the pair back together.
                sb.Append("\u").Append(Convert.ToInt32(ch).ToString("x4"))
            End If
        Next
        Return sb.ToString()
    End Function

    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
        ' The provider filter in showGIS reads txtPROVIDER, so an empty box would filter on an
        ' empty code. The check stops here before a key is used up.
        If CheckBox1.Checked Then
            If txtPROVIDER.Text = "" Then
                MessageBox.Show("เลือกผู้ให้ผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        ' Order matters: showGIS embeds tmpAPI_KEY, so the key must be set first.
        Call Set_API_KEY()
        Call showGIS()

    End Sub

    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' Copies the provider code into the text box that showGIS filters on, so picking a
        ' provider also fills that filter.
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        ' Loads the volunteers linked to the chosen provider through n_vhid. GROUP BY PID keeps
        ' each person once even when the LEFT JOIN to m_home matches several homes.
        Dim ds_VHID As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,CID,PRENAME,NAME,LNAME", _
                                                                 "m_person A LEFT JOIN m_home B ON(A.PID = B.VHVID) JOIN  n_vhid C ON(A.PID = C.VHID)   ", _
                                                                 "WHERE C.PROVIDER = '" & cboPROVIDER.SelectedValue & "' GROUP BY PID ORDER BY NAME, LNAME ")
        Dim expression As String = ""
        Dim newRow3 As DataRow
        Dim newCustomersTable3 As DataTable = New DataTable()
        newCustomersTable3.Clear()
        Dim newColumn3 As New DataColumn("FIELD1", GetType(System.String))
        Dim newColumn3B As New DataColumn("FIELD2", GetType(System.String))
        newCustomersTable3.Columns.Add(newColumn3)
        newCustomersTable3.Columns.Add(newColumn3B)

        If ds_VHID.Tables(0).Rows.Count > 0 Then
            For I As Integer = 0 To ds_VHID.Tables(0).Rows.Count - 1
                Dim DBRow_VHID As DataRow = ds_VHID.Tables(0).Rows(I)

                newRow3 = newCustomersTable3.NewRow()
                ' The display text is the prefix name plus the decoded first and last names. The
                ' value is PID, which showGIS uses as D.VHID.
                newRow3("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(DBRow_VHID("PRENAME")) & _
                    ModEnCrypt.Decode(DBRow_VHID("NAME")) & " " & ModEnCrypt.Decode(DBRow_VHID("LNAME"))
                newRow3("FIELD2") = DBRow_VHID("PID")
                newCustomersTable3.Rows.Add(newRow3)

            Next
            dsRpt3.Tables.Add(newCustomersTable3)

        End If
        With cboVHID
            .DataSource = newCustomersTable3
            .DisplayMember = "FIELD1"
            .ValueMember = "FIELD2"
            ' With no volunteers, the combo is bound to an empty table and nothing is selected.
            If newCustomersTable3.Rows.Count > 0 Then
                .SelectedIndex = 0
            End If
        End With

    End Sub

    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click

        ' The earlier snapshot is deleted so Save writes a new file. The report reads the image
        ' from this fixed path.
        If File.Exists(Application.StartupPath & "\GIS\web.png") Then
            File.Delete(Application.StartupPath & "\GIS\web.png")
        End If
        Dim bmpScr As New Bitmap(Panel1.Width, Panel1.Height)
        ' Captures what Panel1 shows, presumably the map browser, at its current size, so the
        ' printed map matches the screen.
        Panel1.DrawToBitmap(bmpScr, Panel1.ClientRectangle)
        bmpScr.Save(Application.StartupPath & "\GIS\web.png", Png)


        Dim dtRptParam10 As DataTable
        Dim Field1 As DataColumn
        Dim Field2 As DataColumn
        Dim Field3 As DataColumn
        Dim Field4 As DataColumn
        Dim newRow As DataRow


        '-Setting new datatable-
        dtRptParam10 = New DataTable()
        dtRptParam10.Clear()
        'Creata structure of datatable
        Field1 = New DataColumn("FIELD1", GetType(System.String))
        Field2 = New DataColumn("FIELD2", GetType(System.String))
        Field3 = New DataColumn("FIELD3", GetType(System.String))
        Field4 = New DataColumn("FIELD4", GetType(System.String))

        dtRptParam10.Columns.Add(Field1)
        dtRptParam10.Columns.Add(Field2)
        dtRptParam10.Columns.Add(Field3)
        dtRptParam10.Columns.Add(Field4)

        '-Assign value of datatable-
        '- Structure data for Query1 -
        dsRpt.Tables.Clear()
        newRow = dtRptParam10.NewRow
        newRow("FIELD1") = "แผนที่แสดงผลผู้พิการประเภทต่างๆ"
        ' The abbreviated unit prefix in vHname is replaced with its full form for the report
        ' header.
        newRow("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
        ' FIELD3 carries a file path and not image bytes. The report loads it as an external
        ' image, which is why EnableExternalImages is turned on below. FIELD4 is left empty.
        newRow("FIELD3") = Application.StartupPath & "\GIS\web.png"

        dtRptParam10.Rows.Add(newRow)
        dsRpt.Tables.Add(dtRptParam10)

        'Start set report
        Dim RptFrm = New frmReportView
        Dim RptPara1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        With RptFrm
            .ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptWeb.rdlc"
            .ReportViewer1.LocalReport.DataSources.Clear()
            .ReportViewer1.LocalReport.EnableExternalImages = True
            ' This name must match the dataset name defined in rptWeb.rdlc, or the report will not
            ' find its data.
            CurrentReportDataSource.Name = "DataSet20F"
            CurrentReportDataSource.value = dsRpt.Tables(0)

            .ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
            ' When strForTest is "1", the report is set up but the viewer is never shown.
            If ClsLicense.strForTest = "1" Then
            Else
                .ShowDialog()

            End If

        End With
        'End set report
    End Sub

End Class
