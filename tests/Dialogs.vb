Imports System.Reflection

''' <summary>
''' Answers the message boxes that a job shows, as a user would click them, and keeps their texts so
''' a test can check what the user was told. Modal forms named in CloseForms are closed when shown.
''' </summary>
Public Module Dialogs
    Public Answer As String = "Yes"
    Public ReadOnly Shown As New List(Of String)
    Public ReadOnly CloseForms As New List(Of String)
    ''' <summary>Closes every modal form a job opens, as a user who only looks would.</summary>
    Public CloseAnyModal As Boolean
    Private Ticker As Timer
    Private TickerThread As Threading.Thread

    Public Sub Answering(Optional ByVal reply As String = "Yes")
        Answer = reply
        Shown.Clear()
        ' A form timer ticks in the message loop of the thread that made it: each test thread gets its own.
        If Ticker Is Nothing OrElse TickerThread IsNot Threading.Thread.CurrentThread Then
            TickerThread = Threading.Thread.CurrentThread
            Ticker = New Timer With {.Interval = 50}
            AddHandler Ticker.Tick, AddressOf Tick
        End If
        Ticker.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Shown.Add(If(text Is Nothing, f.Text, CStr(text.GetValue(f))))
                Dim buttons = f.Controls.OfType(Of Button)().ToList()
                Dim b As Button = buttons.FirstOrDefault(Function(x) x.Text = Answer)
                If b Is Nothing Then b = buttons.First()
                b.PerformClick()
            ElseIf (CloseAnyModal OrElse CloseForms.Contains(f.GetType().Name)) AndAlso f.Modal Then
                f.Close()
            End If
        Next
    End Sub
End Module
