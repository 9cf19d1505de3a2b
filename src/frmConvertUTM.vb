' Loads a local HTML page into the browser control, and a timer tick then fills its fields from
' the current home's stored coordinates and clicks its calculate button. The Add button reads the
' page's decimal-degree results, formats them, saves them to the same m_home row and closes the
' form.
Imports System.Text
Imports System.Data

Public Class frmConvertUTM

    Private Sub frmConvertUTm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim vurlpath As StringBuilder = New StringBuilder()
        vurlpath.Append(Application.StartupPath + "\GIS\UTM.html")
        WebBrowser1.Navigate(vurlpath.ToString())
        ' The fill is deferred to the timer tick instead of running right after Navigate.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        If Not ModVariable.hHID = "'" Then
            ' The lookup runs only when hHID is not a lone apostrophe, and needs both coordinates
            ' to be non-empty.
            Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "m_home", " WHERE HID = '" & Replace(Replace(ModVariable.hHID, "\", "\\"), "'", "''") & "' AND IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '' ")
            If dt.Tables(0).Rows.Count > 0 Then
                Dim Collection As HtmlElementCollection = WebBrowser1.Document.All
                Dim doc As HtmlDocument = WebBrowser1.Document

                WebBrowser1.Document.GetElementById("UTMeBox1").SetAttribute("value", CStr(dt.Tables(0).Rows(0).Item("LATITUDE")))
                WebBrowser1.Document.GetElementById("UTMnBox1").SetAttribute("value", CStr(dt.Tables(0).Rows(0).Item("LONGITUDE")))
                WebBrowser1.Document.GetElementById("UTMzBox1").SetAttribute("value", "48")
                ' Clicks only the button whose id is CalculateLLxx.
                For Each element As HtmlElement In Collection
                    If element.GetAttribute("type") = "button" Then
                        If element.GetAttribute("id") = "CalculateLLxx" Then
                            element.InvokeMember("click")
                        End If
                    End If
                Next

            End If

        End If


        ' Disabling here makes the tick run once, whether or not a row was found.
        Timer1.Enabled = False

       
    End Sub

    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
        Dim myDoc As HtmlDocument = WebBrowser1.Document


        ModVariable.vLatitude = myDoc.All("DDLatBox0").GetAttribute("value")
        ModVariable.vLongitude = myDoc.All("DDLonBox0").GetAttribute("value")
        ' Pads to three integer digits and six decimals, e.g. 11.5 becomes "011.500000".
        ModVariable.vLatitude = CDbl(ModVariable.vLatitude).ToString("000.000000")
        ModVariable.vLongitude = CDbl(ModVariable.vLongitude).ToString("000.000000")
        Try
            ' Any exception from the update is caught, so the form closes either way.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_home", " LATITUDE = '" & ModVariable.vLatitude & "', LONGITUDE = '" & ModVariable.vLongitude & "'", " HID = '" & Replace(Replace(ModVariable.hHID, "\", "\\"), "'", "''") & "'")
        Catch ex As Exception

        End Try

        Me.Close()

    End Sub
End Class
