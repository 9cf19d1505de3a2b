' Defines a Windows form whose constructor builds its controls through InitializeComponent and
' whose Dispose releases the designer's component container, keeping three private fields with
' default values.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSmokeRegister
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes base disposal run even if disposing the container throws.
        Try
            ' Skips the container when called from a finalizer or when none exists.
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
    ''' Starts False; the two string fields below start empty.
    ''' </summary>
    Private tmpUpdate As Boolean = False
    Private tmpREGISTER_NO As String = ""
    Private tmpRoWID As String = ""

End Class
