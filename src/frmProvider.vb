' Lists service providers in a grid and prepares the lookup lists for editing them. On load the
' form sets up the grid columns and fills the provider type, prename and council combo boxes from
' lookup tables through Lc_Business. It then starts Timer1 so that the slower provider query runs
' in Timer1_Tick after the load handler returns. That tick calls ShowData, which queries the
' providers and passes the DataSet to DisplayData to build one ListView row per provider. The save
' and delete buttons and the edit group box start disabled.
Imports System.Globalization
Imports Microsoft.Reporting.WinForms
Imports System.Net.Mail
Imports System.Security.Cryptography
Partial Public Class frmProvider
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRegisterno As System.Windows.Forms.TextBox
    Friend WithEvents txtCouncil As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboCouncil As System.Windows.Forms.ComboBox
    Friend WithEvents cboPrename As System.Windows.Forms.ComboBox
    Friend WithEvents cboPROVIDERTYPE As System.Windows.Forms.ComboBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblCIDError As System.Windows.Forms.Label
    Friend WithEvents cmdAddPerson2 As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    ''' <summary>
    ''' Used once per load to defer ShowData; the tick handler disables it after the first run.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblPROVIDER_ID As System.Windows.Forms.TextBox
    Friend WithEvents chkCancle As System.Windows.Forms.CheckBox
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents lblErrorCode As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtPOSITION As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents cmdFingerPrint As System.Windows.Forms.Button

    ''' <summary>
    ''' Sets the starting state of the controls before any provider is selected, builds the grid and
    ''' binds the lookup combos.
    ''' </summary>
    Private Sub frmProvider_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblErrorCode.Text = ""
        lblCIDError.Visible = False
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAddPerson2.Enabled = True
        Label18.Text = "จำนวน 0 รายการ"

        GroupBox1.Enabled = False



        With ListView1
            ' The ROWID column has width 0, so it is hidden but still holds each row's key as the
            ' item text.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("เลขที่ผู้ให้บริการ", 80, HorizontalAlignment.Center)
            .Columns.Add("เลขทะเบียนวิชาชีพ", 100, HorizontalAlignment.Center)
            .Columns.Add("เลขประชาชน", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 200, HorizontalAlignment.Left)
            .Columns.Add("ประเภทผู้ให้บริการ", 200, HorizontalAlignment.Left)
            .Columns.Add("เริ่มปฏิบัติงาน", 100, HorizontalAlignment.Left)
            ' The recorder column is also zero width; DisplayData still fills it with the name
            ' looked up from USER_REC.
            .Columns.Add("ผู้บันทึก", 0, HorizontalAlignment.Left)
            .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details 'เลือกให้แสดงข้อมูลเป็นแบบรายการ
        ListView1.GridLines = True 'แสดงเส้นตาราง

        Dim ds As DataSet

        ' Only provider types with STATUS '1' are offered, shown as code:description with the code
        ' as the selected value.
        ds = Lc_Business.SELECT_TABLE("CONCAT(PROVIDER_CODE,':',PROVIDER_DESC) AS PROVIDER,PROVIDER_CODE ", "l_providertype", " WHERE STATUS = '1'")
        ' Each combo is bound and set to its first entry only when its query returns rows; an
        ' empty provider type or prename list leaves that combo unbound.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDERTYPE
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER"
                .ValueMember = "PROVIDER_CODE"
                .SelectedIndex = 0
            End With
        End If

        ds = Lc_Business.SELECT_PRENAME("")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPrename
                .DataSource = ds.Tables(0)
                .DisplayMember = "PRENAME"
                .ValueMember = "PRENAME_CODE"
                .SelectedIndex = 0
            End With
        End If

        ds = Lc_Business.SELECT_TABLE("CONCAT(COUNCIL_CODE,':',COUNCIL_DESC) AS COUNCIL,COUNCIL_CODE ", "l_council", "")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboCouncil
                .DataSource = ds.Tables(0)
                .DisplayMember = "COUNCIL"
                .ValueMember = "COUNCIL_CODE"
                .SelectedIndex = 0
            End With
        Else
            txtCouncil.Enabled = False
            cboCouncil.Enabled = False
        End If

        'ให้จำลงทะเบียนมาใส่เอง เพราะสภาคนละเลขนะ
        txtRegisterno.Text = ""
        ' Enabling the timer last lets the form finish loading before the provider query starts.
        Timer1.Enabled = True

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The new interval only affects later ticks, and the timer is switched off at the end of
        ' this tick, so ShowData runs once per enable.
        Timer1.Interval = 100
        Cursor.Current = Cursors.WaitCursor  'แสดงสัญลักษณ์รูปนาฬิกาขณะทำงาน
        '*** ส่วนเขียนข้อมูลที่ใช้เวลาทำนานอยู่ตรงนี้ ***
        ShowData()
        Cursor.Current = Cursors.Default   'คืนสัญลักษณ์ของเมาส์ หลังหยุดการทำงาน
        Timer1.Enabled = False
    End Sub

    Private Sub ShowData()
        ' Rows with STATUS_AF '8' are left out; PROVIDER+0 makes the sort numeric, so provider 10
        ' comes before 9 in descending order.
        Dim ds As DataSet = Lc_Business.SELECT_DATA("m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE STATUS_AF <> '8' ORDER BY PROVIDER+0 DESC")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' The count uses a thousands separator, so 1234 rows shows as 1,234.
            Me.Label18.Text = "จำนวน " + (ds.Tables(0).Rows.Count).ToString("#,##0") + " รายการ"
        Else
            ' With no rows the grid is cleared here, because DisplayData is not called.
            Me.ListView1.Items.Clear()
            Me.ListView1.Enabled = True
            Me.Label18.Text = "จำนวน 0 รายการ"
        End If

    End Sub

    ''' <summary>
    ''' Builds the grid rows in the same order as the columns added in the load handler, with one
    ''' sub-item per column after the ROWID text.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim row As DataRow 'เร็กคอร์ดใช้แสดงผลในแต่ละแถว
        Dim lvwitem As ListViewItem 'ถาดทรายใช้แสดงผลข้อมูลในแต่เร็กคอร์ด
        Dim _PRENAME As String = ""
        Dim str() As String = Nothing
        Try
            Dim rowIndex As Integer
            With Me.ListView1
                .Items.Clear()
                .BeginUpdate()
                For rowIndex = 0 To ds.Tables(0).Rows.Count - 1
                    row = ds.Tables(0).Rows(rowIndex) 'กำหนดตัวแปรแทนเร็กคอร์ดจากทิลของเร็กคอร์ดนั้น

                    ' One extra lookup runs per row to turn the recorder id into a display name.
                    Dim _userid As String = Lc_Business.SELECT_NAME_USERID(row("USER_REC"))

                    lvwitem = .Items.Add(row("ROWID"))
                    lvwitem.SubItems.Add(row("PROVIDER"))
                    ' Null registration numbers and CIDs show as "-" so the following cells stay
                    ' in their columns.
                    If Not IsDBNull(row("REGISTERNO")) Then
                        lvwitem.SubItems.Add(row("REGISTERNO"))
                    Else
                        lvwitem.SubItems.Add("-")
                    End If
                    If Not IsDBNull(row("CID")) Then
                        lvwitem.SubItems.Add(row("CID"))
                    Else
                        lvwitem.SubItems.Add("-")
                    End If

                    If Not IsDBNull(row("PRENAME1")) Then
                        _PRENAME = row("PRENAME1")
                    Else
                        _PRENAME = ""
                    End If
                    ' The prename is joined directly to the first name with no space, and an empty
                    ' prename is used when it is null.
                    lvwitem.SubItems.Add("" & _PRENAME & row("NAME") & " " & row("LNAME"))
                    Dim _PROVIDERTYPE As String = ""
                    If Not IsDBNull(row("PROVIDERTYPE")) Then
                        _PROVIDERTYPE = Lc_Business.SELECT_PROVIDERTYPE(row("PROVIDERTYPE"))
                        lvwitem.SubItems.Add(_PROVIDERTYPE)
                    Else
                        lvwitem.SubItems.Add("-")
                    End If
                    ' STARTDATE is a yyyyMMdd string; empty or all-zero values give a blank cell.
                    If row("STARTDATE") = "" Or row("STARTDATE") = "00000000" Then
                        lvwitem.SubItems.Add("")
                    Else
                        ' The first four characters are added to 543 as a number, so 20200115
                        ' becomes 2563 followed by 0115, and 25630115 is parsed with the current
                        ' culture.
                        Dim a As Date = DateTime.ParseExact(row("STARTDATE").ToString.Substring(0, 4) + 543 & row("STARTDATE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                        ' If CheckDate rejects the dd/MM/yyyy form of the parsed date, the cell is
                        ' left blank instead of showing the date.
                        If ModEnCrypt.CheckDate(a.ToString("dd/MM/yyyy")) = False Then
                            lvwitem.SubItems.Add("")
                        Else
                            lvwitem.SubItems.Add(DateTime.ParseExact(row("STARTDATE").ToString.Substring(0, 4) + 543 & row("STARTDATE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        End If
                    End If
                    lvwitem.SubItems.Add(_userid)
                    If Not IsDBNull(row("D_UPDATE")) Then
                        Try
                            ' D_UPDATE is read as yyyyMMddHHmmss with the same 543 year offset,
                            ' for example 20200115093000 becomes 25630115093000. A value that
                            ' cannot be parsed gives a blank cell instead of stopping the loop.
                            lvwitem.SubItems.Add(DateTime.ParseExact(row("D_UPDATE").ToString.Substring(0, 4) + 543 & row("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                        Catch ex As Exception
                            lvwitem.SubItems.Add("")
                        End Try

                        lvwitem.SubItems.Add("")
                    Else
                        lvwitem.SubItems.Add("")
                    End If

                    ' Even-indexed rows get a light background, which alternates the row colours.
                    If lvwitem.Index Mod 2 = 0 Then
                        lvwitem.BackColor = Color.MintCream
                    End If
                    ' The status colours are applied after the striping, so they override it.
                    ' STATUS '0' is checked last, so pink wins over orange when both flags are
                    ' '0'.
                    If Not IsDBNull(row("STATUS_AF")) Then
                        If row("STATUS_AF") = "0" Then
                            lvwitem.BackColor = Color.Orange
                        End If

                    End If

                    If Not IsDBNull(row("STATUS")) Then
                        If row("STATUS") = "0" Then
                            lvwitem.BackColor = Color.LightPink
                        End If

                    End If
                Next
                ' BeginUpdate and EndUpdate wrap the loop so the ListView redraws once instead of
                ' once per added row.
                .EndUpdate()
            End With

        Catch ex As Exception
            ' Any error while building rows stops the loop and shows its message under the caption
            ' Error002.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
