' Maps patients with chronic-condition records as pins on a Google Maps page and can print a
' snapshot of that map as a report. Set_API_KEY picks a key into tmpAPI_KEY, which showGIS then
' writes into the script URL, so cmdAdd_Click must call them in that order. showGIS builds SQL
' filter fragments from the form's controls and queries village outlines, village centres and
' patients. It writes the results as an HTML and JavaScript page under the GIS folder and loads
' that page in WebBrowser1. cmdPrintReport1_Click captures Panel1 as a PNG and passes its path,
' with title text, to an RDLC report through dsRpt.
Imports System.Text
Imports Microsoft.Reporting.WinForms
Public Class frmChronicVisitGIS
    ''' <summary>
    ''' Holds the key last chosen by Set_API_KEY. It stays empty until a key has been found, and it
    ''' keeps its previous value if a later lookup finds no rows.
    ''' </summary>
    Dim tmpAPI_KEY As String = ""
    ''' <summary>
    ''' Filled only by cmdPrintReport1_Click, which clears it each time so that Tables(0) is always
    ''' the table built by the latest print.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt3 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object and its members are late-bound. This is why the
    ''' lowercase .value assignment in the print handler still resolves at run time.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    Private Sub frmChronicVisitGIS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each option's value is the province, amphur, tambol and village codes joined into one
        ' key. showGIS compares this key with the same four codes joined from m_home. The option's
        ' text is the village followed by the tambol name.
        Dim Dr As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.PROVINCE_ID,A.AMPHUR_ID,A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        If Dr.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = Dr.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If
        ' Starts with both patient groups selected, matching the all-types option. The Click
        ' handlers below keep the option and the two boxes in agreement.
        optTYPEALL.Checked = True
        chkType3.Checked = True
        chkType1.Checked = True
    End Sub

    ''' <summary>
    ''' Makes a value usable inside a single-quoted SQL literal. Nothing and DBNull become an empty
    ''' string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        ' Backslashes are doubled before quotes are doubled, so the added quote characters are not
        ' touched again. For example, O'B\C becomes O''B\\C.
        Return CStr(value).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Prepares text for a single-quoted JavaScript string whose value is later shown as HTML in a
    ''' marker title or label. Nothing and DBNull give an empty string.
    ''' </summary>
    Private Function JsHtmlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return System.Net.WebUtility.HtmlEncode(CStr(value)).Replace("\", "\\").Replace("'", "\'").Replace(vbCr, "\r").Replace(vbLf, "\n").Replace(ChrW(&H2028), "\u2028").Replace(ChrW(&H2029), "\u2029")
    End Function

    ''' <summary>
    ''' Rotates through the rows of l_api_key. It takes the first key with STATUS '0' and marks it
    ''' '1', so the next call picks a different key. Once every key is marked, it resets all of them
    ''' to '0' and takes one again.
    ''' </summary>
    Private Sub Set_API_KEY()
        ' LIMIT 1 means only the first unused row is read, so each call consumes exactly one key.
        Dim Dr As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
        If Dr.Tables(0).Rows.Count > 0 Then
            tmpAPI_KEY = Dr.Tables(0).Rows(0).Item("API_KEY")
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & SqlText(tmpAPI_KEY) & "'")
        Else
            ' Reached only when no key is unused. Resetting all keys to '0' starts a new cycle. If
            ' the table has no rows at all, the retry below also finds nothing and tmpAPI_KEY is
            ' left unchanged.
            ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("l_api_key", "STATUS = '0'")
            Dim xDr As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
            If xDr.Tables(0).Rows.Count > 0 Then
                tmpAPI_KEY = xDr.Tables(0).Rows(0).Item("API_KEY")
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & SqlText(tmpAPI_KEY) & "'")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Click event fires after the box has toggled, so Checked already holds the new state
    ''' here. The all-types option stays selected only while both patient groups are checked.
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
    ''' Selecting the all-types option re-checks both patient groups. Nothing happens here when it
    ''' is cleared.
    ''' </summary>
    Private Sub optTYPEALL_Click(sender As Object, e As EventArgs) Handles optTYPEALL.Click
        If optTYPEALL.Checked = True Then
            chkType3.Checked = True
            chkType1.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' CheckBox1 to CheckBox5 behave as a single-choice group: checking one clears the other four.
    ''' All five may still be left unchecked. CheckBox5 adds no filter in showGIS, so choosing it
    ''' leaves every condition filter empty.
    ''' </summary>
    Private Sub CheckBox5_Click(sender As Object, e As EventArgs) Handles CheckBox5.Click
        If CheckBox5.Checked = True Then
            CheckBox1.Checked = False
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox4.Checked = False
        End If
    End Sub

    Private Sub CheckBox1_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked = True Then
            CheckBox4.Checked = False
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox5.Checked = False
        End If
    End Sub

    Private Sub CheckBox2_Click(sender As Object, e As EventArgs) Handles CheckBox2.Click
        If CheckBox2.Checked = True Then
            CheckBox1.Checked = False
            CheckBox4.Checked = False
            CheckBox3.Checked = False
            CheckBox5.Checked = False
        End If
    End Sub

    Private Sub CheckBox3_Click(sender As Object, e As EventArgs) Handles CheckBox3.Click
        If CheckBox3.Checked = True Then
            CheckBox1.Checked = False
            CheckBox2.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
        End If
    End Sub

    Private Sub CheckBox4_Click(sender As Object, e As EventArgs) Handles CheckBox4.Click
        If CheckBox4.Checked = True Then
            CheckBox1.Checked = False
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox5.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' The key must be chosen before showGIS runs, because showGIS writes tmpAPI_KEY into the map
    ''' script URL.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Call Set_API_KEY()
        Call showGIS()
    End Sub
    ''' <summary>
    ''' Builds the SQL fragments first, then writes the page in this order: the optional area
    ''' polygon, then markers for village centres, the unit's own location and each patient group.
    ''' Finally it displays the page.
    ''' </summary>
    Public Sub showGIS()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim str_personType As String = ""
        Dim Str_Village As String = ""
        Dim str_Except_E1 As String = ""
        Dim strChronic1 As String = ""
        Dim strChronic2 As String = ""
        Dim strChronic3 As String = ""
        Dim strChronic As String = ""
        Dim strRX As String = ""
        Dim strRX_OTHER As String = ""
        Dim strDiag As String = ""
        If chkVill.Checked = True Then
            ' IFNULL replaces each missing code with '00' so that CONCAT does not return NULL.
            ' Homes with missing codes then fail to match the selected village key instead of
            ' dropping out of the comparison.
            Str_Village = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & SqlText(cboVillage.SelectedValue) & "'"
        Else
            Str_Village = ""
        End If
        ' Keeps records whose CHRONIC matches any of the E10 to E14 patterns. It leaves out any
        ' PID that also has an I1 record with TYPEDISCH '03'.
        If CheckBox2.Checked = True Then
            strChronic1 = " AND (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%') AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE CHRONIC LIKE '%I1%' AND TYPEDISCH = '03') "
        Else
            strChronic1 = ""
        End If
        ' The reverse of the previous case: it keeps I1 records and leaves out any PID that also
        ' has an E10 to E14 record with TYPEDISCH '03'.
        If CheckBox3.Checked = True Then
            strChronic2 = " AND A.CHRONIC LIKE '%I1%' AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND TYPEDISCH = '03') "
        Else
            strChronic2 = ""
        End If
        ' Keeps I1 records only for PIDs that also have an E10 to E14 record with TYPEDISCH '03',
        ' so only people matching both groups remain.
        If CheckBox4.Checked = True Then
            strChronic3 = " AND  (A.CHRONIC LIKE '%I1%' AND A.PID IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND TYPEDISCH = '03')) "
        Else
            strChronic3 = ""
        End If
        ' Matches either group of patterns without checking the other table, so a person with both
        ' still appears.
        If CheckBox1.Checked = True Then
            strChronic = " AND  ((A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%') OR (A.CHRONIC LIKE '%I1%')) "
        Else
            strChronic = ""
        End If
        ' Compares HOSP_RX with the unit code vHcode. The next option instead keeps rows whose
        ' HOSP_RX differs from it or is empty. If both boxes are checked, both conditions are
        ' appended.
        If CheckBox8.Checked = True Then
            strRX = " AND  HOSP_RX = '" & SqlText(vHcode) & "'"
        Else
            strRX = ""
        End If
        If CheckBox9.Checked = True Then
            strRX_OTHER = " AND  (IFNULL(HOSP_RX,'') <> '" & SqlText(vHcode) & "' OR IFNULL(HOSP_RX,'')  = '') "
        Else
            strRX_OTHER = ""
        End If
        If chkDiag.Checked = True Then
            ' Rewrites each picker date as yyyyMMdd text with the year lowered by 543. The
            ' four-digit year string is converted to a number for the subtraction, and the month
            ' and day are appended back. For example, 25670115 becomes 2024 followed by 0115,
            ' giving '20240115'. That value is then compared with DATE_DIAG as a quoted string.
            strDiag = " AND (DATE_DIAG >= '" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "' AND DATE_DIAG <=  '" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "' ) "
        Else
            strDiag = ""
        End If
        ' Both old files are removed because File.Copy, used later without the overwrite flag,
        ' throws if pingpong.html already exists.
        If System.IO.File.Exists(Application.StartupPath & "\GIS\pingpong.txt") Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\pingpong.txt")
        End If
        If System.IO.File.Exists(Application.StartupPath & "\GIS\pingpong.html") Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\pingpong.html")
        End If
        ' The page is written to a .txt file and then copied to .html. The Using block closes the
        ' writer before the copy, so the copied file is complete.
        Using theWriter As New System.IO.StreamWriter(Application.StartupPath & "\GIS\pingpong.txt", False)
            theWriter.WriteLine("<html>")
            theWriter.WriteLine("<head>")
            theWriter.WriteLine("<meta name='viewport' content='initial-scale=1.0, user-scalable=no' />")
            theWriter.WriteLine("<meta http-equiv='content-type' content='text/html; charset=UTF-8'/>")
            theWriter.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
            theWriter.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")
            theWriter.WriteLine("<title>Google Maps JavaScript API v3 Example: Markers, Info Window and StreetView</title> ")
            theWriter.WriteLine("<link href='http://code.google.com/apis/maps/documentation/javascript/examples/default.css' rel='stylesheet' type='text/css' /> ")
            ' The key from Set_API_KEY is inserted straight into the script URL. If no key was
            ' ever found, the URL has an empty key value.
            theWriter.WriteLine("<script type='text/javascript' src='https://maps.googleapis.com/maps/api/js?key=" & tmpAPI_KEY & "&sensor=true'></script>")
            theWriter.WriteLine("<script type='text/javascript' src='" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/js/infobox.js'></script>")
            theWriter.WriteLine("<script type='text/javascript'>")
            theWriter.WriteLine("  function initialize() {")
            theWriter.WriteLine("      var map = new google.maps.Map(document.getElementById('map-canvas'), {")
            theWriter.WriteLine(" mapTypeId: google.maps.MapTypeId.ROADMAP,")
            theWriter.WriteLine("streetViewControl: true")
            theWriter.WriteLine(" });")

            ' Marker icons are read from the local images folder. Backslashes in the startup path
            ' become forward slashes so the path works inside a script string.
            theWriter.WriteLine("  var iconBase = '" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/images/';")
            ' The outline polygon is drawn from rows whose CENTER is not '1'. When a village is
            ' selected, only that village's points are used; otherwise all such points are used.
            ' ROWID+0 makes the sort numeric, so point 10 follows point 9 rather than point 1.
            If chkArea.Checked = True Then
                theWriter.WriteLine("  var newarkcoords = [")
                Dim D As DataSet
                If chkVill.Checked = True Then
                    D = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' AND VILLAGE = '" & SqlText(cboVillage.SelectedValue) & "' ORDER BY ROWID+0  ")
                Else
                    D = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' ORDER BY ROWID+0  ")
                End If
                If D.Tables(0).Rows.Count > 0 Then
                    For i As Integer = 0 To D.Tables(0).Rows.Count - 1
                        ' Every point except the last gets a trailing comma, which keeps the
                        ' JavaScript array well formed. With no rows, the array is empty and the
                        ' polygon has no points.
                        If i < D.Tables(0).Rows.Count - 1 Then
                            theWriter.WriteLine(" { Longitude: " & D.Tables(0).Rows(i).Item("LONGITUDE") & "," & " Latitude: " & D.Tables(0).Rows(i).Item("LATITUDE") & " },")
                        Else
                            theWriter.WriteLine(" { Longitude: " & D.Tables(0).Rows(i).Item("LONGITUDE") & "," & " Latitude: " & D.Tables(0).Rows(i).Item("LATITUDE") & " }")
                        End If
                    Next
                End If
                theWriter.WriteLine(" ];")
                theWriter.WriteLine("var NewarkHighlight;")
                theWriter.WriteLine(" var mNewarkCoords = new Array;")
                theWriter.WriteLine("  for (var i = 0; i < newarkcoords.length; i++) {")
                theWriter.WriteLine(" mNewarkCoords[i] = new google.maps.LatLng(newarkcoords[i].Latitude, newarkcoords[i].Longitude);")
                theWriter.WriteLine(" }")
                theWriter.WriteLine(" NewarkHighlight = new google.maps.Polygon({")
                theWriter.WriteLine(" paths: mNewarkCoords,")
                theWriter.WriteLine(" strokeColor: '#99cc33',")
                theWriter.WriteLine("  strokeOpacity: 0.8,")
                theWriter.WriteLine(" strokeWeight: 2,")
                theWriter.WriteLine("  fillColor: '#99cc33',")
                theWriter.WriteLine("  fillOpacity: 0.25")
                theWriter.WriteLine("   });")
                theWriter.WriteLine("  NewarkHighlight.setMap(map);")
            End If

            theWriter.WriteLine("  var markers = [")
            ' Rows whose CENTER is '1' are village centres. Characters 7 and 8 of VILLAGE hold the
            ' village number, and the first six characters are the address code passed to
            ' SELECT_NAME_TAMBON_ADDRESS.
            Dim Dr As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE,SUBSTR(VILLAGE,7,2) AS VILLAGE,SUBSTR(VILLAGE,1,6) AS ADDRESS", "n_village_gis", " WHERE CENTER = '1' ORDER BY ROWID+0  ")
            If Dr.Tables(0).Rows.Count > 0 Then
                For i As Integer = 0 To Dr.Tables(0).Rows.Count - 1
                    Dim GISLat As String = Dr.Tables(0).Rows(i).Item("LATITUDE")
                    Dim GISLng As String = Dr.Tables(0).Rows(i).Item("LONGITUDE")
                    ' CInt followed by ToString("0") drops leading zeros, so a village number of
                    ' "05" is shown as 5 after the fixed prefix.
                    Dim PlaceHosName As String = "หมู่ " & CInt(Dr.Tables(0).Rows(i).Item("VILLAGE")).ToString("0") & ClsBusiness.Lc_Business.SELECT_NAME_TAMBON_ADDRESS(Dr.Tables(0).Rows(i).Item("ADDRESS"))
                    ' Village centres and the unit's own location set name2, which becomes the
                    ' text of the always-open InfoBox label. Patient entries set only name, which
                    ' is used as the hover title and the click window.
                    theWriter.WriteLine(" { lat: " & GISLat & ", lng: " & GISLng & ", name: '" & JsHtmlText(PlaceHosName) & "',name2: '" & JsHtmlText(PlaceHosName) & "', iconss: iconBase + '' },")
                Next
            End If
            ' The unit's own marker is added only when both coordinates are present. CDbl and the
            ' format string fix them at six decimals; for example, 13.7 becomes 13.700000.
            If pLatitude <> "" And pLongitude <> "" Then
                theWriter.WriteLine(" { lat: " & CDbl(pLatitude).ToString("##0.000000") & ", lng: " & CDbl(pLongitude).ToString("##0.000000") & ",  name2: '" & JsHtmlText(vHname) & "', name: '" & JsHtmlText(vHname) & "', iconss: iconBase + 'hospitals.png' },")
            End If

            ' Green pins show patients who have at least one m_community_service row in the
            ' DateTimePicker4 to DateTimePicker3 range, with COMSERVICE starting 1A00. The red-pin
            ' block below uses the same filters with NOT IN, so no patient gets both colours.
            If chkType1.Checked = True Then
                ' Every fragment built above is appended to this WHERE clause. Rows without
                ' coordinates are excluded, so the CDbl calls below do not meet empty text. GROUP
                ' BY A.PID gives one pin per person even when they have several chronic records.
                Dim DV As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,LNAME,NAME,LATITUDE,LONGITUDE,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILL", _
                                                         "m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) ", _
                                                         " WHERE A.STATUS_AF <> '8'  AND TYPEDISCH = '03' AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '') " & strChronic & strChronic1 & strChronic2 & strChronic3 & str_Except_E1 & strRX & strRX_OTHER & strDiag & Str_Village & "  AND A.PID IN(SELECT PID FROM m_community_service WHERE STATUS_AF <> '8'  AND (DATE_SERV >= " & DateTimePicker4.Value.AddYears(-543).ToString("yyyyMMdd") & " AND DATE_SERV <= " & DateTimePicker3.Value.AddYears(-543).ToString("yyyyMMdd") & " ) AND COMSERVICE LIKE '1A00%' ) GROUP BY A.PID  ORDER BY NAME,LNAME ")
                If DV.Tables(0).Rows.Count > 0 Then
                    For i As Integer = 0 To DV.Tables(0).Rows.Count - 1
                        Dim strPreName0 As String = ""
                        Dim strName0 As String = ""
                        Dim strLastName0 As String = ""
                        ' The title prefix comes from SELECT_NAME_PRENAME. When the code is
                        ' DBNull, the prefix is Nothing, which joins as empty text.
                        If Not IsDBNull(DV.Tables(0).Rows(i).Item("PRENAME")) Then
                            strPreName0 = DV.Tables(0).Rows(i).Item("PRENAME").ToString
                            strPreName0 = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(strPreName0)
                        Else
                            strPreName0 = Nothing
                        End If
                        ' If ModEnCrypt.Decode throws, the part becomes empty and the loop
                        ' continues, so one bad value does not stop the page from being written.
                        If Not IsDBNull(DV.Tables(0).Rows(i).Item("NAME")) Then
                            Try
                                strName0 = strPreName0 & ModEnCrypt.Decode(DV.Tables(0).Rows(i).Item("NAME")).ToString
                            Catch ex As Exception
                                strName0 = ""
                            End Try
                        Else
                            strName0 = ""
                        End If
                        ' Only strLastName0 reaches the label, and it already contains the prefix
                        ' and first name. When LNAME is DBNull or fails to decode, the label keeps
                        ' only the PID, house and village parts.
                        If Not IsDBNull(DV.Tables(0).Rows(i).Item("LNAME")) Then
                            Try
                                strLastName0 = strName0 & " " & ModEnCrypt.Decode(DV.Tables(0).Rows(i).Item("LNAME")).ToString
                            Catch ex As Exception
                                strLastName0 = ""
                            End Try
                        Else
                            strLastName0 = ""
                        End If
                        ' The label joins the full name, the PID in parentheses, the house number
                        ' and the village number. JsHtmlText escapes it before it is placed in the
                        ' script.
                        Dim PlaceHosName As String = "" & strLastName0 & " (" & DV.Tables(0).Rows(i).Item("PID") & ")" & "," & DV.Tables(0).Rows(i).Item("HOUSE") & " หมู่" & DV.Tables(0).Rows(i).Item("VILL") & ""
                        ' Coordinates are written with six decimals using the current culture's
                        ' number format, and they go into the script unquoted as numeric literals.
                        Dim GISLat As String = CDbl(DV.Tables(0).Rows(i).Item("LATITUDE")).ToString("##0.000000")
                        Dim GISLng As String = CDbl(DV.Tables(0).Rows(i).Item("LONGITUDE")).ToString("##0.000000")
                        Dim pin As String = ""
                        pin = "grn-pushpin.png"
                        theWriter.WriteLine(" { lat: " & GISLat & ", lng: " & GISLng & ", name: '" & JsHtmlText(PlaceHosName) & "', iconss: iconBase + '" & pin & "' },")
                    Next
                End If
            End If
            If chkType3.Checked = True Then
                ' Same columns, joins and filters as the green-pin query. The only difference is
                ' NOT IN on the community-service subquery, which selects patients with no
                ' matching service row in the date range.
                Dim DV As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,LNAME,NAME,LATITUDE,LONGITUDE,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILL", _
                                                         "m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) ", _
                                                         " WHERE A.STATUS_AF <> '8'  AND TYPEDISCH = '03' AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '') " & strChronic & strChronic1 & strChronic2 & strChronic3 & str_Except_E1 & strRX & strRX_OTHER & strDiag & Str_Village & "  AND A.PID NOT IN(SELECT PID FROM m_community_service WHERE STATUS_AF <> '8'  AND (DATE_SERV >= " & DateTimePicker4.Value.AddYears(-543).ToString("yyyyMMdd") & " AND DATE_SERV <= " & DateTimePicker3.Value.AddYears(-543).ToString("yyyyMMdd") & " ) AND COMSERVICE LIKE '1A00%')  GROUP BY A.PID  ORDER BY NAME,LNAME ")
                If DV.Tables(0).Rows.Count > 0 Then
                    For i As Integer = 0 To DV.Tables(0).Rows.Count - 1
                        Dim strPreName As String = ""
                        Dim strName As String = ""
                        Dim strLastName As String = ""
                        If Not IsDBNull(DV.Tables(0).Rows(i).Item("PRENAME")) Then
                            strPreName = DV.Tables(0).Rows(i).Item("PRENAME").ToString
                            strPreName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(strPreName)
                        Else
                            strPreName = Nothing
                        End If
                        If Not IsDBNull(DV.Tables(0).Rows(i).Item("NAME")) Then
                            Try
                                strName = strPreName & ModEnCrypt.Decode(DV.Tables(0).Rows(i).Item("NAME")).ToString
                            Catch ex As Exception
                                strName = ""
                            End Try
                        Else
                            strName = ""
                        End If
                        If Not IsDBNull(DV.Tables(0).Rows(i).Item("LNAME")) Then
                            Try
                                strLastName = strName & " " & ModEnCrypt.Decode(DV.Tables(0).Rows(i).Item("LNAME")).ToString
                            Catch ex As Exception
                                strLastName = ""
                            End Try
                        Else
                            strLastName = ""
                        End If
                        Dim PlaceHosName As String = "" & strLastName & " (" & DV.Tables(0).Rows(i).Item("PID") & ")" & "," & DV.Tables(0).Rows(i).Item("HOUSE") & " หมู่" & DV.Tables(0).Rows(i).Item("VILL") & ""
                        Dim GISLat As String = CDbl(DV.Tables(0).Rows(i).Item("LATITUDE")).ToString("##0.000000")
                        Dim GISLng As String = CDbl(DV.Tables(0).Rows(i).Item("LONGITUDE")).ToString("##0.000000")
                        Dim pin As String = ""
                        pin = "red-pushpin.png"
                        theWriter.WriteLine(" { lat: " & GISLat & ", lng: " & GISLng & ", name: '" & JsHtmlText(PlaceHosName) & "', iconss: iconBase + '" & pin & "' },")
                    Next
                End If
            End If
            ' Closes the markers array that began before the village-centre rows, so all marker
            ' groups share one array.
            theWriter.WriteLine(" ];")
            ' addMarker is a function declaration inside initialize, so it is hoisted and can be
            ' called on this line before its text appears.
            theWriter.WriteLine(" for (index in markers) addMarker(markers[index]);")
            theWriter.WriteLine(" function addMarker(data) {")
            theWriter.WriteLine(" var marker = new google.maps.Marker({")
            theWriter.WriteLine(" position: new google.maps.LatLng(data.lat, data.lng),")
            theWriter.WriteLine(" map: map,")
            theWriter.WriteLine(" title: data.name,")
            theWriter.WriteLine(" animation: google.maps.Animation.DROP,")
            theWriter.WriteLine(" icon: data.iconss")
            theWriter.WriteLine(" });")
            ' Each marker also gets an InfoBox from the local infobox.js script. It is opened
            ' straight away on the map pane, so village and unit names show as permanent labels.
            theWriter.WriteLine(" var myOptions = {content: data.name2,boxStyle: {border: '0px solid black',textAlign: 'left',fontSize: '10pt',width: '500px' }")
            theWriter.WriteLine(" ,disableAutoPan: true,pixelOffset: new google.maps.Size(-25, 0),position: new google.maps.LatLng(data.lat, data.lng),closeBoxURL: '',isHidden: false,pane: 'mapPane',enableEventPropagation: true};")
            theWriter.WriteLine(" var ibLabel = new InfoBox(myOptions);")
            theWriter.WriteLine(" ibLabel.open(map);")
            theWriter.WriteLine("  var content = document.createElement('DIV');")
            theWriter.WriteLine(" var title = document.createElement('DIV');")
            theWriter.WriteLine(" title.innerHTML = data.name;")
            theWriter.WriteLine(" content.appendChild(title);")
            theWriter.WriteLine(" var streetview = document.createElement('DIV');")
            theWriter.WriteLine(" streetview.style.width = '200px';")
            theWriter.WriteLine("  streetview.style.height = '200px';")
            theWriter.WriteLine("  content.appendChild(streetview);")
            theWriter.WriteLine(" var infowindow = new google.maps.InfoWindow({")
            theWriter.WriteLine("  content: content")
            theWriter.WriteLine(" });")

            theWriter.WriteLine("  google.maps.event.addListener(marker, 'click', function() {")
            theWriter.WriteLine("  infowindow.open(map, marker);")
            theWriter.WriteLine(" });")

            ' The Street View panorama is created only once, the first time the info window's
            ' content is attached. Its div exists in the page only after that moment.
            theWriter.WriteLine("   google.maps.event.addListenerOnce(infowindow, 'domready', function() {")
            theWriter.WriteLine("  var panorama = new google.maps.StreetViewPanorama(streetview, {")
            theWriter.WriteLine(" navigationControl: false,")
            theWriter.WriteLine(" enableCloseButton: false,")
            theWriter.WriteLine(" addressControl: false,")
            theWriter.WriteLine(" linksControl: false,")
            theWriter.WriteLine(" visible: true,")
            theWriter.WriteLine(" position: marker.getPosition()")
            theWriter.WriteLine("  });")
            theWriter.WriteLine(" });")

            theWriter.WriteLine(" }")
            ' The map is fitted to every marker position. The polygon points are not included, so
            ' an outline without markers does not set the view.
            theWriter.WriteLine("  var bounds = new google.maps.LatLngBounds();")
            theWriter.WriteLine("  for (index in markers) {")
            theWriter.WriteLine(" var data = markers[index];")
            theWriter.WriteLine(" bounds.extend(new google.maps.LatLng(data.lat, data.lng));")
            theWriter.WriteLine(" }")
            theWriter.WriteLine(" map.fitBounds(bounds);")
            theWriter.WriteLine(" }")
            theWriter.WriteLine(" </script> ")
            theWriter.WriteLine(" </head> ")
            ' initialize runs only after the body has loaded, because it needs the map-canvas div
            ' to exist.
            theWriter.WriteLine(" <body onload='initialize()'> ")
            theWriter.WriteLine("   <div id='map-canvas'></div> ")
            theWriter.WriteLine("</body>")
            theWriter.WriteLine("</html>")
        End Using
        ' Publishes the finished page under its .html name. The earlier deletion ensures this copy
        ' does not fail because the file already exists.
        System.IO.File.Copy(Application.StartupPath & "\GIS\pingpong.txt", Application.StartupPath & "\GIS\pingpong.html")
        Dim strUrl As StringBuilder
        ' Any exception from building the path or from Navigate is shown in a message box instead
        ' of stopping the form. The cursor is then restored.
        Try
            strUrl = New StringBuilder()
            strUrl.Append(Application.StartupPath & "\GIS\pingpong.html")
            WebBrowser1.Navigate(strUrl.ToString())
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Problem encountered please check internet connection!")
        End Try
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Prints whatever Panel1 currently shows, so showGIS should have loaded a map first. The
    ''' earlier web.png is deleted so that only the new capture is saved.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click
        If System.IO.File.Exists(Application.StartupPath & "\GIS\web.png") Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\web.png")
        End If
        ' The bitmap matches Panel1's size, and DrawToBitmap copies the panel's client area into
        ' it before it is saved as PNG.
        Dim MyImage As New Bitmap(Panel1.Width, Panel1.Height)
        Panel1.DrawToBitmap(MyImage, Panel1.ClientRectangle)
        MyImage.Save(Application.StartupPath & "\GIS\web.png", System.Drawing.Imaging.ImageFormat.Png)
        Dim mTable As System.Data.DataTable
        Dim mColumn As System.Data.DataColumn
        Dim mRow As System.Data.DataRow
        ' Builds a one-row table of four string columns: title text, unit name, image path and an
        ' empty spare field, in that order.
        mTable = New System.Data.DataTable()
        mTable.Clear()
        mColumn = New System.Data.DataColumn("FIELD1", System.Type.GetType("System.String"))
        mTable.Columns.Add(mColumn)
        mColumn = New System.Data.DataColumn("FIELD2", System.Type.GetType("System.String"))
        mTable.Columns.Add(mColumn)
        mColumn = New System.Data.DataColumn("FIELD3", System.Type.GetType("System.String"))
        mTable.Columns.Add(mColumn)
        mColumn = New System.Data.DataColumn("FIELD4", System.Type.GetType("System.String"))
        mTable.Columns.Add(mColumn)
        ' Clearing the dataset first makes Tables(0) the table added below, even after several
        ' prints.
        dsRpt.Tables.Clear()
        mRow = mTable.NewRow()
        mRow("FIELD1") = "แผนที่แสดงการเยี่ยมบ้านผู้ป่วยโรคเรื้อรัง "
        ' Before the unit name is added to the heading, any occurrence of the short prefix in
        ' vHname is replaced with its long form.
        mRow("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
        ' The report receives the image as a file path, not as bytes. EnableExternalImages is set
        ' below so the local report is allowed to load that file.
        mRow("FIELD3") = Application.StartupPath & "\GIS\web.png"
        mRow("FIELD4") = ""
        mTable.Rows.Add(mRow)
        dsRpt.Tables.Add(mTable)
        Dim frmNewReport = New frmReportView()
        Dim selectedRateParameter = New ReportParameter("RateId")
        frmNewReport.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptWeb.rdlc"
        frmNewReport.ReportViewer1.LocalReport.DataSources.Clear()
        frmNewReport.ReportViewer1.LocalReport.EnableExternalImages = True
        ' The name must match the dataset name defined in rptWeb.rdlc, otherwise the report cannot
        ' bind its fields. The data sources are cleared first so this source is the only one.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frmNewReport.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the report is fully prepared but the viewer dialog is
        ' not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frmNewReport.ShowDialog()
        End If
    End Sub

End Class
