' Builds a Google Maps HTML page of chronic-disease patients' homes and shows it in the embedded
' WebBrowser1 control. It can also print a snapshot of that map through a local report. Load fills
' the village and provider combos. Picking a provider fills cboVHID. cmdAdd rotates the API key
' through Set_API_KEY and then calls showGIS, which turns the checkbox and combo filters into SQL
' fragments. showGIS queries patients in up to three diagnosis groups, writes the page to
' GIS\pingpong.txt, copies it to pingpong.html and navigates to it. The key must be chosen before
' showGIS runs, because the page's script URL embeds tmpAPI_KEY.
Imports System.Drawing
Imports System.Data
Imports System.Data.OleDb
Imports System
Imports System.Text
Imports System.Windows.Forms
Imports System.Math
Imports System.IO
Imports System.Text.RegularExpressions

Public Class frmDm_HT_GIS
    ''' <summary>
    ''' Key chosen by Set_API_KEY; it keeps its last value between map builds and stays empty until
    ''' the first successful pick.
    ''' </summary>
    Dim tmpAPI_KEY As String = ""
    ''' <summary>
    ''' Holds the single table bound to the print report; it is cleared and refilled on each print.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Collects each person table built when a provider is chosen; the table bound to cboVHID is
    ''' the local tmpTable3, not this set.
    ''' </summary>
    Private dsRpt3 As New DataSet
    ''' <summary>
    ''' Declared without As, so this class-level field is typed Object and its Name/value members
    ''' are resolved late at run time. The same instance is reused by every print.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource

    ''' <summary>
    ''' Prepares a value for a single-quoted SQL literal by doubling backslashes and doubling single
    ''' quotes. For example, O'Neil becomes O''Neil. Backslashes are handled first so the quote step
    ''' adds nothing that is then doubled again.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Makes text fit for a single-quoted JavaScript string whose content later reaches innerHTML /
    ''' InfoBox content. The text is HTML-encoded first, so markup shows as text. Then backslashes
    ''' are doubled before the other escapes are added, so those escapes are not doubled. Quotes and
    ''' line breaks are escaped, along with U+2028 and U+2029, which would otherwise end a JS line.
    ''' Example: "a" &amp; vbCrLf &amp; "b" yields a\r\nb.
    ''' </summary>
    Private Function JsText(ByVal value As Object) As String
        Dim encoded As String = System.Net.WebUtility.HtmlEncode(Convert.ToString(value))
        Return encoded.Replace("\", "\\").Replace("'", "\'").Replace(vbCr, "\r").Replace(vbLf, "\n").Replace(ChrW(&H2028), "\u2028").Replace(ChrW(&H2029), "\u2029")
    End Function

    ''' <summary>
    ''' Fills the two lookup combos; if a query returns no rows, that combo keeps its designer
    ''' state.
    ''' </summary>
    Private Sub frmDm_HT_GIS_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Dim ds As DataSet
        ' TV joins the province, amphur, tambol and village codes into one key. showGIS compares
        ' that key with the same four columns of m_home concatenated, and with
        ' n_village_gis.VILLAGE.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.PROVINCE_ID,A.AMPHUR_ID,A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If
        ' Lists active providers (STATUS_AF = '1') that have at least one row in n_vhid. GROUP BY
        ' gives one entry per provider.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PROVIDER,CONCAT(C.PRENAME,NAME,' ',LNAME) AS PROVIDER_NAME", " m_provider A JOIN  n_vhid B ON(A.PROVIDER = B.PROVIDER) JOIN l_prename C ON(A.PRENAME = C.PRENAME_CODE) ", " WHERE A.STATUS_AF = '1' GROUP BY A.PROVIDER ORDER BY A.PROVIDERTYPE  ")

        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = 0
            End With
        End If
    End Sub


    ''' <summary>
    ''' Ticking "all" ticks all three diagnosis groups; the chkType handlers below keep it in sync
    ''' the other way.
    ''' </summary>
    Private Sub optTYPEALL_Click(sender As System.Object, e As System.EventArgs) Handles optTYPEALL.Click
        If optTYPEALL.Checked = True Then
            chkType3.Checked = True
            chkType2.Checked = True
            chkType1.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Rotates through l_api_key: it takes one key with STATUS '0' and marks it '1' so the next
    ''' call picks another. When every key is marked, all are reset to '0' and the first one is
    ''' taken again. With keys A and B, successive calls give A, B, A, B. If the table is empty,
    ''' tmpAPI_KEY keeps its previous value.
    ''' </summary>
    Private Sub Set_API_KEY()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
        If ds.Tables(0).Rows.Count > 0 Then
            tmpAPI_KEY = ds.Tables(0).Rows(0)("API_KEY")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & tmpAPI_KEY & "'")
        Else
            ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("l_api_key", "STATUS = '0'")
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
            If ds.Tables(0).Rows.Count > 0 Then
                tmpAPI_KEY = ds.Tables(0).Rows(0)("API_KEY")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & tmpAPI_KEY & "'")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the map page from the current filters and shows it. Patient queries share the three
    ''' filter fragments built first. Each of them starts with " AND" or is blank, so they can be
    ''' appended after the fixed WHERE conditions in any order.
    ''' </summary>
    Public Sub showGIS()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim sWhere As String = ""
        Dim sVill As String = ""
        Dim sVHID As String = ""
        Dim sPROVIDER As String = ""
        Dim tmp_Lat As String = ""
        Dim tmp_Lon As String = ""
        Dim tmp_Name As String = ""
        Dim tmp_Name2 As String = ""
        Dim txtAddress1 As String = ""
        Dim txtVillage1 As String = ""
        Dim sWhereGeo As String = ""
        Dim street1 As String = ""
        Dim txtMarkerFromPage3 As String = ""
        Dim statusLat As String = ""
        ' Limits patients to the chosen village by rebuilding the combo's TV key from m_home.
        ' Missing parts become '00', so homes with null codes can only match a key built from '00'
        ' parts.
        If chkVill.Checked = True Then
            sWhereGeo = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & SqlText(cboVillage.SelectedValue) & "'"
        Else
            sWhereGeo = ""
        End If
        sWhere = ""
        sVHID = ""
        ' n_vhid is LEFT JOINed as D, so with this filter on, homes with no matching VHID drop
        ' out; with it off they stay.
        If chkVHID.Checked = True Then
            sWhere = " AND D.VHID = '" & SqlText(cboVHID.SelectedValue) & "'"
        Else
            If chkVHID.Checked = False Then
                sWhere = " "
            End If
        End If
        sPROVIDER = ""
        ' Filters on the provider id that cboPROVIDER_SelectionChangeCommitted copied into
        ' txtPROVIDER; cmdAdd blocks an empty value when the box is ticked.
        If CheckBox1.Checked = True Then
            sPROVIDER = " AND D.PROVIDER = '" & SqlText(txtPROVIDER.Text) & "'"
        Else
            If CheckBox1.Checked = False Then
                sPROVIDER = " "
            End If
        End If

        ' Both files are removed first because File.Copy below is called without overwrite and
        ' throws if pingpong.html already exists.
        If File.Exists(Application.StartupPath & "\GIS\pingpong.txt") Then
            File.Delete(Application.StartupPath & "\GIS\pingpong.txt")
        End If
        If File.Exists(Application.StartupPath & "\GIS\pingpong.html") Then
            File.Delete(Application.StartupPath & "\GIS\pingpong.html")
        End If
        ' The page is written as text and then copied to .html. The StreamWriter must be closed
        ' (end of Using) before that copy.
        Using sw As StreamWriter = New StreamWriter(Application.StartupPath & "\GIS\pingpong.txt", False)
            sw.WriteLine("<html>")
            sw.WriteLine("<head>")
            sw.WriteLine("<meta name='viewport' content='initial-scale=1.0, user-scalable=no' />")
            sw.WriteLine("<meta http-equiv='content-type' content='text/html; charset=UTF-8'/>")
            sw.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
            sw.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")
            sw.WriteLine("<title>Google Maps JavaScript API v3 Example: Markers, Info Window and StreetView</title> ")
            sw.WriteLine("<link href='http://code.google.com/apis/maps/documentation/javascript/examples/default.css' rel='stylesheet' type='text/css' /> ")
            ' Loads the Maps script with the rotated key and the InfoBox helper from the local
            ' GIS\js folder. The local path is turned into forward slashes so the browser reads it
            ' as a file URL path.
            sw.WriteLine("<script type='text/javascript' src='https://maps.googleapis.com/maps/api/js?key=" & tmpAPI_KEY & "&sensor=true'></script>")
            sw.WriteLine("<script type='text/javascript' src='" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/js/infobox.js'></script>")
            sw.WriteLine("<script type='text/javascript'>")
            sw.WriteLine("  function initialize() {")
            sw.WriteLine("      var map = new google.maps.Map(document.getElementById('map-canvas'), {")
            sw.WriteLine(" mapTypeId: google.maps.MapTypeId.ROADMAP,")
            sw.WriteLine("streetViewControl: true")
            sw.WriteLine(" });")
            sw.WriteLine("  var iconBase = '" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/images/';")
            ' Optional outline polygon built from boundary points (CENTER <> '1'). ROWID+0 sorts
            ' numerically, so point 10 follows point 9 rather than point 1.
            If chkArea.Checked = True Then

                sw.WriteLine("  var newarkcoords = [")
                If chkVill.Checked = True Then
                    ' With a village chosen, only that village's boundary is drawn; otherwise the
                    ' boundary points of every village are joined into one path.
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' AND VILLAGE = '" & SqlText(cboVillage.SelectedValue) & "' ORDER BY ROWID+0  ")
                Else
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' ORDER BY ROWID+0  ")
                End If
                If ds.Tables(0).Rows.Count > 0 Then
                    ' Every point except the last gets a trailing comma; with three rows, rows 0
                    ' and 1 end in "}," and row 2 in "}". No rows gives an empty array and an
                    ' empty polygon.
                    For i = 0 To ds.Tables(0).Rows.Count - 1
                        If i < ds.Tables(0).Rows.Count - 1 Then
                            sw.WriteLine(" { Longitude: " & ds.Tables(0).Rows(i)("LONGITUDE") & "," & " Latitude: " & ds.Tables(0).Rows(i)("LATITUDE") & " },")
                        Else
                            sw.WriteLine(" { Longitude: " & ds.Tables(0).Rows(i)("LONGITUDE") & "," & " Latitude: " & ds.Tables(0).Rows(i)("LATITUDE") & " }")
                        End If
                    Next
                End If

                sw.WriteLine(" ];")
                sw.WriteLine("var NewarkHighlight;")
                sw.WriteLine(" var mNewarkCoords = new Array;")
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
            sw.WriteLine("  var markers = [")

            '-----------------บ้าน
            Dim tmpLat As String = ""
            ' Village centre points (CENTER = '1') are added as markers regardless of the village
            ' filter. VILLAGE holds an address code in characters 1–6 and a village number in
            ' characters 7–8.
            Dim tmpLon As String = ""
            Dim tmpProvider As String = ""

            ds = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE,SUBSTR(VILLAGE,7,2) AS VILLAGE,SUBSTR(VILLAGE,1,6) AS ADDRESS", "n_village_gis", " WHERE CENTER = '1' ORDER BY ROWID+0  ")

            If ds.Tables(0).Rows.Count > 0 Then
                For j = 0 To ds.Tables(0).Rows.Count - 1
                    tmpLat = ds.Tables(0).Rows(j)("LATITUDE")
                    tmpLon = ds.Tables(0).Rows(j)("LONGITUDE")
                    ' The village number goes through CInt and back to text to drop a leading
                    ' zero, so "05" shows as 5. The tambon name is looked up from the
                    ' six-character address part.
                    tmpProvider = "หมู่ " & CInt(ds.Tables(0).Rows(j)("VILLAGE")).ToString("0") & ClsBusiness.Lc_Business.SELECT_NAME_TAMBON_ADDRESS(ds.Tables(0).Rows(j)("ADDRESS"))
                    sw.WriteLine(" { lat: " & tmpLat & ", lng: " & tmpLon & ", name: '" & JsText(tmpProvider) & "',name2: '" & JsText(tmpProvider) & "', iconss: iconBase + '' },")
                Next
            End If
            '---หน่วยบริการ---
            If ModVariable.pLatitude <> "" And ModVariable.pLongitude <> "" Then
                ' Adds the service unit's own marker with the hospital icon when both coordinates
                ' are set. The values are reformatted to six decimals, so 13.5 becomes 13.500000.
                sw.WriteLine(" { lat: " & CDbl(ModVariable.pLatitude).ToString("##0.000000") & ", lng: " & CDbl(ModVariable.pLongitude).ToString("##0.000000") & ",  name2: '" & JsText(ModVariable.vHname) & "', name: '" & JsText(ModVariable.vHname) & "', iconss: iconBase + 'hospitals.png' },")
            End If

            ' Green group: discharge type '03', coordinates present, a code matching E10–E14, and
            ' no record whose code contains I1. GROUP BY PID gives one marker per person even when
            ' the joins return several rows.
            If chkType1.Checked = True Then
                '----คนไข้----
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,LNAME,NAME,LATITUDE,LONGITUDE,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILL", "m_chronic A JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID) LEFT JOIN n_vhid D ON(C.VHVID = D.VHID) ", " WHERE TYPEDISCH = '03' AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '') AND  (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%') AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE CHRONIC LIKE '%I1%')  " & sWhereGeo & sWhere & sPROVIDER & "  GROUP BY PID  ")
                If ds.Tables(0).Rows.Count > 0 Then
                    For i = 0 To ds.Tables(0).Rows.Count - 1
                        tmp_Name = ""
                        tmp_Name2 = ""
                        tmp_Name = ""
                        ' The display name is built from three pieces: the prefix looked up from
                        ' its code, then the decoded first name, then the decoded last name.
                        If Not IsDBNull(ds.Tables(0).Rows(i)("PRENAME")) Then
                            tmp_Name = ds.Tables(0).Rows(i)("PRENAME").ToString
                            tmp_Name = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tmp_Name)
                        End If
                        If Not IsDBNull(ds.Tables(0).Rows(i)("NAME")) Then
                            Try
                                tmp_Name2 = tmp_Name & ModEnCrypt.Decode(ds.Tables(0).Rows(i)("NAME")).ToString
                            Catch ex As Exception
                                tmp_Name2 = ""
                            End Try
                        Else
                            tmp_Name2 = ""
                        End If
                        ' The last-name step overwrites tmp_Name. If LNAME is null or fails to
                        ' decode, the whole name becomes blank even when the first name decoded; a
                        ' failed first name still leaves " " plus the last name.
                        If Not IsDBNull(ds.Tables(0).Rows(i)("LNAME")) Then
                            Try
                                tmp_Name = tmp_Name2 & " " & ModEnCrypt.Decode(ds.Tables(0).Rows(i)("LNAME")).ToString
                            Catch ex As Exception
                                tmp_Name = ""
                            End Try
                        Else
                            tmp_Name = ""
                        End If
                        ' The marker label takes the form: name (PID),house, followed by the
                        ' village marker text and VILL, where VILL is the village number formatted
                        ' with no decimals.
                        tmp_Name2 = tmp_Name & " (" & ds.Tables(0).Rows(i)("PID") & ")," & ds.Tables(0).Rows(i)("HOUSE") & " หมู่" & ds.Tables(0).Rows(i)("VILL")
                        ' Coordinates are stored as text, so they go through CDbl and are written
                        ' with six decimals to make a plain JavaScript number.
                        tmp_Lat = CDbl(ds.Tables(0).Rows(i)("LATITUDE")).ToString("##0.000000")
                        tmp_Lon = CDbl(ds.Tables(0).Rows(i)("LONGITUDE")).ToString("##0.000000")
                        Dim Styles As String = ""
                        Styles = ""
                        Styles = ("grn-pushpin.png")
                        sw.WriteLine(" { lat: " & tmp_Lat & ", lng: " & tmp_Lon & ", name: '" & JsText(tmp_Name2) & "', iconss: iconBase + '" & Styles & "' },")

                    Next
                End If
            End If


            '----blood_presureId 2
            If chkType2.Checked = True Then
                ' Yellow group: a code containing I1 and no record matching E10–E14, so it cannot
                ' overlap the green group.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,LNAME,NAME,LATITUDE,LONGITUDE,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILL", "m_chronic A JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID) LEFT JOIN n_vhid D ON(C.VHVID = D.VHID)", " WHERE TYPEDISCH = '03' AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '')  AND A.CHRONIC LIKE '%I1%' AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') " & sWhereGeo & sWhere & sPROVIDER & "  GROUP BY PID ")
                If ds.Tables(0).Rows.Count > 0 Then
                    For i = 0 To ds.Tables(0).Rows.Count - 1
                        tmp_Name = ""
                        tmp_Name2 = ""
                        tmp_Name = ""
                        If Not IsDBNull(ds.Tables(0).Rows(i)("PRENAME")) Then
                            tmp_Name = ds.Tables(0).Rows(i)("PRENAME").ToString
                            tmp_Name = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tmp_Name)
                        End If
                        If Not IsDBNull(ds.Tables(0).Rows(i)("NAME")) Then
                            Try
                                tmp_Name2 = tmp_Name & ModEnCrypt.Decode(ds.Tables(0).Rows(i)("NAME")).ToString
                            Catch ex As Exception
                                tmp_Name2 = ""
                            End Try
                        Else
                            tmp_Name2 = ""
                        End If
                        If Not IsDBNull(ds.Tables(0).Rows(i)("LNAME")) Then
                            Try
                                tmp_Name = tmp_Name2 & " " & ModEnCrypt.Decode(ds.Tables(0).Rows(i)("LNAME")).ToString
                            Catch ex As Exception
                                tmp_Name = ""
                            End Try
                        Else
                            tmp_Name = ""
                        End If
                        tmp_Name2 = tmp_Name & " (" & ds.Tables(0).Rows(i)("PID") & ")," & ds.Tables(0).Rows(i)("HOUSE") & " หมู่" & ds.Tables(0).Rows(i)("VILL")
                        tmp_Lat = CDbl(ds.Tables(0).Rows(i)("LATITUDE")).ToString("##0.000000")
                        tmp_Lon = CDbl(ds.Tables(0).Rows(i)("LONGITUDE")).ToString("##0.000000")

                        Dim Styles As String = ""
                        Styles = ""
                        Styles = ("ylw-pushpin.png")
                        sw.WriteLine(" { lat: " & tmp_Lat & ", lng: " & tmp_Lon & ", name: '" & JsText(tmp_Name2) & "', iconss: iconBase + '" & Styles & "' },")
                    Next
                End If
            End If


            ' Red group: people with a code containing I1 who also have a record matching E10–E14,
            ' which are the people excluded from both groups above. Ticking all three boxes
            ' therefore plots each qualifying person once.
            If chkType3.Checked = True Then
                '---เบาหวานและความดัน
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,LNAME,NAME,LATITUDE,LONGITUDE,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILL", "m_chronic A JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID) LEFT JOIN n_vhid D ON(C.VHVID = D.VHID) ", " WHERE TYPEDISCH = '03' AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '')  AND  (A.CHRONIC LIKE '%I1%' AND A.PID IN(SELECT PID FROM m_chronic WHERE CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%')) " & sWhereGeo & sWhere & sPROVIDER & "  GROUP BY PID ")
                If ds.Tables(0).Rows.Count > 0 Then
                    For i = 0 To ds.Tables(0).Rows.Count - 1
                        tmp_Name = ""
                        tmp_Name2 = ""
                        tmp_Name = ""

                        If Not IsDBNull(ds.Tables(0).Rows(i)("PRENAME")) Then
                            tmp_Name = ds.Tables(0).Rows(i)("PRENAME").ToString
                            tmp_Name = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tmp_Name)
                        End If
                        If Not IsDBNull(ds.Tables(0).Rows(i)("NAME")) Then
                            Try
                                tmp_Name2 = tmp_Name & ModEnCrypt.Decode(ds.Tables(0).Rows(i)("NAME")).ToString
                            Catch ex As Exception
                                tmp_Name2 = ""
                            End Try
                        Else
                            tmp_Name2 = ""
                        End If
                        If Not IsDBNull(ds.Tables(0).Rows(i)("LNAME")) Then
                            Try
                                tmp_Name = tmp_Name2 & " " & ModEnCrypt.Decode(ds.Tables(0).Rows(i)("LNAME")).ToString
                            Catch ex As Exception
                                tmp_Name = ""
                            End Try
                        Else
                            tmp_Name = ""
                        End If
                        tmp_Name2 = tmp_Name & " (" & ds.Tables(0).Rows(i)("PID") & ")," & ds.Tables(0).Rows(i)("HOUSE") & " หมู่" & ds.Tables(0).Rows(i)("VILL")
                        tmp_Lat = CDbl(ds.Tables(0).Rows(i)("LATITUDE")).ToString("##0.000000")
                        tmp_Lon = CDbl(ds.Tables(0).Rows(i)("LONGITUDE")).ToString("##0.000000")
                        Dim Styles As String = ""
                        Styles = ""
                        Styles = ("red-pushpin.png")

                        sw.WriteLine(" { lat: " & tmp_Lat & ", lng: " & tmp_Lon & ", name: '" & JsText(tmp_Name2) & "', iconss: iconBase + '" & Styles & "' },")
                    Next
                End If
            End If


            ' Each marker entry ends in a comma, so the array closes right after the last one
            ' without any trimming.
            sw.WriteLine(" ];")
            ' This loop calls addMarker before its text appears; JavaScript function hoisting
            ' makes it callable at that point.
            sw.WriteLine(" for (index in markers) addMarker(markers[index]);")
            sw.WriteLine(" function addMarker(data) {")
            sw.WriteLine(" var marker = new google.maps.Marker({")
            sw.WriteLine(" position: new google.maps.LatLng(data.lat, data.lng),")
            sw.WriteLine(" map: map,")
            sw.WriteLine(" title: data.name,")
            sw.WriteLine(" animation: google.maps.Animation.DROP,")
            sw.WriteLine(" icon: data.iconss")
            sw.WriteLine(" });")
            ' Each marker also gets an always-open InfoBox label placed on the map pane. Its
            ' content comes from name2, which only the village-centre and service-unit entries
            ' set.
            sw.WriteLine(" var myOptions = {content: data.name2,boxStyle: {border: '0px solid black',textAlign: 'left',fontSize: '10pt',width: '500px' }")
            sw.WriteLine(" ,disableAutoPan: true,pixelOffset: new google.maps.Size(-25, 0),position: new google.maps.LatLng(data.lat, data.lng),closeBoxURL: '',isHidden: false,pane: 'mapPane',enableEventPropagation: true};")
            sw.WriteLine(" var ibLabel = new InfoBox(myOptions);")
            sw.WriteLine(" ibLabel.open(map);")
            sw.WriteLine("  var content = document.createElement('DIV');")
            sw.WriteLine(" var title = document.createElement('DIV');")
            sw.WriteLine(" title.innerHTML = data.name;")
            sw.WriteLine(" content.appendChild(title);")
            sw.WriteLine(" var streetview = document.createElement('DIV');")
            sw.WriteLine(" streetview.style.width = '200px';")
            sw.WriteLine("  streetview.style.height = '200px';")
            sw.WriteLine("  content.appendChild(streetview);")
            sw.WriteLine(" var infowindow = new google.maps.InfoWindow({")
            sw.WriteLine("  content: content")
            sw.WriteLine(" });")
            ' Clicking a marker opens an info window with its title and a 200×200 box.
            sw.WriteLine("  google.maps.event.addListener(marker, 'click', function() {")
            sw.WriteLine("  infowindow.open(map, marker);")
            sw.WriteLine(" });")
            ' The Street View panorama is created only once, on the window's first domready. This
            ' is when the streetview div exists in the page.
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

            ' The map is zoomed to the bounds of every marker entry. The polygon points are not
            ' included, so an outline reaching past the markers may be cut off.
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
        ' The browser loads the .html copy. The Try covers only navigation, so file or database
        ' errors above are not caught here.
        File.Copy(Application.StartupPath & "\GIS\pingpong.txt", Application.StartupPath & "\GIS\pingpong.html")
        Try
            Dim addressString = New StringBuilder()
            addressString.Append(Application.StartupPath & "\GIS\pingpong.html")
            WebBrowser1.Navigate(addressString.ToString)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Problem encountered please check internet connection!")
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' With the provider filter ticked, a provider must be picked first. The key is rotated on
    ''' every click, so each map build uses the next key in l_api_key.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
        If CheckBox1.Checked = True Then
            If txtPROVIDER.Text = "" Then
                MessageBox.Show("เลือกผู้ให้ผู้ให้บริการก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If
        Call Set_API_KEY()
        showGIS()
    End Sub

    ''' <summary>
    ''' "All" stays ticked only while all three group boxes are ticked; the two handlers that follow
    ''' apply the same rule.
    ''' </summary>
    Private Sub chkType2_Click(sender As System.Object, e As System.EventArgs) Handles chkType2.Click
        If chkType2.Checked = False Or chkType3.Checked = False Or chkType1.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub

    Private Sub chkType3_Click(sender As System.Object, e As System.EventArgs) Handles chkType3.Click
        If chkType2.Checked = False Or chkType3.Checked = False Or chkType1.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub

    Private Sub chkType1_Click(sender As System.Object, e As System.EventArgs) Handles chkType1.Click
        If chkType2.Checked = False Or chkType3.Checked = False Or chkType1.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Prints the current map. Panel1 is captured to GIS\web.png, and the report shows that image
    ''' by file path.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click
        If File.Exists(Application.StartupPath & "\GIS\web.png") Then
            File.Delete(Application.StartupPath & "\GIS\web.png")
        End If
        ' Panel1 is drawn at its present size, so the printed image matches what is on screen.
        Dim bmp As Bitmap = New Bitmap(Panel1.Width, Panel1.Height)
        Panel1.DrawToBitmap(bmp, Panel1.ClientRectangle)
        bmp.Save(Application.StartupPath & "\GIS\web.png", System.Drawing.Imaging.ImageFormat.Png)


        Dim tmpTable1 As DataTable
        Dim tmpColumn1, tmpColumn2, tmpColumn3, tmpColumn4 As DataColumn
        Dim tmpRow1 As DataRow

        tmpTable1 = New DataTable
        tmpTable1.Clear()

        tmpColumn1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        tmpColumn2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        tmpColumn3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        tmpColumn4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))

        tmpTable1.Columns.Add(tmpColumn1)
        tmpTable1.Columns.Add(tmpColumn2)
        tmpTable1.Columns.Add(tmpColumn3)
        tmpTable1.Columns.Add(tmpColumn4)

        ' Clearing first makes the new table Tables(0), which is the table bound below.
        dsRpt.Tables.Clear()


        tmpRow1 = tmpTable1.NewRow
        tmpRow1("FIELD1") = "แผนที่แสดงผู้ป่วยโรคเรื้อรัง (เบาหวานและความดันโลหิตสูง)"
        ' The report heading names the unit, with the short unit prefix replaced by its full
        ' wording.
        tmpRow1("FIELD2") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
        ' FIELD3 carries the image file path. The report loads it as an external image, which is
        ' why EnableExternalImages is switched on.
        tmpRow1("FIELD3") = Application.StartupPath & "\GIS\web.png"
        tmpRow1("FIELD4") = ""
        tmpTable1.Rows.Add(tmpRow1)
        dsRpt.Tables.Add(tmpTable1)

        Dim myReportView As New frmReportView
        Dim rpPramater1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' The report definition is read from Reports\rptWeb.rdlc under the program folder. Old
        ' data sources are removed so only this print's table is bound.
        myReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptWeb.rdlc"
        myReportView.ReportViewer1.LocalReport.DataSources.Clear()
        myReportView.ReportViewer1.LocalReport.EnableExternalImages = True


        ' The data source name must match the dataset name declared inside rptWeb.rdlc, or the
        ' report finds no data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        myReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When the license test flag is "1", the report is prepared but not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            myReportView.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Runs only on a user's pick, not on programmatic changes such as the SelectedValue set during
    ''' Load.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' txtPROVIDER is the value showGIS filters on, so picking a provider also arms that
        ' filter.
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        ' Lists the people whose PID appears as a VHID under the chosen provider, one row per PID,
        ' sorted by the stored NAME and LNAME columns.
        Dim xdsList_Person As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,CID,PRENAME,NAME,LNAME", "m_person A LEFT JOIN m_home B ON(A.PID = B.VHVID) JOIN  n_vhid C ON(A.PID = C.VHID)   ", "WHERE C.PROVIDER = '" & SqlText(cboPROVIDER.SelectedValue) & "' GROUP BY PID ORDER BY NAME, LNAME ")
        Dim strAddress As String = ""

        Dim tmpTable3 As DataTable
        Dim tmpColumn1 As DataColumn
        Dim tmpColumn2 As DataColumn
        Dim tmpRow3 As DataRow
        tmpTable3 = New DataTable
        tmpTable3.Clear()

        tmpColumn1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        tmpColumn2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))

        tmpTable3.Columns.Add(tmpColumn1)
        tmpTable3.Columns.Add(tmpColumn2)
        If xdsList_Person.Tables(0).Rows.Count > 0 Then
            Dim dsList As DataRow
            For i = 0 To xdsList_Person.Tables(0).Rows.Count - 1
                dsList = xdsList_Person.Tables(0).Rows(i)
                tmpRow3 = tmpTable3.NewRow
                ' FIELD1 is the shown name, built from the looked-up prefix and the decoded first
                ' and last names. FIELD2 is the PID that showGIS compares with D.VHID.
                tmpRow3("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dsList("PRENAME")) & ModEnCrypt.Decode(dsList("NAME")) & " " & ModEnCrypt.Decode(dsList("LNAME"))
                tmpRow3("FIELD2") = dsList("PID")
                tmpTable3.Rows.Add(tmpRow3)
            Next
            dsRpt3.Tables.Add(tmpTable3)
        End If
        ' cboVHID is rebound every time. With no rows it is bound to an empty table and has no
        ' selection.
        With cboVHID
            .DataSource = tmpTable3
            .DisplayMember = "FIELD1"
            .ValueMember = "FIELD2"
            If tmpTable3.Rows.Count > 0 Then
                .SelectedIndex = 0
            End If
        End With
    End Sub
End Class
