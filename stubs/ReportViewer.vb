' Stand-in for Microsoft's report viewer (Microsoft.Reporting.WinForms): shows the data handed to a report, not its layout.
' The viewer shows the report file's name and each data source's rows in a grid. LocalReport.Render writes a plain
' EMF page (the rows' text drawn as filled outlines) per page through the caller's stream callback, so the callers'
' print code can load each page as a Metafile and send it to the printer.
Imports System.Collections.ObjectModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Microsoft.Reporting.WinForms

    Public Delegate Function CreateStreamCallback(ByVal name As String, ByVal extension As String, ByVal encoding As Encoding, ByVal mimeType As String, ByVal willSeek As Boolean) As Stream

    Public Class ReportDataSource
        Public Property Name As String
        Public Property Value As Object

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public Sub New(ByVal name As String, ByVal dataSourceValue As Object)
            Me.Name = name
            Me.Value = dataSourceValue
        End Sub
    End Class

    Public Class ReportDataSourceCollection
        Inherits Collection(Of ReportDataSource)
    End Class

    Public Class ReportParameter
        Public Property Name As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class Warning
        Public Property Message As String
    End Class

    Public Class ReportPageSettings
        Public Property PaperSize As PaperSize
        Public Property Margins As Margins
    End Class

    Public Class LocalReport
        Private ReadOnly mDataSources As New ReportDataSourceCollection

        Public Property ReportPath As String
        ''' <summary>
        ''' This flag is only stored: the stub draws no images, while in the real LocalReport it
        ''' allows the report to load images from outside the report file.
        ''' </summary>
        Public Property EnableExternalImages As Boolean

        Public ReadOnly Property DataSources As ReportDataSourceCollection
            Get
                Return mDataSources
            End Get
        End Property

        ''' <summary>The report file's name, without its folder.</summary>
        Friend ReadOnly Property DisplayName As String
            Get
                If String.IsNullOrEmpty(ReportPath) Then Return ""
                Return ReportPath.Substring(Math.Max(ReportPath.LastIndexOf("\"c), ReportPath.LastIndexOf("/"c)) + 1)
            End Get
        End Property

        ''' <summary>The page size written in the .rdlc file when it is there, else A4 (sizes in 1/100 inch).</summary>
        Public Function GetDefaultPageSettings() As ReportPageSettings
            ' The real class takes these settings from the loaded report definition. The stub
            ' reads only the page size and margin elements out of the .rdlc text and falls back to
            ' A4 with quarter-inch margins when the file or an element is missing.
            Dim layout As String = ""
            Dim file As String = If(ReportPath, "").Replace("\"c, Path.DirectorySeparatorChar)
            If file <> "" AndAlso System.IO.File.Exists(file) Then layout = System.IO.File.ReadAllText(file)
            Dim width As Integer = CInt(ReadLength(layout, "PageWidth", 8.27) * 100)
            Dim height As Integer = CInt(ReadLength(layout, "PageHeight", 11.69) * 100)
            Dim settings As New ReportPageSettings
            settings.PaperSize = New PaperSize("Report", width, height)
            settings.Margins = New Margins(CInt(ReadLength(layout, "LeftMargin", 0.25) * 100), CInt(ReadLength(layout, "RightMargin", 0.25) * 100), CInt(ReadLength(layout, "TopMargin", 0.25) * 100), CInt(ReadLength(layout, "BottomMargin", 0.25) * 100))
            Return settings
        End Function

        ''' <summary>Each data source as a name and its rows as text: the first row holds the column names.</summary>
        Friend Function DataText() As List(Of KeyValuePair(Of String, List(Of String)))
            Dim result As New List(Of KeyValuePair(Of String, List(Of String)))
            For Each source As ReportDataSource In mDataSources
                Dim lines As New List(Of String)
                Dim table As DataTable = TryCast(source.Value, DataTable)
                If table Is Nothing AndAlso TypeOf source.Value Is DataView Then table = DirectCast(source.Value, DataView).ToTable()
                If table IsNot Nothing Then
                    Dim names As New List(Of String)
                    For Each column As DataColumn In table.Columns
                        names.Add(column.ColumnName)
                    Next
                    lines.Add(String.Join(" | ", names))
                    For Each row As DataRow In table.Rows
                        Dim cells As New List(Of String)
                        For Each cell As Object In row.ItemArray
                            cells.Add(Convert.ToString(cell))
                        Next
                        lines.Add(String.Join(" | ", cells))
                    Next
                ElseIf TypeOf source.Value Is IEnumerable Then
                    For Each item As Object In DirectCast(source.Value, IEnumerable)
                        lines.Add(Convert.ToString(item))
                    Next
                End If
                result.Add(New KeyValuePair(Of String, List(Of String))(source.Name, lines))
            Next
            Return result
        End Function

        ''' <summary>
        ''' Writes one EMF page per stream that createStream hands back: the report's name, then each data source's
        ''' name, column names and rows, one line each. Page size and margins come from deviceInfo.
        ''' </summary>
        Public Sub Render(ByVal format As String, ByVal deviceInfo As String, ByVal createStream As CreateStreamCallback, ByRef warnings As Warning())
            ' The format argument is ignored, so every call writes EMF pages listing the data
            ' sources' rows, where the real Render lays out the report in the requested format. Of
            ' the deviceInfo margins, only left, top and bottom are read.
            Dim settings As ReportPageSettings = GetDefaultPageSettings()
            Dim info As String = If(deviceInfo, "")
            ' Page sizes in millimetres.
            Dim pageW As Double = ReadLength(info, "PageWidth", settings.PaperSize.Width / 100.0) * 25.4
            Dim pageH As Double = ReadLength(info, "PageHeight", settings.PaperSize.Height / 100.0) * 25.4
            Dim left As Double = ReadLength(info, "MarginLeft", 0.25) * 25.4
            Dim top As Double = ReadLength(info, "MarginTop", 0.25) * 25.4
            Dim bottom As Double = ReadLength(info, "MarginBottom", 0.25) * 25.4

            Dim lines As New List(Of String)
            lines.Add(DisplayName)
            For Each source In DataText()
                lines.Add(source.Key)
                lines.AddRange(source.Value)
            Next

            Dim lineH As Double = 4.5
            Dim perPage As Integer = Math.Max(1, CInt(Math.Floor((pageH - top - bottom) / lineH)))
            Dim pageNo As Integer = 0
            Dim first As Integer = 0
            Do
                pageNo += 1
                Dim count As Integer = Math.Min(perPage, lines.Count - first)
                Dim page As Byte() = EmfPage.Write(lines.GetRange(first, count), pageW, pageH, left, top, lineH)
                Dim stream As Stream = createStream(DisplayName & "_" & pageNo, "emf", Nothing, "image/x-emf", False)
                stream.Write(page, 0, page.Length)
                first += count
            Loop While first < lines.Count
            ' Warnings always come back empty here, unlike the real Render, which reports layout
            ' and data problems through this array.
            warnings = New Warning() {}
        End Sub

        ''' <summary>A length such as "21cm", "8.5in" or "210mm" written in the element tag, in inches.</summary>
        Private Shared Function ReadLength(ByVal text As String, ByVal tag As String, ByVal defaultInches As Double) As Double
            Dim m As Match = Regex.Match(text, "<" & tag & ">\s*([0-9.]+)\s*(cm|mm|in|pt)?\s*</" & tag & ">", RegexOptions.IgnoreCase)
            Dim number As Double
            If Not m.Success OrElse Not Double.TryParse(m.Groups(1).Value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, number) Then Return defaultInches
            Select Case m.Groups(2).Value.ToLowerInvariant()
                Case "cm" : Return number / 2.54
                Case "mm" : Return number / 25.4
                Case "pt" : Return number / 72
                Case Else : Return number
            End Select
        End Function
    End Class

    ''' <summary>Builds an EMF page whose text lines are filled glyph outlines, a form every EMF reader plays.</summary>
    Friend NotInheritable Class EmfPage
        Private Sub New()
        End Sub

        Public Shared Function Write(ByVal lines As List(Of String), ByVal widthMm As Double, ByVal heightMm As Double, ByVal leftMm As Double, ByVal topMm As Double, ByVal lineMm As Double) As Byte()
            ' Logical units per millimetre, chosen so the page fits the 16-bit point records.
            Dim scale As Double = 30000 / Math.Max(widthMm, heightMm)
            Dim w As Integer = CInt(widthMm * scale), h As Integer = CInt(heightMm * scale)
            Dim body As New MemoryStream
            Dim bw As New BinaryWriter(body)
            Dim records As Integer = 0
            ' Black brush (handle 1) and a null pen (handle 2).
            Record(bw, 39, 1, 0, 0, 0) : Record(bw, 37, 1)
            Record(bw, 38, 2, 5, 0, 0, 0) : Record(bw, 37, 2)
            records += 4
            Dim emSize As Single = CSng(lineMm * 0.75 * scale)
            Dim maxChars As Integer = Math.Max(1, CInt((widthMm - leftMm) * scale / (emSize * 0.5)))
            For i As Integer = 0 To lines.Count - 1
                Dim text As String = lines(i)
                If text.Length > maxChars Then text = text.Substring(0, maxChars)
                If text.Trim() = "" Then Continue For
                Using path As New GraphicsPath
                    path.AddString(text, FontFamily.GenericSansSerif, FontStyle.Regular, emSize, New PointF(CSng(leftMm * scale), CSng((topMm + i * lineMm) * scale)), StringFormat.GenericDefault)
                    path.Flatten()
                    If path.PointCount > 0 Then
                        PolyPolygon(bw, path.PathPoints, path.PathTypes, w, h)
                        records += 1
                    End If
                End Using
            Next
            Record(bw, 14, 0, 16, 20) ' EMR_EOF
            records += 1

            Dim all As New MemoryStream
            Dim hw As New BinaryWriter(all)
            Dim total As Integer = 88 + CInt(body.Length)
            hw.Write(1) : hw.Write(88)
            hw.Write(0) : hw.Write(0) : hw.Write(w - 1) : hw.Write(h - 1)
            hw.Write(0) : hw.Write(0) : hw.Write(CInt(widthMm * 100)) : hw.Write(CInt(heightMm * 100))
            hw.Write(&H464D4520) : hw.Write(&H10000) : hw.Write(total) : hw.Write(records + 1)
            hw.Write(CShort(3)) : hw.Write(CShort(0)) : hw.Write(0) : hw.Write(0) : hw.Write(0)
            hw.Write(w) : hw.Write(h) : hw.Write(CInt(widthMm)) : hw.Write(CInt(heightMm))
            hw.Write(body.ToArray())
            Return all.ToArray()
        End Function

        Private Shared Sub Record(ByVal bw As BinaryWriter, ByVal type As Integer, ByVal ParamArray values As Integer())
            bw.Write(type) : bw.Write(8 + values.Length * 4)
            For Each v As Integer In values
                bw.Write(v)
            Next
        End Sub

        ''' <summary>EMR_POLYPOLYGON16: one polygon per figure of the flattened path.</summary>
        Private Shared Sub PolyPolygon(ByVal bw As BinaryWriter, ByVal points As PointF(), ByVal types As Byte(), ByVal w As Integer, ByVal h As Integer)
            Dim counts As New List(Of Integer)
            For i As Integer = 0 To types.Length - 1
                If (types(i) And 7) = 0 OrElse counts.Count = 0 Then counts.Add(0)
                counts(counts.Count - 1) += 1
            Next
            Dim xs(points.Length - 1) As Short, ys(points.Length - 1) As Short
            Dim minX As Integer = w, minY As Integer = h, maxX As Integer = 0, maxY As Integer = 0
            For i As Integer = 0 To points.Length - 1
                xs(i) = CShort(Math.Max(0, Math.Min(w, CInt(points(i).X))))
                ys(i) = CShort(Math.Max(0, Math.Min(h, CInt(points(i).Y))))
                minX = Math.Min(minX, xs(i)) : maxX = Math.Max(maxX, xs(i))
                minY = Math.Min(minY, ys(i)) : maxY = Math.Max(maxY, ys(i))
            Next
            bw.Write(91) : bw.Write(8 + 16 + 8 + counts.Count * 4 + points.Length * 4)
            bw.Write(minX) : bw.Write(minY) : bw.Write(maxX) : bw.Write(maxY)
            bw.Write(counts.Count) : bw.Write(points.Length)
            For Each c As Integer In counts
                bw.Write(c)
            Next
            For i As Integer = 0 To points.Length - 1
                bw.Write(xs(i)) : bw.Write(ys(i))
            Next
        End Sub
    End Class

    ''' <summary>Shows the report's name and each data source's rows in a grid, one tab per data source.</summary>
    Public Class ReportViewer
        Inherits UserControl

        Private ReadOnly mLocalReport As New LocalReport
        Private ReadOnly lblReport As New Label
        Private ReadOnly tabSources As New TabControl

        Public Sub New()
            lblReport.Dock = DockStyle.Top
            lblReport.Height = 24
            lblReport.TextAlign = ContentAlignment.MiddleLeft
            tabSources.Dock = DockStyle.Fill
            Controls.Add(tabSources)
            Controls.Add(lblReport)
        End Sub

        Public ReadOnly Property LocalReport As LocalReport
            Get
                Return mLocalReport
            End Get
        End Property

        ''' <summary>
        ''' The real RefreshReport renders the report layout, while this one only rebuilds one
        ''' read-only grid tab per data source.
        ''' </summary>
        Public Sub RefreshReport()
            lblReport.Text = mLocalReport.DisplayName
            tabSources.TabPages.Clear()
            For Each source As ReportDataSource In mLocalReport.DataSources
                Dim page As New TabPage(source.Name)
                Dim grid As New DataGridView
                grid.Dock = DockStyle.Fill
                grid.ReadOnly = True
                grid.AllowUserToAddRows = False
                grid.DataSource = source.Value
                page.Controls.Add(grid)
                tabSources.TabPages.Add(page)
            Next
        End Sub
    End Class

End Namespace
