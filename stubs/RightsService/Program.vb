' Stand-in for the national insurance-rights search web service (SOAP, namespace
' http://tokenws.ucws.nhso.go.th/), which the program's client th.go.nhso.ucws.UCWSTokenP1 calls from
' frmNHSOcheckPID and frmCardUpdate. The real service cannot be reached from here; this one answers the
' only operation the client calls, searchCurrentByPID(user_person_id, smctoken, person_id), from a
' tab-separated file of people and their rights.
'
' Usage: mono RightsService.exe [data file] [listen prefix]
'   data file      default rights.tsv beside the exe
'   listen prefix  default http://127.0.0.1:8089/ucwstokenp1/ (the setting
'                  FenvaTro_th_go_nhso_ucws_RightsSearchServiceService points at .../UCWSTokenP1)
'
' Data file: UTF-8, first line the column names, each a field of nhsoDataSetC1 (person_id, title, fname,
' lname, birthdate, sex, nation, status, maininscl, subinscl, subinscl_name, cardid, hmain, hmain_name,
' hsub, hsub_name, startdate, expdate, paid_model, ...); then one line per person. person_id (the
' 13-digit citizen ID) is the key. Dates are written as the real service writes them (Buddhist year,
' yyyyMMdd). The file is read again on every request, so it may be changed while the service runs.
'
' Answers, as the callers read them:
'   known person   the person's line, every column as an element of <return>
'   unknown person person_id echoed and no rights (empty maininscl and subinscl); the screens then
'                  take the person as without rights
'   empty token    no person_id; the screens take this as a rejected user name or token
Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml

Namespace RightsService

    Module Program

        Const ServiceNamespace As String = "http://tokenws.ucws.nhso.go.th/"
        Const SoapNamespace As String = "http://schemas.xmlsoap.org/soap/envelope/"

        ' Fields of nhsoDataSetC1 that are not strings: left out of the answer when the file leaves them empty.
        ReadOnly TypedFields As String() = {"count_select", "new_date_register", "ws_date_request"}

        Dim DataFile As String

        Function Main(ByVal args As String()) As Integer
            DataFile = If(args.Length > 0, args(0), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "rights.tsv"))
            Dim prefix As String = If(args.Length > 1, args(1), "http://127.0.0.1:8089/ucwstokenp1/")
            If Not File.Exists(DataFile) Then
                Console.Error.WriteLine("Data file not found: " & DataFile)
                Return 1
            End If

            Dim listener As New HttpListener()
            listener.Prefixes.Add(prefix)
            listener.Start()
            Console.WriteLine("Rights service listening on " & prefix & " with data from " & DataFile)

            Do
                Dim ctx As HttpListenerContext = listener.GetContext()
                Try
                    Handle(ctx)
                Catch ex As Exception
                    Console.Error.WriteLine(ex.ToString())
                End Try
            Loop
        End Function

        Private Sub Handle(ByVal ctx As HttpListenerContext)
            If ctx.Request.HttpMethod <> "POST" Then
                ctx.Response.StatusCode = 405
                ctx.Response.Close()
                Return
            End If

            Dim body As String
            Using r As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
                body = r.ReadToEnd()
            End Using

            Dim answer As String
            Dim status As Integer = 200
            Try
                answer = Search(body)
            Catch ex As Exception
                status = 500
                answer = "<soap:Fault><faultcode>soap:Client</faultcode><faultstring>" & System.Security.SecurityElement.Escape(ex.Message) & "</faultstring></soap:Fault>"
            End Try

            Dim xml As String = "<?xml version=""1.0"" encoding=""utf-8""?>" & _
                "<soap:Envelope xmlns:soap=""" & SoapNamespace & """><soap:Body>" & answer & "</soap:Body></soap:Envelope>"
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(xml)
            ctx.Response.StatusCode = status
            ctx.Response.ContentType = "text/xml; charset=utf-8"
            ctx.Response.ContentLength64 = bytes.Length
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
            ctx.Response.Close()
        End Sub

        ' Reads the searchCurrentByPID request and returns the response element for the SOAP body.
        Private Function Search(ByVal body As String) As String
            Dim doc As New XmlDocument()
            doc.LoadXml(body)
            Dim ns As New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("soap", SoapNamespace)
            ns.AddNamespace("t", ServiceNamespace)
            Dim op As XmlNode = doc.SelectSingleNode("/soap:Envelope/soap:Body/t:searchCurrentByPID", ns)
            If op Is Nothing Then Throw New ApplicationException("Unknown operation; only searchCurrentByPID is served.")

            Dim token As String = ChildText(op, "smctoken")
            Dim pid As String = ChildText(op, "person_id")
            Console.WriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & " searchCurrentByPID user=" & ChildText(op, "user_person_id") & " person=" & pid)

            Dim fields As New SortedDictionary(Of String, String)(StringComparer.Ordinal)
            If token.Trim() = "" Then
                fields("ws_status") = "TOKEN_INVALID"
                fields("ws_status_desc") = "smctoken is empty"
            Else
                Dim row As Dictionary(Of String, String) = FindPerson(pid)
                If row Is Nothing Then
                    fields("person_id") = pid
                    fields("maininscl") = ""
                    fields("subinscl") = ""
                    fields("ws_status") = "NOT_FOUND"
                    fields("ws_status_desc") = "person not found"
                Else
                    For Each kv As KeyValuePair(Of String, String) In row
                        fields(kv.Key) = kv.Value
                    Next
                End If
            End If

            ' nhsoDataSetC1 declares its elements in this (ordinal) order.
            Dim sb As New StringBuilder()
            sb.Append("<t:searchCurrentByPIDResponse xmlns:t=""" & ServiceNamespace & """><return>")
            For Each kv As KeyValuePair(Of String, String) In fields
                If kv.Value = "" AndAlso Array.IndexOf(TypedFields, kv.Key) >= 0 Then Continue For
                sb.Append("<" & kv.Key & ">" & System.Security.SecurityElement.Escape(kv.Value) & "</" & kv.Key & ">")
            Next
            sb.Append("</return></t:searchCurrentByPIDResponse>")
            Return sb.ToString()
        End Function

        ' Returns the data file's line for the person as column name -> value, or Nothing.
        Private Function FindPerson(ByVal pid As String) As Dictionary(Of String, String)
            Dim lines As String() = File.ReadAllLines(DataFile, Encoding.UTF8)
            If lines.Length = 0 Then Return Nothing
            Dim names As String() = lines(0).Split(ControlChars.Tab)
            Dim key As Integer = Array.IndexOf(names, "person_id")
            If key < 0 Then Throw New ApplicationException("Data file has no person_id column.")
            For i As Integer = 1 To lines.Length - 1
                Dim cells As String() = lines(i).Split(ControlChars.Tab)
                If cells.Length > key AndAlso cells(key).Trim() = pid.Trim() Then
                    Dim row As New Dictionary(Of String, String)
                    For c As Integer = 0 To names.Length - 1
                        If names(c).Trim() <> "" Then row(names(c).Trim()) = If(c < cells.Length, cells(c), "")
                    Next
                    Return row
                End If
            Next
            Return Nothing
        End Function

        Private Function ChildText(ByVal parent As XmlNode, ByVal name As String) As String
            For Each n As XmlNode In parent.ChildNodes
                If n.LocalName = name Then Return n.InnerText
            Next
            Return ""
        End Function

    End Module

End Namespace
