' Partial Windows Forms class that releases its component container on disposal, declares an error
' panel and a button, and keeps flag and identifier fields for the form's state; the constructor
' runs InitializeComponent.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Windows.Forms.ListView

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAncService
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is still disposed even if disposing the component
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PanelError As System.Windows.Forms.Panel
    Friend WithEvents Button9 As System.Windows.Forms.Button

    ''' <summary>
    ''' Flags are typed Object but start as Boolean False.
    ''' </summary>
    Dim tmpUpdate As Object = False
    Dim tmpChkLabor As Object = False
    ''' <summary>
    ''' Identifier fields start as empty strings, not Nothing.
    ''' </summary>
    Dim tmpROWID As String = ""
    Dim tmpROWID_ANC As String = ""
    Dim tmpCID As String = ""
    Dim tmpGravida As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
