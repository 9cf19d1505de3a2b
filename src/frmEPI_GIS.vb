' Builds a Google Maps page of children's vaccination status for one age group and shows it in an
' embedded browser, and can print a snapshot of it as a report. On load, ShowUpdate sets the
' caption and the date range from the last processing run, and a one-shot timer then fills the
' village list. The add button first moves to the next API key with Set_API_KEY, then showGIS
' writes the HTML page. The shared eEPI_TYPE value picks the caption, the l_reports row, the age
' filter and the joined r_epi table, and printing captures whatever Panel1 shows at that moment.
Imports System.IO
Imports System.Text
Public Class frmEPI_GIS
    ''' <summary>
    ''' Set by Set_API_KEY just before showGIS runs, and placed straight into the maps script URL;
    ''' it stays empty until the add button is first pressed.
    ''' </summary>
    Dim tmpAPI_KEY As String = ""
    ''' <summary>
    ''' Reused on every print: its tables are cleared and refilled with one freshly built row before
    ''' each report is shown.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared as Object, so the later .Name and .value assignments are late-bound onto the
    ''' ReportDataSource created here.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource

    Private Sub frmEPI_GIS_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The caption and date pickers are set here, before the timer starts, so the village list
        ' query runs only after the form has appeared.
        ShowUpdate()
        ' The village combo is filled by the first timer tick rather than in Load, which lets the
        ' form paint before the query.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        Cursor.Current = Cursors.WaitCursor
        ' TV joins province, district, subdistrict and village codes into one key, which showGIS
        ' compares against a CONCAT of the same four home columns when the village filter is on.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.PROVINCE_ID,A.AMPHUR_ID,A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        ' On an empty result the combo keeps no data source, so SelectedValue stays Nothing and
        ' the village filter in showGIS compares against an empty string.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If
        Cursor.Current = Cursors.Default
        ' Turning the timer off after one pass makes this a single deferred load.
        Timer1.Enabled = False
    End Sub

    Private Sub ShowUpdate()
        Dim ds As DataSet
        Dim tmpD_UPDATE As String
        Dim tmpDateUpdate As Date
        ' Each branch picks a caption and a row of l_reports; types 0 and 1 share row 7, and types
        ' 4 and 5 share row 26 and the same caption.
        If eEPI_TYPE = "0" Then
            Text = "แผนที่แสดงความครอบคลุมการได้รับวัคซีนในเด็กอายุน้อยกว่า 2 ปี"
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '7' ")
        ElseIf eEPI_TYPE = "1" Then
            Text = "แผนที่แสดงความครอบคลุมการได้รับวัคซีนในเด็กอายุไม่เกิน 2 ปี"
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '7' ")
        ElseIf eEPI_TYPE = "2" Then
            Text = "แผนที่แสดงความครอบคลุมการได้รับวัคซีนในเด็กอายุ 3 - 5 ปี"
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '8' ")
        ElseIf eEPI_TYPE = "3" Then
            Text = "แผนที่แสดงความครอบคลุมการได้รับวัคซีนในเด็กอายุ 6 - 12 ปี"
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '12' ")
        ElseIf eEPI_TYPE = "4" Then
            Text = "แผนที่แสดงความครอบคลุมการได้รับวัคซีนในเด็กอายุ 0 - 1 ปี"
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '26' ")
        ElseIf eEPI_TYPE = "5" Then
            Text = "แผนที่แสดงความครอบคลุมการได้รับวัคซีนในเด็กอายุ 0 - 1 ปี"
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '26' ")
        End If
        ' When the chosen row has never been processed, D_UPDATE comes back as an empty string
        ' through IFNULL and the caption gets a not-yet-processed note instead of dates.
        If ds.Tables(0).Rows.Count > 0 Then
            If ds.Tables(0).Rows(0)("D_UPDATE") <> "" Then
                tmpD_UPDATE = ds.Tables(0).Rows(0)("D_UPDATE")
                ' The stored value is a Gregorian yyyyMMddHHmmss string; its 4-character year gets
                ' 543 added and is rejoined with the next 10 characters, giving 14 characters that
                ' are parsed under the current culture, whose calendar is expected to count 543
                ' years ahead.
                Text = Text & " (ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((CDbl(tmpD_UPDATE.ToString.Substring(0, 4)) + 543) & tmpD_UPDATE.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                ' Same year shift for the start date, using the first 8 characters (4 for the
                ' year, 4 for month and day). The result is formatted back to a string and
                ' converted again on assignment to the picker.
                DateTimePicker1.Value = Date.ParseExact((CDbl(ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                ' The end date goes to DateTimePicker2, which showGIS uses as the end of the age
                ' window.
                DateTimePicker2.Value = Date.ParseExact((CDbl(ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            Else
                Text = Text & " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rotates through the keys in l_api_key: it takes one with STATUS 0 and marks it 1 so the next
    ''' call takes a different key. When every key is already marked, all are reset to 0 and the
    ''' first is taken again. With an empty table tmpAPI_KEY keeps its previous value.
    ''' </summary>
    Private Sub Set_API_KEY()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
        If ds.Tables(0).Rows.Count > 0 Then
            tmpAPI_KEY = ds.Tables(0).Rows(0)("API_KEY")
            ' Single quotes in the key are doubled so the key can sit inside the quoted SQL
            ' literal.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & tmpAPI_KEY.Replace("'", "''") & "'")
        Else
            ' Resets every key to unused once the whole set has been used up, starting a new
            ' round.
            ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("l_api_key", "STATUS = '0'")
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
            If ds.Tables(0).Rows.Count > 0 Then
                tmpAPI_KEY = ds.Tables(0).Rows(0)("API_KEY")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & tmpAPI_KEY.Replace("'", "''") & "'")
            End If
        End If
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        ' The key must be chosen before showGIS, because showGIS writes tmpAPI_KEY into the page's
        ' script URL.
        Set_API_KEY()
        showGIS()
    End Sub

    ''' <summary>
    ''' Builds SQL filter fragments from the form controls, writes the HTML page to pingpong.txt,
    ''' copies it to pingpong.html and loads that into WebBrowser1. The page draws an optional area
    ''' polygon, village-centre and hospital markers, then one marker per child with coordinates,
    ''' coloured by vaccination status.
    ''' </summary>
    Public Sub showGIS()
        Cursor.Current = Cursors.WaitCursor
        Dim strH As String
        Dim strWhere As String
        Dim ds As DataSet
        Dim tmpAge As String = ""
        Dim whVill As String = ""
        If chkVill.Checked = True Then
            ' Missing home codes fall back to '00' so the concatenated key can still match the
            ' combo's TV value built from the area tables.
            whVill = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & Convert.ToString(cboVillage.SelectedValue).Replace("'", "''") & "'"
        Else
            whVill = ""
        End If
        ' The status filter is last-assignment-wins: chkType3 overrides chkType2, and optTYPEALL
        ' overrides both. With both boxes ticked but optTYPEALL clear, only status 0 is kept.
        strH = ""

        If chkType2.Checked = True Then
            strH = " AND B.STATUS = '1' "
        End If
        If chkType3.Checked = True Then
            strH = " AND B.STATUS = '0' "
        End If

        If optTYPEALL.Checked = True Then
            strH = " AND (B.STATUS = '0' OR B.STATUS = '1') "
        End If

        strWhere = ""
        ' Each age filter computes age in whole years at a picker date: the year difference minus
        ' 1 when that date's month-day comes before the birth month-day. For example, a 3-year
        ' difference with the birthday not yet reached gives 2. The picker year has 543 subtracted
        ' to get back to a Gregorian yyyyMMdd literal. Here the age must be at least 2 at the
        ' start date and at most 2 at the end date.
        If eEPI_TYPE = "1" Then 'ไม่เกิน 2 ปี
            strWhere = " AND ((DATE_FORMAT(" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 2 AND  (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 2)"

        ElseIf eEPI_TYPE = "0" Then 'น้อยกว่า 2 ปี
            ' Only the end date matters here: children still under 2 at DateTimePicker2.
            strWhere = " AND ((DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < 2) "

        ElseIf eEPI_TYPE = "2" Then 'อายุ 3-5 ปี
            ' Age at least 3 at the start date and at most 5 at the end date.
            strWhere = " AND ((DATE_FORMAT(" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 3 AND  (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 5)"
        ElseIf eEPI_TYPE = "3" Then 'อายุ 6-12 ปี
            ' Age at least 6 at the start date and at most 12 at the end date.
            strWhere = " AND ((DATE_FORMAT(" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 6 AND  (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 12)"

        ElseIf eEPI_TYPE = "4" Then
            ' Age at least 1 at the start date and at most 1 at the end date, so only children who
            ' are exactly one over the whole window.
            strWhere = " AND ((DATE_FORMAT(" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 1 AND  (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 1)"

        ElseIf eEPI_TYPE = "5" Then
            ' Keeps only birth dates after the end date, where the computed age is negative.
            strWhere = " AND ((DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < 0 )"
        End If

        ' Both files are removed first because File.Copy further down does not overwrite an
        ' existing target and would throw if pingpong.html were still there.
        If System.IO.File.Exists(Application.StartupPath & "\GIS\pingpong.txt") = True Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\pingpong.txt")
        End If

        If System.IO.File.Exists(Application.StartupPath & "\GIS\pingpong.html") = True Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\pingpong.html")
        End If

        Using sw As New StreamWriter(Application.StartupPath & "\GIS\pingpong.txt", False)
            sw.WriteLine("<html>")
            sw.WriteLine("<head>")
            sw.WriteLine("<meta name='viewport' content='initial-scale=1.0, user-scalable=no' />")
            sw.WriteLine("<meta http-equiv='content-type' content='text/html; charset=UTF-8'/>")
            sw.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
            sw.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")
            sw.WriteLine("<title>Google Maps JavaScript API v3 Example: Markers, Info Window and StreetView</title> ")
            ' The script source embeds tmpAPI_KEY unescaped, so whatever Set_API_KEY read is
            ' passed to the maps service as is.
            sw.WriteLine("<link href='http://code.google.com/apis/maps/documentation/javascript/examples/default.css' rel='stylesheet' type='text/css' /> ")
            sw.WriteLine("<script type='text/javascript' src='https://maps.googleapis.com/maps/api/js?key=" & tmpAPI_KEY & "&sensor=true'></script>")
            sw.WriteLine("<script type='text/javascript' src='" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/js/infobox.js'></script>")
            sw.WriteLine("<script type='text/javascript'>")
            sw.WriteLine("  function initialize() {")
            sw.WriteLine("      var map = new google.maps.Map(document.getElementById('map-canvas'), {")
            sw.WriteLine(" mapTypeId: google.maps.MapTypeId.ROADMAP,")
            sw.WriteLine("streetViewControl: true")
            sw.WriteLine(" });")
            ' Marker icons are loaded from the local GIS\images folder, with backslashes turned
            ' into forward slashes so the path works in script.
            sw.WriteLine("  var iconBase = '" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/images/';")
            If chkArea.Checked = True Then
                ' The polygon vertices come from the non-centre rows of n_village_gis in ROWID
                ' order; ROWID+0 forces a numeric sort. Every vertex but the last is written with
                ' a trailing comma.
                sw.WriteLine("  var newarkcoords = [")
                Dim dsArea As DataSet
                If chkVill.Checked = True Then
                    ' With the village filter on, only that village's outline is drawn, keyed by
                    ' the same TV value as the combo.
                    dsArea = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' AND VILLAGE = '" & Convert.ToString(cboVillage.SelectedValue).Replace("'", "''") & "' ORDER BY ROWID+0  ")
                Else
                    dsArea = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "n_village_gis", " WHERE CENTER <> '1' ORDER BY ROWID+0  ")
                End If
                If dsArea.Tables(0).Rows.Count > 0 Then
                    For i = 0 To dsArea.Tables(0).Rows.Count - 1
                        If i < dsArea.Tables(0).Rows.Count - 1 Then
                            sw.WriteLine(" { Longitude: " & dsArea.Tables(0).Rows(i)("LONGITUDE") & "," & " Latitude: " & dsArea.Tables(0).Rows(i)("LATITUDE") & " },")
                        Else
                            sw.WriteLine(" { Longitude: " & dsArea.Tables(0).Rows(i)("LONGITUDE") & "," & " Latitude: " & dsArea.Tables(0).Rows(i)("LATITUDE") & " }")
                        End If
                    Next
                End If
                ' If no rows come back the array is empty and the polygon has no paths.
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
            'ดึงค่าศูนย์กลาง
            sw.WriteLine("  var markers = [")

            ' Centre rows hold the village code: characters 7-8 are the village number and
            ' characters 1-6 are the area code used to look up the subdistrict name. Unlike the
            ' polygon, these are not filtered by the chosen village.
            Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE,SUBSTR(VILLAGE,7,2) AS VILLAGE,SUBSTR(VILLAGE,1,6) AS ADDRESS", "n_village_gis", " WHERE CENTER = '1' ORDER BY ROWID+0  ")
            If ds2.Tables(0).Rows.Count > 0 Then
                For i = 0 To ds2.Tables(0).Rows.Count - 1
                    Dim tmpLat0 As String = ds2.Tables(0).Rows(i)("LATITUDE")
                    Dim tmpLon0 As String = ds2.Tables(0).Rows(i)("LONGITUDE")
                    ' CInt then ToString("0") drops a leading zero, so a village code of "05" is
                    ' shown as 5.
                    Dim tmpVill As String = "หมู่ " & CInt(ds2.Tables(0).Rows(i)("VILLAGE")).ToString("0") & ClsBusiness.Lc_Business.SELECT_NAME_TAMBON_ADDRESS(ds2.Tables(0).Rows(i)("ADDRESS"))
                    ' Centre entries set name2, which the InfoBox label displays permanently. An
                    ' empty icon path leaves iconBase alone, so these markers use the folder path
                    ' as their icon.
                    sw.WriteLine(" { lat: " & tmpLat0 & ", lng: " & tmpLon0 & ", name: '" & tmpVill & "',name2: '" & tmpVill & "', iconss: iconBase + '' },")
                Next
            End If
            ' The health unit's own location is added as a hospital marker only when both global
            ' coordinates are non-empty.
            If pLatitude <> "" And pLongitude <> "" Then
                sw.WriteLine(" { lat: " & CDbl(pLatitude).ToString("##0.000000") & ", lng: " & CDbl(pLongitude).ToString("##0.000000") & ", name: '" & vHname & "', name2: '" & vHname & "', iconss: iconBase + 'hospitals.png' },")
            End If

            If eEPI_TYPE = "1" Then 'ไม่เกิน 2 ปี
                ' Types 0 and 1 both join r_epi_1, type 2 joins r_epi_2, type 3 joins r_epi_3 and
                ' type 4 joins r_epi_0. Each query also drops homes with empty or null
                ' coordinates. tmpAge is always empty here.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,LNAME,NAME,LATITUDE,LONGITUDE,B.STATUS,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILL", "m_person A JOIN r_epi_1 B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", "" & tmpAge & whVill & strH & strWhere & "  AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '')  ")
            ElseIf eEPI_TYPE = "0" Then 'น้อยกว่า 2 ปี
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,LNAME,NAME,LATITUDE,LONGITUDE,B.STATUS,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILL", "m_person A JOIN r_epi_1 B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", "" & tmpAge & whVill & strH & strWhere & "  AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '')  ")
            ElseIf eEPI_TYPE = "2" Then 'อายุ 3-5 ปี
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,LNAME,NAME,LATITUDE,LONGITUDE,B.STATUS,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILL", "m_person A JOIN r_epi_2 B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", "" & tmpAge & whVill & strH & strWhere & "  AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '')  ")
            ElseIf eEPI_TYPE = "3" Then 'อายุ 6-12 ปี
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,LNAME,NAME,LATITUDE,LONGITUDE,B.STATUS,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILL", "m_person A JOIN r_epi_3 B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", "" & tmpAge & whVill & strH & strWhere & "  AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '')  ")
            ElseIf eEPI_TYPE = "4" Then
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,LNAME,NAME,LATITUDE,LONGITUDE,B.STATUS,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILL", "m_person A JOIN r_epi_0 B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", "" & tmpAge & whVill & strH & strWhere & "  AND (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '')  ")
            End If

            If ds.Tables(0).Rows.Count > 0 Then
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    Dim tmpNAME2 As String = ""
                    Dim tmpNAME As String = ""
                    Dim tmpNAME3 As String = ""
                    Dim tmpPrename As String
                    ' The prefix code is turned into its name text, and a null prefix adds nothing
                    ' to the name.
                    If IsDBNull(ds.Tables(0).Rows(i)("PRENAME")) = False Then
                        tmpPrename = ds.Tables(0).Rows(i)("PRENAME").ToString
                        tmpPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tmpPrename)
                    Else
                        tmpPrename = Nothing
                    End If
                    If IsDBNull(ds.Tables(0).Rows(i)("NAME")) = False Then
                        ' Names are stored encoded. If decoding fails the name becomes empty
                        ' rather than stopping the whole page.
                        Try
                            tmpNAME = tmpPrename & ModEnCrypt.Decode(ds.Tables(0).Rows(i)("NAME")).ToString
                        Catch ex As Exception
                            tmpNAME = ""
                        End Try
                    Else
                        tmpNAME = ""
                    End If
                    If IsDBNull(ds.Tables(0).Rows(i)("LNAME")) = False Then
                        ' The full name is built from the prefixed first name plus the decoded
                        ' surname. If only the first name fails, the result is a space followed by
                        ' the surname.
                        Try
                            tmpNAME3 = tmpNAME & " " & ModEnCrypt.Decode(ds.Tables(0).Rows(i)("LNAME")).ToString
                        Catch ex As Exception
                            tmpNAME3 = ""
                        End Try
                    Else
                        tmpNAME3 = ""
                    End If

                    ' Marker title: full name, PID in brackets, then house number and village
                    ' number.
                    tmpNAME = tmpNAME3 & " (" & ds.Tables(0).Rows(i)("PID") & ")," & ds.Tables(0).Rows(i)("HOUSE") & " หมู่" & ds.Tables(0).Rows(i)("VILL")
                    ' Coordinates are rewritten with six decimal places so they are bare numbers
                    ' in the script.
                    Dim tmpLat As String = CDbl(ds.Tables(0).Rows(i)("LATITUDE")).ToString("##0.000000")
                    Dim tmpLon As String = CDbl(ds.Tables(0).Rows(i)("LONGITUDE")).ToString("##0.000000")
                    Dim tmpTypeImg As String = ""
                    ' Status 0 gets the red icon and status 1 the green one. Any other value
                    ' leaves the file name empty, so the icon path is just the images folder.
                    Select Case ds.Tables(0).Rows(i)("STATUS")
                        Case "0"
                            tmpTypeImg = "red-man.png"
                        Case "1"
                            tmpTypeImg = "grn-man.png"
                    End Select
                    ' Child entries set no name2, so their InfoBox label has no content; the name
                    ' appears only as the hover title and in the click window. Every entry ends
                    ' with a comma, including the last one.
                    sw.WriteLine(" { lat: " & tmpLat & ", lng: " & tmpLon & ", name: '" & tmpNAME & "', iconss: iconBase + '" & tmpTypeImg & "' },")
                Next
            End If

            sw.WriteLine(" ];")

            ' addMarker is called before its declaration line, which works because JavaScript
            ' hoists function declarations to the top of initialize.
            sw.WriteLine(" for (index in markers) addMarker(markers[index]);")
            sw.WriteLine(" function addMarker(data) {")
            sw.WriteLine(" var marker = new google.maps.Marker({")
            sw.WriteLine(" position: new google.maps.LatLng(data.lat, data.lng),")
            sw.WriteLine(" map: map,")
            sw.WriteLine(" title: data.name,")
            sw.WriteLine(" animation: google.maps.Animation.DROP,")
            sw.WriteLine(" icon: data.iconss")
            sw.WriteLine(" });")
            ' Each marker also gets a permanent InfoBox label drawn in the map pane, from the
            ' bundled infobox.js script.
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
            sw.WriteLine("  google.maps.event.addListener(marker, 'click', function() {")
            sw.WriteLine("  infowindow.open(map, marker);")
            sw.WriteLine(" });")
            ' The street view panorama is created only once the info window's DOM exists, because
            ' its container div is not in the page until then.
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
            ' The map view is fitted to every marker written above; with no markers at all the
            ' bounds stay empty.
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

        ' The page is written under a .txt name and then copied, so the browser only ever loads a
        ' fully written .html file.
        File.Copy(Application.StartupPath & "\GIS\pingpong.txt", Application.StartupPath & "\GIS\pingpong.html")


        Try
            Dim str As New System.Text.StringBuilder
            str.Append(Application.StartupPath & "\GIS\pingpong.html")
            ' Navigating a local file path loads the page, and the page then pulls the maps script
            ' from the internet.
            WebBrowser1.Navigate(str.ToString)
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString(), "Problem encountered please check internet connection!")
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Choosing "all" ticks both status boxes so the controls agree with the all-status filter in
    ''' showGIS.
    ''' </summary>
    Private Sub optTYPEALL_Click(sender As Object, e As EventArgs) Handles optTYPEALL.Click
        If optTYPEALL.Checked = True Then
            chkType2.Checked = True
            chkType3.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' optTYPEALL follows the two boxes: it is set only when both are ticked, and cleared
    ''' otherwise.
    ''' </summary>
    Private Sub chkType2_Click(sender As Object, e As EventArgs) Handles chkType2.Click
        If chkType2.Checked = False Or chkType3.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Same syncing as chkType2_Click, so the result does not depend on which box was clicked.
    ''' </summary>
    Private Sub chkType3_Click(sender As Object, e As EventArgs) Handles chkType3.Click
        If chkType2.Checked = False Or chkType3.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Saves the current picture of Panel1 to GIS\web.png, builds a one-row table of four string
    ''' fields and shows it through Reports\rptWeb.rdlc as data source DataSet20F.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim dt As DataTable
        Dim dtc As DataColumn
        Dim dtc1 As DataColumn
        Dim dtc2 As DataColumn
        Dim dtc3 As DataColumn
        Dim dr As DataRow

        ' The old image is deleted first so that Bitmap.Save writes a fresh file at the same path.
        If System.IO.File.Exists(Application.StartupPath & "\GIS\web.png") = True Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\web.png")
        End If

        Dim bm As New Bitmap(Panel1.Width, Panel1.Height)
        ' DrawToBitmap captures the panel as drawn on screen, so the map must already be loaded
        ' there for the image to contain it.
        Panel1.DrawToBitmap(bm, Panel1.ClientRectangle)
        bm.Save(Application.StartupPath & "\GIS\web.png", System.Drawing.Imaging.ImageFormat.Png)

        dt = New DataTable
        dt.Clear()
        dtc = New DataColumn("FIELD1", Type.GetType("System.String"))
        dtc1 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dtc2 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dtc3 = New DataColumn("FIELD4", Type.GetType("System.String"))

        dt.Columns.Add(dtc)
        dt.Columns.Add(dtc1)
        dt.Columns.Add(dtc2)
        dt.Columns.Add(dtc3)

        dsRpt.Tables.Clear()
        dr = dt.NewRow

        If eEPI_TYPE = "0" Then
            dr("FIELD1") = "แผนที่แสดงความครอบคลุมการได้รับวัคซีนในเด็กอายุน้อยกว่า 2 ปี"
        ElseIf eEPI_TYPE = "1" Then
            dr("FIELD1") = "แผนที่แสดงความครอบคลุมการได้รับวัคซีนในเด็กอายุไม่เกิน 2 ปี"
        ElseIf eEPI_TYPE = "2" Then
            dr("FIELD1") = "แผนที่แสดงความครอบคลุมการได้รับวัคซีนในเด็กอายุ 3 - 5 ปี"
        ElseIf eEPI_TYPE = "3" Then
            dr("FIELD1") = "แผนที่แสดงความครอบคลุมการได้รับวัคซีนในเด็กอายุ 6 - 12 ปี"
        End If

        ' This assignment replaces whatever the eEPI_TYPE branches above put in FIELD1, so every
        ' report gets this one title.
        dr("FIELD1") = "แผนที่แสดงระดับของผู้ป่วยตามรูปแบบปิงปอง 7 สี"
        ' The short unit prefix in the unit name is expanded to its full form for the printed
        ' heading.
        dr("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
        ' FIELD3 carries a file path rather than image data, which is why external images are
        ' enabled on the report below.
        dr("FIELD3") = Application.StartupPath & "\GIS\web.png"
        ' pDateStart and pDateEnd are read as they stand; the date pickers on this form do not
        ' feed the report.
        dr("FIELD4") = "(ประมวลผลตั้งแต่วันที่ " & pDateStart & " ถึงวันที่ " & pDateEnd & ")"

        dt.Rows.Add(dr)
        dsRpt.Tables.Add(dt)

        Dim frmReportView As New frmReportView()
        Dim parm As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        frmReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptWeb.rdlc"
        frmReportView.ReportViewer1.LocalReport.DataSources.Clear()
        ' Without this setting the local report would refuse to load the web.png path given in
        ' FIELD3.
        frmReportView.ReportViewer1.LocalReport.EnableExternalImages = True

        ' This name must match the dataset name defined inside rptWeb.rdlc, or the report finds no
        ' data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)

        frmReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1" the report is prepared but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frmReportView.ShowDialog()
        End If

    End Sub

End Class
