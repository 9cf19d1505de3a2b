' Automates a web disease-report form hosted in the WebBrowser control, using URLs and login
' details from the first row of l_confighcode. Load opens the first URL and keeps the credentials;
' Button2 fills the login fields and submits, which enables Button1. Button1 or Timer1 then runs
' AddData, which opens the second URL, reads one surveillance record joined to person and home
' data, and writes its values into the page's form fields by element id. The blocking waits rely
' on Application.DoEvents, so page loads and other UI events are processed while each handler
' waits.
Imports System.Text
Imports MySql.Data.MySqlClient
Public Class frmSurveilWeb
    ''' <summary>
    ''' Per-form copies of the configured entry URL, data-entry URL and login credentials, filled
    ''' during Load and read by Button2 and AddData.
    ''' </summary>
    Dim tmpWEB As String = ""
    Dim tmpWEB2 As String = ""
    Dim tmpUser As String = ""
    Dim tmpPass As String = ""
    Private Sub frmSurveilWeb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Button1.Enabled = False
        Button2.Enabled = False
        Dim ds As DataSet 'l_confighcode
        ' IFNULL turns missing config columns into empty strings, so the assignments below never
        ' receive DBNull; if the table has no rows, the Surveil values keep whatever they held
        ' before.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("HNPID,IFNULL(506ONLINE,'1') AS 506ONLINE,IFNULL(WEB506,'') AS WEB506,IFNULL(WEB506_2,'') AS WEB506_2,IFNULL(USERNAME,'') AS USERNAME,IFNULL(PASSWORD,'') AS PASSWORD", "l_confighcode", "")
        If ds.Tables(0).Rows.Count > 0 Then
            SurveiltmpWEB = ds.Tables(0).Rows(0)("WEB506")
            SurveiltmpWEB2 = ds.Tables(0).Rows(0)("WEB506_2")
            SurveiltmpUser = ds.Tables(0).Rows(0)("USERNAME")
            SurveiltmpPass = ds.Tables(0).Rows(0)("PASSWORD")
        End If
        ' An empty entry URL leaves Button2 disabled, so login and data entry cannot start.
        If SurveiltmpWEB <> "" Then
            tmpWEB = SurveiltmpWEB
            tmpWEB2 = SurveiltmpWEB2
            TextBox1.Text = tmpWEB
            Dim sURL As New StringBuilder
            sURL.Append(TextBox1.Text)
            WebBrowser1.Navigate(sURL.ToString())
            ' Blocks until the page has fully loaded while still pumping messages; the login
            ' fields that Button2 fills exist only after this.
            While WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
                Application.DoEvents()
            End While
            tmpUser = SurveiltmpUser
            tmpPass = SurveiltmpPass
            Button2.Enabled = True
        End If

    End Sub
    Private Sub Web2()
        WebBrowser1.Navigate(tmpWEB2)
        If WebBrowser1.ReadyState = WebBrowserReadyState.Complete Then
            Application.DoEvents()
            AddData()
        End If
    End Sub
    Private Sub AddData()
        Dim sURL As New StringBuilder
        ' Reloads the data-entry page on every call, so any values typed into the form earlier are
        ' replaced.
        WebBrowser1.Navigate(tmpWEB2)
        While WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
            Application.DoEvents()
        End While

        Dim ds As DataSet
        ' Escaped sSEQ, pPID and sDIAGCODE select one record; person rows whose STATUS_AF is '8',
        ' '0' or missing are excluded, and IFNULL supplies '' or '0' for optional columns. Only
        ' the first row returned is used.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,SEX,CID,PRENAME,NAME,LNAME,BIRTH,IFNULL(FATHER,'') AS FATHER,IFNULL(MOTHER,'') AS MOTHER,MSTATUS,OCCUPATION_OLD,NATION,DIAGCODE,CODE506,ILLDATE,DATE_SERV,DATE_DEATH,ILLHOUSE,IFNULL(ILLVILLAGE,'0') AS ILLVILLAGE,ILLTAMBON,ILLAMPUR,ILLCHANGWAT,PTSTATUS,B.D_UPDATE,IFNULL(RACE1,'') AS RACE1,IFNULL(SCHOOL,'') AS SCHOOL,IFNULL(CLASS,'0') AS CLASS1", "m_surveillance A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)", "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND A.SEQ = '" & SqlText(sSEQ) & "' AND A.PID  = '" & SqlText(pPID) & "' AND DIAGCODE = '" & SqlText(sDIAGCODE) & "'  ")

        ' With no matching row, the freshly loaded form is left blank.
        If ds.Tables(0).Rows.Count > 0 Then
            WebBrowser1.Document.GetElementById("txt_icd10").SetAttribute("value", ds.Tables(0).Rows(0)("DIAGCODE")) 'รหัสICD10
            WebBrowser1.Document.GetElementById("txt_cid").SetAttribute("value", Decode(ds.Tables(0).Rows(0)("CID"))) 'เลขบัตรประชาชน
            WebBrowser1.Document.GetElementById("txt_fname").SetAttribute("value", Decode(ds.Tables(0).Rows(0)("NAME"))) 'ชื่อ
            WebBrowser1.Document.GetElementById("txt_lname").SetAttribute("value", Decode(ds.Tables(0).Rows(0)("LNAME"))) 'นามสกุล
            WebBrowser1.Document.GetElementById("txt_hn").SetAttribute("value", ds.Tables(0).Rows(0)("HN")) 'HN
            WebBrowser1.Document.GetElementById("txt_did").SetAttribute("value", ds.Tables(0).Rows(0)("CODE506")) 'รหัสโรค
            WebBrowser1.Document.GetElementById("txt_dname").SetAttribute("value", ClsBusiness.Lc_Business.SELECT_NAME_CODE506(ds.Tables(0).Rows(0)("CODE506")))  'ชื่อโรค
            Dim mother As String, atmp, amon, ages As Integer
            mother = ""
            atmp = 0 : amon = 0 : ages = 0
            If Not IsDBNull(ds.Tables(0).Rows(0)("BIRTH")) And ds.Tables(0).Rows(0)("BIRTH") <> "" Then
                ' Takes the first four characters as the year, adds 543 numerically and appends
                ' the remaining month and day, e.g. "20140310" becomes "25570310"; ILLDATE is
                ' shifted the same way, so the gap between the two dates is preserved.
                Dim blst As String = ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                Dim idst As String = ds.Tables(0).Rows(0)("ILLDATE").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(0)("ILLDATE").ToString.Substring(4, 4)
                Dim dateb As Date = Date.ParseExact(blst, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                If CheckDate(dateb.ToString("dd/MM/yyyy")) = True Then
                    Dim dtBirth As Date = Date.ParseExact(blst, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim dtdiag As Date = Date.ParseExact(idst, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                    Dim strOutput As String = Nothing
                    ' The span is turned into a DateTime counted from 1 Jan year 1, so year, month
                    ' and day minus one give the elapsed age. Example: birth 20140310, illness
                    ' 20150320 is 375 days, giving 0002-01-11, so 1 year, 0 months, 10 days.
                    If dtBirth < DateTime.Now Then ' Compare with Today's Date.
                        Dim diff As TimeSpan = dtdiag - dtBirth
                        Dim date1 As New DateTime(diff.Ticks)
                        atmp = date1.Year - 1
                        amon = date1.Month - 1
                        ages = date1.Day - 1
                    Else
                        atmp = 0
                        amon = 0
                        ages = 0
                    End If
                Else
                    atmp = 0
                    amon = 0
                    ages = 0
                End If
            Else
                atmp = 0
                amon = 0
                ages = 0
            End If

            ' Sex is a radio group named txt_sex; every element in that group whose value matches
            ' is checked, value 1 when SEX is "1" and value 2 otherwise.
            If ds.Tables(0).Rows(0)("SEX") = "1" Then
                WebBrowser1.Document.GetElementById("txt_sex").SetAttribute("checked", "1")
                For Each elm As HtmlElement In WebBrowser1.Document.All
                    If elm.GetAttribute("name") = "txt_sex" And elm.GetAttribute("value") = "1" Then
                        elm.SetAttribute("checked", "True")
                    End If

                Next
            Else

                WebBrowser1.Document.GetElementById("txt_sex").SetAttribute("checked", "2")
                For Each elm As HtmlElement In WebBrowser1.Document.All
                    If elm.GetAttribute("name") = "txt_sex" And elm.GetAttribute("value") = "2" Then
                        elm.SetAttribute("checked", "True")
                    End If

                Next
            End If
            WebBrowser1.Document.GetElementById("txt_yy").SetAttribute("value", atmp) 'ปี
            WebBrowser1.Document.GetElementById("txt_mm").SetAttribute("value", amon) 'เดือน
            WebBrowser1.Document.GetElementById("txt_dd").SetAttribute("value", ages) 'วัน
            ' A guardian name is looked up only for patients under 15 by computed years,
            ' preferring FATHER and falling back to MOTHER; older patients get an empty txt_mname.
            If atmp < 15 Then
                If ds.Tables(0).Rows(0)("FATHER") <> "" Then
                    mother = ClsBusiness.Lc_Business.SELECT_NAME_PAT506(ds.Tables(0).Rows(0)("FATHER")) 'ชื่อผู้ปกครอง
                Else
                    mother = ClsBusiness.Lc_Business.SELECT_NAME_PAT506(ds.Tables(0).Rows(0)("MOTHER")) 'ชื่อผู้ปกครอง
                End If
            End If
            WebBrowser1.Document.GetElementById("txt_mname").SetAttribute("value", mother) 'ชื่อผู้ปกครอง
            Dim Mt As String
            ' Converts the stored marital status to the form's codes: 1 and 2 stay the same, 3 and
            ' 4 swap places, and every other value becomes 5.
            Mt = ds.Tables(0).Rows(0)("MSTATUS")
            If Mt = "1" Then
                Mt = "1" 'โสด
            ElseIf Mt = "2" Then
                Mt = "2" 'คู่
            ElseIf Mt = "3" Then
                Mt = "4" 'หม้าย
            ElseIf Mt = "4" Then
                Mt = "3" 'หย่า
            Else
                Mt = "5" ' 0,6,7 อื่นๆ รวมแม่ม่าย
            End If
            WebBrowser1.Document.GetElementById("txt_mary").SetAttribute("value", Mt) 'สถานภาพการสมรส
            Dim Nc As String
            Nc = ds.Tables(0).Rows(0)("NATION")
            ' Groups nationality codes into the form's options 1 to 8; any code not listed falls
            ' into 8.
            If Nc = "099" Then
                Nc = "1" 'สัญชาติไทย
            ElseIf Nc = "252" Or Nc = "214" Or Nc = "212" Or Nc = "087" Or Nc = "220" Or Nc = "219" Or Nc = "086" Then
                Nc = "2" 'สัญชาติพม่า 
            ElseIf Nc = "265" Or Nc = "048" Then
                Nc = "3" 'สัญชาติจีน
            ElseIf Nc = "050" Or Nc = "251" Then
                Nc = "4" 'สัญชาติญี่ปุ่น
            ElseIf Nc = "057" Or Nc = "257" Or Nc = "264" Then
                Nc = "5" 'สัญชาติมาเลย์
            ElseIf Nc = "056" Or Nc = "090" Or Nc = "266" Then
                Nc = "6" 'สัญชาติเวียดนาม
            ElseIf Nc = "046" Or Nc = "250" Then
                Nc = "7" 'สัญชาติกัมพูชา
            Else
                Nc = "8" 'สัญชาติอื่นๆ
            End If
            WebBrowser1.Document.GetElementById("txt_nation").SetAttribute("value", Nc) 'สัญชาติ
            ' Race is filled only when the nationality is not option 1.
            If Nc <> "1" Then
                WebBrowser1.Document.GetElementById("txt_nattype").SetAttribute("value", ds.Tables(0).Rows(0)("RACE1")) 'เชื้อชาติ
            End If
            WebBrowser1.Document.GetElementById("txt_occid").SetAttribute("value", ClsBusiness.Lc_Business.SELECT_NAME_OCCU506(ds.Tables(0).Rows(0)("OCCUPATION_OLD"))) 'รหัสอาชีพ
            Dim add1, add2id, addname As String
            add1 = ds.Tables(0).Rows(0)("ILLHOUSE")
            ' The location id is province, district and subdistrict codes followed by the village
            ' code as stored; the display name instead uses the village as a plain number, so "03"
            ' shows as 3, followed by the looked-up name of the area code.
            add2id = ds.Tables(0).Rows(0)("ILLCHANGWAT") & ds.Tables(0).Rows(0)("ILLAMPUR") & ds.Tables(0).Rows(0)("ILLTAMBON") & ds.Tables(0).Rows(0)("ILLVILLAGE")
            addname = "หมู่ที่ " & CInt(ds.Tables(0).Rows(0)("ILLVILLAGE")).ToString("0") & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS(ds.Tables(0).Rows(0)("ILLCHANGWAT") & ds.Tables(0).Rows(0)("ILLAMPUR") & ds.Tables(0).Rows(0)("ILLTAMBON"))
            WebBrowser1.Document.GetElementById("txt_add1").SetAttribute("value", add1) 'ที่อยู่สถานที่เจ็บป่วย
            WebBrowser1.Document.GetElementById("txt_add2id").SetAttribute("value", add2id) 'รหัสสถานที่เจ็บป่วย
            WebBrowser1.Document.GetElementById("txt_addname").SetAttribute("value", addname) 'ชื่อที่อยู่
            Dim idd As String
            ' Rearranges a yyyyMMdd value into dd/MM/yyyy, e.g. "20150320" becomes "20/03/2015",
            ' keeping the stored year unchanged.
            idd = ds.Tables(0).Rows(0)("ILLDATE").ToString.Substring(6, 2) & "/" & ds.Tables(0).Rows(0)("ILLDATE").ToString.Substring(4, 2) & "/" & ds.Tables(0).Rows(0)("ILLDATE").ToString.Substring(0, 4)
            WebBrowser1.Document.GetElementById("txt_datesick").SetAttribute("value", idd) 'วันที่ป่วย
            Dim ddf As String
            ddf = ds.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(6, 2) & "/" & ds.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 2) & "/" & ds.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)
            WebBrowser1.Document.GetElementById("txt_datedefine").SetAttribute("value", ddf) 'วันที่รักษา

            WebBrowser1.Document.GetElementById("txt_school").SetAttribute("value", ds.Tables(0).Rows(0)("SCHOOL")) 'โรงเรียน
            ' CLASS1 defaults to '0' in the query, which leaves the class field untouched.
            If ds.Tables(0).Rows(0)("CLASS1") <> "0" Then
                WebBrowser1.Document.GetElementById("txt_class").SetAttribute("value", ds.Tables(0).Rows(0)("CLASS1")) 'ชั้น
            End If
            Dim idbr As String
            idbr = ds.Tables(0).Rows(0)("PTSTATUS")

            ' Checks the txt_pts radio button whose value equals PTSTATUS; if no value matches,
            ' none is checked.
            For Each elm As HtmlElement In WebBrowser1.Document.All
                If elm.GetAttribute("name") = "txt_pts" And elm.GetAttribute("value") = idbr Then
                    elm.SetAttribute("checked", "True")
                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' Escapes a value for use inside a quoted MySQL literal, treating Nothing as an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return MySqlHelper.EscapeString(If(value, ""))
    End Function

    ''' <summary>
    ''' Disables itself before calling AddData, so each time the timer is enabled it fires once,
    ''' then waits 10 seconds before any later tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 10000
        Timer1.Enabled = False
        AddData()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        AddData()

    End Sub


    ''' <summary>
    ''' Puts the stored credentials into txtuser and txtpwd, then clicks every element whose type is
    ''' submit, and enables the data-entry button.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim HtmlDocument As HtmlElementCollection
        HtmlDocument = WebBrowser1.Document.All
        WebBrowser1.Document.GetElementById("txtuser").SetAttribute("value", tmpUser)
        WebBrowser1.Document.GetElementById("txtpwd").SetAttribute("value", tmpPass)
        For Each _element As HtmlElement In HtmlDocument
            If _element.GetAttribute("type") = "submit" Then 'ตรวจสอบว่าปุ่มมีเงื่อนไขนี้หรือไม่
                _element.InvokeMember("click") 'กดปุ่ม
            End If
        Next
        Button1.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens whatever URL is in TextBox1, pumping messages until it loads; the login button is
    ''' enabled on each pass of the wait loop.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim sURL As New StringBuilder
        sURL.Append(TextBox1.Text)
        WebBrowser1.Navigate(sURL.ToString())
        While WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
            Application.DoEvents()
            Button2.Enabled = True
        End While
    End Sub
End Class
