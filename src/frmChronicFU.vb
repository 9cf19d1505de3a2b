<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmChronicFU
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Form release its handle and child controls even if disposing
        ' the component container throws.
        Try
            ' When disposing is False the call comes from the finalizer, so the managed components
            ' must not be touched then.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Both flags start False for every new form.
    ''' </summary>
    Dim chkData As Boolean = False, tmpUPDATE As Boolean = False
    ''' <summary>
    ''' These start as empty strings rather than Nothing, so string operations on them work before
    ''' any value has been assigned.
    ''' </summary>
    Dim tmpDATESERV As String = "", tmpRowID As String = ""

    ''' <summary>
    ''' InitializeComponent must run first: every control field below stays Nothing until it creates
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
