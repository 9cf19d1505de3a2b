' Stand-in for Excel (Microsoft.Office.Interop.Excel, ProgId "Excel.Application"): keeps the cells it is given and,
' when the caller lays the sheet out (Columns.AutoFit, the last step of each export), writes the sheet as a CSV file
' (Book<n>.csv in the temporary folder), so the exported rows can be opened and checked.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Microsoft.Office.Interop.Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As New Workbooks
    End Class

    Public Class Workbooks
        Private Shared count As Integer

        Public Function Add() As Workbook
            count += 1
            Return New Workbook(Path.Combine(Path.GetTempPath(), "Book" & count & ".csv"))
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly mSheet As Worksheet

        Friend Sub New(ByVal fileName As String)
            mSheet = New Worksheet(fileName)
        End Sub

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return mSheet
            End Get
        End Property
    End Class

    Public Class Font
        Public Property Bold As Object
    End Class

    ''' <summary>A cell (Cells(row, column)) or the whole sheet (Cells, Columns).</summary>
    Public Class Range
        Private ReadOnly mSheet As Worksheet
        Private ReadOnly mRow As Integer, mColumn As Integer

        Friend Sub New(ByVal sheet As Worksheet, ByVal row As Integer, ByVal column As Integer)
            mSheet = sheet : mRow = row : mColumn = column
        End Sub

        Default Public ReadOnly Property Item(ByVal row As Object, ByVal column As Object) As Range
            Get
                Return New Range(mSheet, CInt(row), CInt(column))
            End Get
        End Property

        Public Property Value As Object
            Get
                Return mSheet.GetCell(mRow, mColumn)
            End Get
            Set(ByVal v As Object)
                mSheet.SetCell(mRow, mColumn, v)
            End Set
        End Property

        Public ReadOnly Property Font As New Font

        ''' <summary>A CSV file has no column widths to fit: the sheet is written out instead.</summary>
        Public Function AutoFit() As Object
            mSheet.Save()
            Return True
        End Function
    End Class

    Public Class Worksheet
        Private ReadOnly mFileName As String
        Private ReadOnly mCells As New Dictionary(Of Point, Object)

        Friend Sub New(ByVal fileName As String)
            mFileName = fileName
        End Sub

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 0, 0)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Me, 0, 0)
            End Get
        End Property

        Friend Function GetCell(ByVal row As Integer, ByVal column As Integer) As Object
            Dim v As Object = Nothing
            mCells.TryGetValue(New Point(column, row), v)
            Return v
        End Function

        Friend Sub SetCell(ByVal row As Integer, ByVal column As Integer, ByVal v As Object)
            mCells(New Point(column, row)) = v
        End Sub

        ''' <summary>Writes rows 1..n and columns 1..m as CSV; a leading apostrophe (text marker) is left out.</summary>
        Friend Sub Save()
            Dim rows As Integer = 0, columns As Integer = 0
            For Each p As Point In mCells.Keys
                rows = Math.Max(rows, p.Y) : columns = Math.Max(columns, p.X)
            Next
            Dim csv As New StringBuilder
            For r As Integer = 1 To rows
                Dim cells As New List(Of String)
                For c As Integer = 1 To columns
                    Dim text As String = Convert.ToString(GetCell(r, c))
                    If text.StartsWith("'") Then text = text.Substring(1)
                    cells.Add("""" & text.Replace("""", """""") & """")
                Next
                csv.AppendLine(String.Join(",", cells))
            Next
            File.WriteAllText(mFileName, csv.ToString(), New UTF8Encoding(True))
        End Sub
    End Class

End Namespace
