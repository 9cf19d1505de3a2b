' Handles the second-address choice and the link to a third database on a form that works with a
' person's address and the cmd506 button. chkAddeess2_Click fills the address text boxes and the
' matching h* fields from the type '1' row in m_address for pPID. It then binds the province,
' district and subdistrict combo boxes in that order, because each lookup filters on the codes
' loaded before it. Conntest copies connection settings from l_config_mypcu_pro into
' ClsDataAccess3 and enables cmd506 by the result of a connection attempt. EscapeSql prepares
' values that both methods paste into WHERE clauses.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Drawing.Imaging
Imports CaptureSampleVB.Main
Imports CaptureSampleVB.ValueConverter
Imports ThaiNationalIDCard
Imports Microsoft.ReportingServices
Imports Microsoft.Reporting
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports Microsoft.Reporting.WinForms
Imports System.Text.RegularExpressions
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Web
Imports System.Threading.Thread
Imports System.Drawing.Drawing2D
Imports System.Drawing.Design
Imports WebCam_Capture
Imports System.Windows.Automation
Imports CaptureSampleVB.DPFP
Imports CaptureSampleVB.DPFP.Capture
Imports CaptureSampleVB.Enrollment
Imports CaptureSampleVB.Verification
Imports CaptureSampleVB.Multiple_Enrollment
Imports CaptureSampleVB.Multiple_Verification
Imports Jacob.CalenderControl
Imports System.Drawing.Drawing2D.LineCap
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient.SqlException
Imports System.Web.Services.Protocols.SoapException
Imports System.Web.Services.Protocols.SoapHttpClientProtocol
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Xml.XmlNodeList
Imports System.Xml.XmlDocument
Imports VB6 = Microsoft.VisualBasic.Compatibility
Imports MySql.Data.MySqlClient

Partial Public Class frmSurveilance
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three address checkboxes act as alternatives: this handler unchecks the other two, then
    ''' loads the stored address or clears the fields depending on the new state of chkAddeess2.
    ''' </summary>
    Private Sub chkAddeess2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddeess2.Click
        Dim objstr As DataSet
        Dim objstrCHANGWAT As DataSet
        Dim objstrAMPUR As DataSet
        Dim objstrTambon As DataSet

        chkHome.Checked = False
        chkAddeess1.Checked = False

        ' The fields are cleared first, so a column that is DBNull, or a PID with no matching row,
        ' leaves its box empty.
        txtHOUSE.Text = ""
        txtVILLAGE.Text = ""
        txtTAMBON.Text = ""
        txtAMPUR.Text = ""
        txtCHANGWAT.Text = ""

        txtHOUSE.Select()
        With Me
            If .chkAddeess2.Checked = True Then
                ' Only the first row returned for ADDRESSTYPE '1' is used.
                objstr = ClsBusiness.LC_Business.SELECT_TABLE("HOUSENO,VILLAGE,TAMBON,AMPUR,CHANGWAT", "m_address", " WHERE PID = '" & EscapeSql(pPID) & "' AND  ADDRESSTYPE = '1' ")
                If objstr.Tables(0).Rows.Count > 0 Then

                    ' The h* fields are written only when the column has a value, so a DBNull
                    ' column leaves the earlier h* value in place.
                    If Not IsDBNull(objstr.Tables(0).Rows(0).Item("HOUSENO")) Then
                        txtHOUSE.Text = objstr.Tables(0).Rows(0).Item("HOUSENO").ToString
                        hHOUSE = txtHOUSE.Text
                    Else
                        txtHOUSE.Text = ""
                    End If

                    If Not IsDBNull(objstr.Tables(0).Rows(0).Item("VILLAGE")) Then
                        txtVILLAGE.Text = objstr.Tables(0).Rows(0).Item("VILLAGE").ToString
                        ' The implicit String-to-Integer conversion drops leading zeros through
                        ' the "#0" format, so "05" is stored as "5". A non-numeric village value
                        ' raises a conversion exception here.
                        Dim nVILLAGE As Integer = txtVILLAGE.Text
                        hVILLAGE = nVILLAGE.ToString("#0")
                    Else
                        txtVILLAGE.Text = ""
                    End If

                    If Not IsDBNull(objstr.Tables(0).Rows(0).Item("TAMBON")) Then
                        txtTAMBON.Text = objstr.Tables(0).Rows(0).Item("TAMBON").ToString
                        hTAMBON = txtTAMBON.Text
                        ' The value set here is applied again after the combo is rebound below,
                        ' because setting DataSource replaces the selection.
                        cboTAMBON.SelectedValue = txtTAMBON.Text
                    Else
                        txtTAMBON.Text = ""
                    End If

                    If Not IsDBNull(objstr.Tables(0).Rows(0).Item("AMPUR")) Then
                        txtAMPUR.Text = objstr.Tables(0).Rows(0).Item("AMPUR").ToString
                        hAMPUR = txtAMPUR.Text
                        cboAMPHUR.SelectedValue = txtAMPUR.Text


                    Else
                        txtAMPUR.Text = ""
                    End If

                    If Not IsDBNull(objstr.Tables(0).Rows(0).Item("CHANGWAT")) Then
                        txtCHANGWAT.Text = objstr.Tables(0).Rows(0).Item("CHANGWAT").ToString
                        hCHANGWAT = txtCHANGWAT.Text
                        cboCHANGWAT.SelectedValue = txtCHANGWAT.Text

                    Else
                        txtCHANGWAT.Text = ""
                    End If

                End If

                ' Removing underscores makes a box that holds only mask prompt characters count as
                ' empty, so no lookup runs for it.
                If txtCHANGWAT.Text.Replace("_", "") <> "" Then
                    objstrCHANGWAT = ClsBusiness.LC_Business.SELECT_TABLE("PROVINCE_ID,PROVINCE_NAME ", "l_catm", "GROUP BY PROVINCE_ID,PROVINCE_NAME ")
                    If objstr.Tables(0).Rows.Count > 0 Then
                        With cboCHANGWAT
                            .DataSource = objstrCHANGWAT.Tables(0)
                            .DisplayMember = "PROVINCE_NAME"
                            .ValueMember = "PROVINCE_ID"
                            .SelectedValue = txtCHANGWAT.Text
                        End With
                    End If
                End If
                If txtAMPUR.Text.Replace("_", "") <> "" Then
                    ' Districts are filtered by the province code just loaded, so this step
                    ' depends on txtCHANGWAT being filled first.
                    objstrAMPUR = ClsBusiness.LC_Business.SELECT_TABLE("AMPHUR_ID,AMPHUR_NAME ", "l_catm ", "WHERE PROVINCE_ID = '" & EscapeSql(txtCHANGWAT.Text) & "'  GROUP BY AMPHUR_ID,AMPHUR_NAME ")
                    If objstr.Tables(0).Rows.Count > 0 Then
                        With cboAMPHUR
                            .DataSource = objstrAMPUR.Tables(0)
                            .DisplayMember = "AMPHUR_NAME"
                            .ValueMember = "AMPHUR_ID"
                            .SelectedValue = txtAMPUR.Text
                        End With
                    Else
                        ' Setting DataSource to Nothing before Items.Clear is required, because a
                        ' bound ComboBox does not allow its item list to be cleared.
                        cboAMPHUR.DataSource = Nothing
                        cboAMPHUR.Items.Clear()
                    End If
                End If
                If txtTAMBON.Text.Replace("_", "") <> "" Then
                    ' Subdistricts need both the province and the district code. For province "10"
                    ' and district "01", only rows matching both codes are listed.
                    objstrTambon = ClsBusiness.LC_Business.SELECT_TABLE("TAMBOL_ID,TAMBOL_NAME ", "l_cat", "WHERE PROVINCE_ID = '" & EscapeSql(txtCHANGWAT.Text) & "' AND AMPHUR_ID = '" & EscapeSql(txtAMPUR.Text) & "' GROUP BY TAMBOL_ID,TAMBOL_NAME ")
                    If objstr.Tables(0).Rows.Count > 0 Then
                        With cboTAMBON
                            .DataSource = objstrTambon.Tables(0)
                            .DisplayMember = "TAMBOL_NAME"
                            .ValueMember = "TAMBOL_ID"
                            .SelectedValue = txtTAMBON.Text
                        End With
                    Else
                        cboTAMBON.DataSource = Nothing
                        cboTAMBON.Items.Clear()
                    End If
                End If
                txtPTSTATUS.Select()
            Else

                ' Unchecking also clears the coordinates, so no stale location remains from an
                ' earlier address.
                txtHOUSE.Text = ""
                txtVILLAGE.Text = ""
                txtTAMBON.Text = ""
                txtAMPUR.Text = ""
                txtCHANGWAT.Text = ""
                txtLATITUDE.Text = Nothing
                txtLONGITUDE.Text = Nothing
                txtHOUSE.Select()
            End If
        End With
        ' CheckData runs on both branches, after the fields reach their final state.
        CheckData()
    End Sub

    Private Sub Conntest()
        ' IFNULL makes a missing 506ONLINE setting count as '1', so the connection test runs by
        ' default. The code reads Rows(0) directly, so it expects at least one row in
        ' l_confighcode.
        Dim somountset As DataSet = ClsBusiness.LC_Business.SELECT_TABLE("HNPID,IFNULL(506ONLINE,'1') AS 506ONLINE,IFNULL(WEB506,'') AS WEB506,IFNULL(USERNAME,'') AS USERNAME,IFNULL(PASSWORD,'') AS PASSWORD", "l_confighcode", "")
        ' Only the values "1" and "2" start the connection test. Any other value leaves cmd506 as
        ' it is.
        If somountset.Tables(0).Rows(0).Item("506ONLINE") = "1" Or somountset.Tables(0).Rows(0).Item("506ONLINE") = "2" Then
            Cursor.Current = Cursors.WaitCursor

            Dim rstPortReg As DataSet
            Dim Host As String = ""
            Dim Username As String = ""
            Dim Password As String = ""
            Dim Port As String = ""
            Dim DATABASENAME As String = ""

            ' The connection settings are read from the row whose ROWID is '01'.
            rstPortReg = ClsBusiness.LC_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
            If rstPortReg.Tables(0).Rows.Count > 0 Then
                Host = rstPortReg.Tables(0).Rows(0).Item("HOST")
                Username = rstPortReg.Tables(0).Rows(0).Item("USERNAME")
                Password = rstPortReg.Tables(0).Rows(0).Item("PASSWORD")
                Port = rstPortReg.Tables(0).Rows(0).Item("PORT")
                DATABASENAME = rstPortReg.Tables(0).Rows(0).Item("DATABASENAME")
                ' These shared ClsDataAccess3 settings must be assigned before getDB_Conn_db3 is
                ' called, since that call connects using them.
                ClsDataAccess3.G_DBIPServer3 = Host
                ClsDataAccess3.G_DBPortServer3 = Port
                ClsDataAccess3.G_DBUserName3 = Username
                ClsDataAccess3.G_DBPassword3 = Password
                ClsDataAccess3.G_DBName3 = DATABASENAME

                Try

                    ' A False result and a thrown exception both disable cmd506, so a failed
                    ' connection never leaves the button enabled.
                    If ClsDataAccess3.LC_DataAcc3.getDB_Conn_db3() = True Then
                        cmd506.Enabled = True
                    Else
                        cmd506.Enabled = False
                    End If
                Catch ex As Exception
                    cmd506.Enabled = False
                End Try
                Cursor.Current = Cursors.Default
            Else
                ' With no settings row, the test is skipped and cmd506 is enabled.
                cmd506.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' MySqlHelper.EscapeString escapes quotes and backslashes so the value can sit inside a
    ''' single-quoted SQL literal. Nothing is returned unchanged, and the caller's string
    ''' concatenation then treats it as an empty string.
    ''' </summary>
    Private Shared Function EscapeSql(ByVal value As String) As String
        If value Is Nothing Then
            Return value
        End If
        Return MySqlHelper.EscapeString(value)
    End Function

End Class
