' Declares a Windows Forms window as a designer-generated partial class that holds its input
' controls, a set of string working fields and three DataSet fields, with a constructor that
' builds the controls and a Dispose override that frees them. The WithEvents control fields are
' filled in only when InitializeComponent runs inside the constructor, so none of them should be
' read before construction finishes. Disposal releases the component container first and then
' always passes control to the base Form, even when that release fails.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmThaiRefer
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets handler methods bind to these controls through Handles clauses, and
    ''' Friend keeps them reachable from other code in the same assembly; each stays Nothing until
    ''' InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents pupil_r2 As System.Windows.Forms.TextBox
    Friend WithEvents m2 As System.Windows.Forms.TextBox
    Friend WithEvents v2 As System.Windows.Forms.TextBox
    Friend WithEvents e2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A MaskedTextBox restricts typed input to its Mask pattern, and by default the Text read back
    ''' includes the mask's literal characters, so code parsing this value must allow for them.
    ''' </summary>
    Friend WithEvents vital_time2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents spo21 As System.Windows.Forms.TextBox
    Friend WithEvents bp1 As System.Windows.Forms.TextBox
    Friend WithEvents rr1 As System.Windows.Forms.TextBox
    Friend WithEvents pr1 As System.Windows.Forms.TextBox
    Friend WithEvents t1 As System.Windows.Forms.TextBox
    Friend WithEvents pupil_l1 As System.Windows.Forms.TextBox
    Friend WithEvents pupil_r1 As System.Windows.Forms.TextBox
    Friend WithEvents m1 As System.Windows.Forms.TextBox
    Friend WithEvents v1 As System.Windows.Forms.TextBox
    Friend WithEvents e1 As System.Windows.Forms.TextBox
    Friend WithEvents vital_time1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ListView4 As System.Windows.Forms.ListView
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents txtDx_Remark As System.Windows.Forms.TextBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents load_time As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cboDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cboClinicSub As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents cboPttype As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents eet_mask As System.Windows.Forms.TextBox
    Friend WithEvents eet_no As System.Windows.Forms.TextBox
    Friend WithEvents eet As System.Windows.Forms.CheckBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

    ''' <summary>
    ''' All working values are held as String and initialized at declaration, so none of them is
    ''' Nothing before its first assignment and string operations on them do not raise
    ''' NullReferenceException at that point.
    ''' </summary>
    Dim Refer_ID As String = ""
    Dim Refer_ID2 As String = ""
    Dim tmpReferDate As String = ""
    Dim tmpReferTime As String = ""
    Dim tmpCid As String = ""
    Dim tmpHn As String = ""
    Dim tmpPrename As String = ""
    Dim tmpFname As String = ""
    Dim tmpLname As String = ""
    Dim tmpAge As String = ""

    Dim tmpaddrpart As String = ""
    Dim tmpmoopart As String = ""
    Dim tmptmbpart As String = ""
    Dim tmpamppart As String = ""
    Dim tmpchwpart As String = ""

    Dim tmppttype_id As String = ""
    Dim tmppttypeno As String = ""
    Dim tmphospmain As String = ""
    Dim tmphospsub As String = ""

    Dim tmpcoordinate_not As String = ""
    Dim tmpcoordinate_no As String = ""
    Dim tmpcoordinate_doctor As String = ""
    Dim tmpcoordinate_nurse As String = ""

    Dim tmprefer_hospcode As String = ""
    Dim tmptypept_id As String = ""
    Dim tmstrength_id As String = ""
    Dim tmplevel_acute As String = ""
    Dim tmpstrength_id As String = ""
    Dim tmpSend_spclty_id As String = ""

    Dim tmplocation_name As String = ""
    Dim tmppttype_name As String = ""

    Dim tmpdoctor_id As String = ""
    Dim tmpdoctor_name As String = ""
    Dim tmpcause_referout_id As String = ""

    Dim tmpclinicgroup As String = ""
    Dim tmpclinicsub As String = ""
    Dim tmpstation_name As String = ""

    Dim tmpsex As String = ""
    Dim tmpcc As String = ""
    Dim tmpload_id As String = ""
    Dim tmpvnvst_date As String = ""
    Dim tmpmemo As String = ""
    Dim tmpeet_no As String = ""
    Dim tmpeet_mask As String = ""

    Dim tmpv As String = ""
    Dim tmpfather As String = ""
    Dim tmpmother As String = ""

    Dim tmpload_date As String = ""
    Dim tmpload_time As String = ""
    Dim tmpDrugAllergy As String = ""
    Dim tmpConscious As String = ""
    Dim tmpSEQ As String = ""

    ''' <summary>
    ''' These DataSet fields have no initializer, so each is Nothing until code assigns one; reading
    ''' its Tables before that raises NullReferenceException.
    ''' </summary>
    Dim dsDx As DataSet
    Dim dsRx As DataSet
    Dim dsPx As DataSet

    ''' <summary>
    ''' InitializeComponent must run first because it creates the controls the fields above refer
    ''' to; any setup that touches a control belongs after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container may be Nothing, hence the check, and when disposing is False the call
            ' comes from finalization, so managed objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This call sits in Finally so the base Form still releases its handle and child
            ' controls even if disposing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
