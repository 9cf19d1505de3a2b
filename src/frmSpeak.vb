' Builds a Thai spoken announcement and plays it by driving the embedded WebBrowser to a Google
' Translate page and clicking its listen control. Load picks one of three paths from qSpeakType:
' "1" speaks qSpeakSound at once, "3" builds a name announcement and then speaks or stores it, and
' any other value builds the same text but waits for Button1. The fields carry the XML settings
' and the built text from Load to Button1_Click. Timer1_Tick is another way to click the listen
' control once the page is loaded.
Imports System
Imports System.Web
Imports System.Runtime
Imports System.Text
Imports System.Configuration
Imports System.Data
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Math
Imports System.Xml
Public Class frmSpeak
    ''' <summary>
    ''' tmpPrefix, tmpSubfix, tmpPrefixQ and tmpOption come from children 0, 1, 2 and 3 of the first
    ''' DBMS node in the speak XML. If the XML cannot be read they stay empty and the text is built
    ''' from empty parts.
    ''' </summary>
    Dim tmpPrefix As String = ""
    Dim tmpPrefixQ As String = ""
    Dim tmpSubfix As String = ""
    Dim tmpName As String = ""
    Dim tmpLName As String = ""
    Dim tmpSpeak As String = ""
    Dim tmpOption As String = ""

    Private Sub frmSpeak_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If qSpeakType = "1" Then
            tmpSpeak = qSpeakSound
            Try
                Dim sb As New StringBuilder()
                ' The text goes after the '#' fragment, with Thai as the source language and
                ' English as the target. It is appended without URL encoding.
                sb.Append("https://translate.google.co.th/#th/en/" + tmpSpeak)
                WebBrowser1.Navigate(sb.ToString())
                ' Message pumping here lets navigation finish, so WebBrowser1.Document exists
                ' before the listen element is looked up. Load does not return until this loop
                ' ends.
                While WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
                    Application.DoEvents()
                End While
                Dim collection As HtmlElementCollection = WebBrowser1.Document.All
                ' A missing "gt-src-listen" element throws an exception, which the Catch below
                ' reports as a connection problem.
                WebBrowser1.Document.All("gt-src-listen").InvokeMember("click")
                While WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
                    Application.DoEvents()
                End While
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString(), "Problem encountered please check internet connection!")
            End Try
            ' The form closes whether or not speaking succeeded.
            Me.Close()
        ElseIf qSpeakType = "3" Then
            Try
                Dim docXml As XmlDocument = New XmlDocument()
                docXml.Load(ClsVariableShare.XmlSpeak)
                Dim nodeXs As XmlNodeList = docXml.SelectNodes("/Configuration/Configurations/DBMS")
                tmpPrefix = nodeXs.Item(0).ChildNodes(0).InnerText.ToString
                tmpSubfix = nodeXs.Item(0).ChildNodes(1).InnerText.ToString
                tmpPrefixQ = nodeXs.Item(0).ChildNodes(2).InnerText.ToString
                tmpOption = nodeXs.Item(0).ChildNodes(3).InnerText.ToString
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try

            If pPID <> "" Then
                ' Doubling single quotes keeps the pid inside the SQL string literal.
                Dim dtP As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PRENAME,NAME,LNAME", "m_person", " WHERE pid = '" & pPID.Replace("'", "''") & "' ")
                If dtP.Tables(0).Rows.Count > 0 Then
                    ' NAME and LNAME are stored encoded and decoded with ModEnCrypt.Decode before
                    ' they are spoken.
                    tmpName = ModEnCrypt.Decode(dtP.Tables(0).Rows(0)("NAME"))
                    tmpLName = ModEnCrypt.Decode(dtP.Tables(0).Rows(0)("LNAME"))
                End If
                ' The PRENAME code picks the title. "001" and "002" replace "คุณ" in the prefix
                ' with the boy or girl title, and codes 3 to 12 leave the prefix unchanged. Any
                ' other code uses the title returned by SELECT_NAME_PRENAME3. For example, prefix
                ' "คุณ", names A and B, suffix S and code "005" give "คุณ-A-B-S".
                If dtP.Tables(0).Rows(0)("PRENAME") = "001" Then
                    tmpSpeak = tmpPrefix.Replace("คุณ", " เด็กชาย ") & "-" & tmpName & "-" & tmpLName & "-" & tmpSubfix
                ElseIf dtP.Tables(0).Rows(0)("PRENAME") = "002" Then
                    tmpSpeak = tmpPrefix.Replace("คุณ", " เด็กหญิง ") & "-" & tmpName & "-" & tmpLName & "-" & tmpSubfix
                ElseIf CInt(dtP.Tables(0).Rows(0)("PRENAME")) >= 3 And CInt(dtP.Tables(0).Rows(0)("PRENAME")) <= 12 Then
                    tmpSpeak = tmpPrefix & "-" & tmpName & "-" & tmpLName & "-" & tmpSubfix
                Else
                    tmpSpeak = tmpPrefix.Replace("คุณ", " " & ClsBusiness.Lc_Business.SELECT_NAME_PRENAME3(dtP.Tables(0).Rows(0)("PRENAME"))) & "-" & tmpName & "-" & tmpLName & "-" & tmpSubfix
                End If
            End If

            Try
                Dim sb As New StringBuilder()
                ' Using th to th keeps the announcement in Thai, so the page reads the text as it
                ' was written.
                sb.Append("https://translate.google.co.th/#th/th/" + tmpSpeak)
                WebBrowser1.Navigate(sb.ToString())
                While WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
                    Application.DoEvents()
                End While
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString(), "Problem encountered please check internet connection!")
            End Try

            ' When tmpOption is "1", the text is stored in n_speak with STATUS_AF '0' and not
            ' played here. Any other option clicks listen on the loaded page.
            If tmpOption = "1" Then
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_speak (SPEAK,STATUS_AF)", "'" & tmpSpeak.Replace("'", "''") & "','0'")
            Else
                Dim collection As HtmlElementCollection = WebBrowser1.Document.All
                WebBrowser1.Document.All("gt-src-listen").InvokeMember("click")
                While WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
                    Application.DoEvents()
                End While
            End If
            Me.Close()

        Else
            ' Option 1 สัญญาณเรียกลอย , 2 สัญญาณเรียกแบบกล่อง
            Try
                Dim docXml As XmlDocument = New XmlDocument()
                docXml.Load(ClsVariableShare.XmlSpeak)
                Dim nodeXs As XmlNodeList = docXml.SelectNodes("/Configuration/Configurations/DBMS")
                tmpPrefix = nodeXs.Item(0).ChildNodes(0).InnerText.ToString
                tmpSubfix = nodeXs.Item(0).ChildNodes(1).InnerText.ToString
                tmpPrefixQ = nodeXs.Item(0).ChildNodes(2).InnerText.ToString
                tmpOption = nodeXs.Item(0).ChildNodes(3).InnerText.ToString
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try

            If pPID <> "" Then
                ' This builds the name text the same way as the type "3" path, so a change to the
                ' title rules must be made in both places.
                Dim dtP As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PRENAME,NAME,LNAME", "m_person", " WHERE pid = '" & pPID.Replace("'", "''") & "' ")
                If dtP.Tables(0).Rows.Count > 0 Then
                    tmpName = ModEnCrypt.Decode(dtP.Tables(0).Rows(0)("NAME"))
                    tmpLName = ModEnCrypt.Decode(dtP.Tables(0).Rows(0)("LNAME"))
                End If
                If dtP.Tables(0).Rows(0)("PRENAME") = "001" Then
                    tmpSpeak = tmpPrefix.Replace("คุณ", " เด็กชาย ") & "-" & tmpName & "-" & tmpLName & "-" & tmpSubfix
                ElseIf dtP.Tables(0).Rows(0)("PRENAME") = "002" Then
                    tmpSpeak = tmpPrefix.Replace("คุณ", " เด็กหญิง ") & "-" & tmpName & "-" & tmpLName & "-" & tmpSubfix
                ElseIf CInt(dtP.Tables(0).Rows(0)("PRENAME")) >= 3 And CInt(dtP.Tables(0).Rows(0)("PRENAME")) <= 12 Then
                    tmpSpeak = tmpPrefix & "-" & tmpName & "-" & tmpLName & "-" & tmpSubfix
                Else
                    tmpSpeak = tmpPrefix.Replace("คุณ", " " & ClsBusiness.Lc_Business.SELECT_NAME_PRENAME3(dtP.Tables(0).Rows(0)("PRENAME"))) & "-" & tmpName & "-" & tmpLName & "-" & tmpSubfix
                End If
            End If

            ' qSpeak "2" replaces the name text with the queue prefix, the queue number and the
            ' suffix. For example, prefix P, queue 15 and suffix S give "P15-S". "1" and any other
            ' value keep the name text.
            If qSpeak = "1" Then
                tmpSpeak = tmpSpeak
            ElseIf qSpeak = "2" Then
                tmpSpeak = tmpPrefixQ & qQueue & "-" & tmpSubfix
            End If

            ' The label always shows the names and the queue number, even when only the queue text
            ' is spoken.
            Label1.Text = tmpName & "  " & tmpLName & " (คิวที่ " & qQueue & ")"
            Try
                Dim sb As New StringBuilder()
                sb.Append("https://translate.google.co.th/#th/th/" + tmpSpeak)
                WebBrowser1.Navigate(sb.ToString())
                ' This path does not click listen or close the form, and it leaves both to
                ' Button1_Click.
                While WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
                    Application.DoEvents()
                End While
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString(), "Problem encountered please check internet connection!")
            End Try
        End If


    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The same listen element is looked up and clicked once for each element in the document.
        ' The timer then disables itself, so this runs on a single tick.
        Timer1.Interval = 100
        Dim collection As HtmlElementCollection = WebBrowser1.Document.All
        For Each element As HtmlElement In collection
            element.Document.All("gt-src-listen").InvokeMember("click")
        Next
        Timer1.Enabled = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' tmpOption and tmpSpeak were set during Load, so this follows the same store-or-play
        ' choice as the type "3" path and then closes the form.
        If tmpOption = "1" Then
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_speak (SPEAK,STATUS_AF)", "'" & tmpSpeak.Replace("'", "''") & "','0'")
        Else
            Dim collection As HtmlElementCollection = WebBrowser1.Document.All
            WebBrowser1.Document.All("gt-src-listen").InvokeMember("click")
            While WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
                Application.DoEvents()
            End While
        End If
        Me.Close()
    End Sub
End Class
