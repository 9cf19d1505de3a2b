''' <summary>
''' Parameterised reads and writes for the search and entry dialogs (frmHospSearch, frmFpService,
''' frmWomenAdd and the others). Values go in as @p0, @p1 ... in the order given, on the shared
''' his43 connection of ClsDataAccess. The date helpers turn the Buddhist-era screen dates into
''' the stored yyyyMMdd.
''' </summary>
Module ModDialogSql

    Public Function DialogQuery(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Return ClsDataAccess.Query(ClsDataAccess.Conn(), sql, values).Tables(0)
    End Function

    Public Function DialogExec(ByVal sql As String, ByVal ParamArray values() As Object) As Integer
        Return ClsDataAccess.Execute(ClsDataAccess.Conn(), sql, values)
    End Function

    ''' <summary>A screen date (dd/MM/yyyy, Buddhist year) as the stored yyyyMMdd with the year lowered by 543.</summary>
    Public Function DialogDate(ByVal screenDate As String) As String
        Dim d As String = CDate(screenDate).ToString("yyyyMMdd")
        Return (CDbl(d.Substring(0, 4)) - 543) & d.Substring(4, 4)
    End Function

    ''' <summary>The server clock as the stored D_UPDATE (yyyyMMddHHmmss, year lowered by 543).</summary>
    Public Function DialogNow() As String
        Dim s As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString
        Return (CDbl(s.Substring(0, 4)) - 543) & s.Substring(4, 10)
    End Function

    ''' <summary>
    ''' Fills a list with the rows whose first column starts with, or whose other columns contain,
    ''' the typed text (case ignored). At most 500 rows are shown; the typing narrows it.
    ''' </summary>
    Public Sub DialogFill(ByVal lv As ListView, ByVal dt As DataTable, ByVal text As String)
        Dim t As String = text.Trim.ToUpper
        lv.BeginUpdate()
        lv.Items.Clear()
        For Each r As DataRow In dt.Rows
            Dim hit As Boolean = (t = "") OrElse r(0).ToString.ToUpper.StartsWith(t)
            For c As Integer = 1 To dt.Columns.Count - 1
                If Not hit Then hit = r(c).ToString.ToUpper.Contains(t)
            Next
            If hit Then
                Dim item As ListViewItem = lv.Items.Add(r(0).ToString)
                For c As Integer = 1 To dt.Columns.Count - 1
                    item.SubItems.Add(r(c).ToString)
                Next
                If item.Index Mod 2 = 0 Then item.BackColor = Color.Ivory
                If lv.Items.Count >= 500 Then Exit For
            End If
        Next
        lv.EndUpdate()
    End Sub

    ''' <summary>
    ''' Writes a map page with one marker per row (LATITUDE, LONGITUDE, NAME, ICON) to
    ''' GIS\pingpong.html, the page the other map forms also use, and returns its path.
    ''' </summary>
    Public Function DialogMapPage(ByVal markers As DataTable) As String
        Dim apiKey As String = ""
        Dim dsKey As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " LIMIT 1")
        If dsKey.Tables(0).Rows.Count > 0 Then apiKey = dsKey.Tables(0).Rows(0)("API_KEY").ToString
        Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        Dim dir As String = IO.Path.Combine(Application.StartupPath, "GIS")
        IO.Directory.CreateDirectory(dir)
        Dim js As New Text.StringBuilder
        For Each r As DataRow In markers.Rows
            Dim lat, lng As Double
            If Double.TryParse(r("LATITUDE").ToString, Globalization.NumberStyles.Float, inv, lat) AndAlso _
               Double.TryParse(r("LONGITUDE").ToString, Globalization.NumberStyles.Float, inv, lng) Then
                js.AppendLine(" { lat: " & lat.ToString("0.000000", inv) & ", lng: " & lng.ToString("0.000000", inv) & _
                              ", name: " & Web.HttpUtility.JavaScriptStringEncode(r("NAME").ToString, True) & ", icon: '" & r("ICON").ToString & "' },")
            End If
        Next
        Dim page As String = "<html><head><meta http-equiv='content-type' content='text/html; charset=UTF-8'/>" & vbCrLf & _
            "<script type='text/javascript' src='https://maps.googleapis.com/maps/api/js?key=" & apiKey & "'></script>" & vbCrLf & _
            "<script type='text/javascript'>" & vbCrLf & _
            "var markers = [" & vbCrLf & js.ToString & "];" & vbCrLf & _
            "function initialize() { var map = new google.maps.Map(document.getElementById('map-canvas'), { mapTypeId: google.maps.MapTypeId.ROADMAP });" & vbCrLf & _
            " var bounds = new google.maps.LatLngBounds(); var iconBase = '" & dir.Replace("\", "/") & "/images/';" & vbCrLf & _
            " for (var i = 0; i < markers.length; i++) { var p = new google.maps.LatLng(markers[i].lat, markers[i].lng);" & vbCrLf & _
            "  new google.maps.Marker({ position: p, map: map, title: markers[i].name, icon: markers[i].icon ? iconBase + markers[i].icon : null }); bounds.extend(p); }" & vbCrLf & _
            " if (markers.length > 0) map.fitBounds(bounds); }" & vbCrLf & _
            "</script></head><body onload='initialize()' style='margin:0'><div id='map-canvas' style='width:100%;height:100%'></div></body></html>"
        Dim path As String = IO.Path.Combine(dir, "pingpong.html")
        IO.File.WriteAllText(path, page, Text.Encoding.UTF8)
        Return path
    End Function

    ''' <summary>
    ''' Lists the special-PP codes (l_ppspecial) whose code matches the pattern, with a tick box each.
    ''' </summary>
    Public Sub DialogFillPPspecial(ByVal lv As ListView, ByVal codePattern As String)
        lv.Columns.Add("รหัส", 80, HorizontalAlignment.Center)
        lv.Columns.Add("คำอธิบาย", 760, HorizontalAlignment.Left)
        DialogFill(lv, DialogQuery("SELECT PPSPECIAL_CODE,PPSPECIAL_DESC FROM l_ppspecial WHERE STATUS = '1' AND PPSPECIAL_CODE REGEXP @p0 ORDER BY PPSPECIAL_CODE", codePattern), "")
    End Sub

    ''' <summary>
    ''' Saves the ticked special-PP codes for the visit in pPID, sSEQ, sDATE_SERV and sSERVPLACE,
    ''' as the screening forms do: STATUS_AF '2', this unit as place, and a code already stored
    ''' for the person on that day is skipped. Returns how many rows were added.
    ''' </summary>
    Public Function DialogSavePPspecial(ByVal lv As ListView, ByVal provider As String) As Integer
        Dim dateServ As String = DialogDate(sDATE_SERV)
        Dim n As Integer = 0
        For Each item As ListViewItem In lv.CheckedItems
            If DialogQuery("SELECT ROWID FROM m_specialpp WHERE PID = @p0 AND DATE_SERV = @p1 AND PPSPECIAL = @p2 AND STATUS_AF <> '8'", pPID, dateServ, item.Text).Rows.Count = 0 Then
                n += DialogExec("INSERT INTO m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p0,@p6,@p7,@p8,'2')", _
                                vHcode, pPID, sSEQ, dateServ, sSERVPLACE, item.Text, provider, DialogNow(), vUSERID)
            End If
        Next
        Return n
    End Function

End Module
