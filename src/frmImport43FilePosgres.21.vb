' Imports vaccination records for EPI2 from a PostgreSQL source over ODBC into the local m_epi
' table. The method chooses a date window, builds a SELECT from fragments stored in
' l_script_43_p3, and fills a DataSet. It then merges each fetched row by CID, VACCINETYPE and
' DATE_SERV, and updates a counter label and progress bar as it goes.
Imports wc = WebCam_Capture
Imports System.Data.Odbc
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    Private Sub EPI2()
        Cursor.Current = Cursors.WaitCursor

        Dim tmp1 As String
        Dim tmp2 As String
        Dim tmp3 As String
        Dim tmp4 As String
        Dim Item_OK As Integer = 0
        Dim cc As String = ""
        Dim ee As String = tmpUpdateTime
        Dim ds5 As DataSet
        ' The lower bound is the newest D_UPDATE among rows tagged FILE_ID '0' and TYPE_IMPORT
        ' '2', which are the tags this method writes. Its first eight characters are read as
        ' yyyyMMdd and turned into yyyy-MM-dd.
        ds5 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_epi ", " WHERE IFNULL(FILE_ID,'') = '0' AND TYPE_IMPORT = '2' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If ds5.Tables(0).Rows.Count > 0 Then
            cc = ds5.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) _
            & "-" & ds5.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) _
            & "-" & ds5.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' With no earlier import, a run of zeros serves as the lower bound.
            cc = "00000000000000"
        End If
        tmp1 = ""
        tmp2 = ""
        tmp3 = ""
        tmp4 = ""
        Dim ds_file As DataSet
        ' SQL1 supplies the column list, SQl2 the FROM source, SQl3 a trailing clause (empty when
        ' null), and D_UPDATE the column expression filtered on. With no EPI2 row, all four stay
        ' empty.
        ds_file = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'EPI2' ")
        If ds_file.Tables(0).Rows.Count > 0 Then
            tmp1 = ds_file.Tables(0).Rows(0)("SQL1")
            tmp2 = ds_file.Tables(0).Rows(0)("SQl2")
            tmp3 = ds_file.Tables(0).Rows(0)("SQl3")
            tmp4 = ds_file.Tables(0).Rows(0)("D_UPDATE")

        End If
        ' When checked, the pickers replace both bounds; otherwise the upper bound is
        ' tmpUpdateTime. The picker year has 543 subtracted, so a year shown as N is sent as
        ' N-543.
        If chkDate.Checked = True Then
            cc = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            ee = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If
        Dim SSsql As String
        Dim DbConn As OdbcConnection
        Dim DbAd As OdbcDataAdapter
        Dim Ds As DataSet
        Dim DsePis As DataSet
        Dim Str_dsn As String
        DbConn = New OdbcConnection
        Ds = New DataSet
        Str_dsn = _
 "Dsn=PG" _
& ";database=" & txtDatabaseName.Text _
& ";server=" & txtHost.Text _
& ";port=" & txtPort.Text _
& ";uid=" & txtUserID.Text _
& ";pwd=" & txtPassword.Text & ""


        SSsql = ""
        ' The window is half-open: rows at the lower bound are included, rows at the upper bound
        ' are not.
        SSsql = "SELECT " & tmp1 & " FROM " & tmp2 & " WHERE (" & tmp4 & ") >= '" & cc & "' AND (" & tmp4 & ") < '" & ee & "' " & tmp3 & " "

        With DbConn
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = Str_dsn
            .Open()
        End With
        DbAd = New OdbcDataAdapter(SSsql, Str_dsn)
        DbAd.Fill(Ds)
        DbConn.Close()

        If Ds.Tables(0).Rows.Count > 0 Then
            For f = 0 To Ds.Tables(0).Rows.Count - 1
                Dim ff262 As Object = Ds.Tables(0).Rows(f)("CID")
                Dim ff3 As Object = Ds.Tables(0).Rows(f)("VACCINETYPE")

                Dim ee1 As Object = Ds.Tables(0).Rows(f)("DATE_SERV")
                Dim ee3 As Object = Ds.Tables(0).Rows(f)("D_UPDATE")
                ' CID, VACCINETYPE and DATE_SERV together identify an existing local record.
                DsePis = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", "m_epi", " WHERE CID = '" & ff262 & "' AND VACCINETYPE = '" & ff3 & "' AND DATE_SERV = '" & ee1 & "' ")
                If DsePis.Tables(0).Rows.Count > 0 Then
                    ' A stored row is replaced only when its D_UPDATE is older than the source's.
                    ' An equal or newer stored row is left as is, yet the loop still counts it as
                    ' imported.
                    If DsePis.Tables(0).Rows(0)("D_UPDATE") < ee3 Then
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_epi", " WHERE CID = '" & ff262 & "' AND VACCINETYPE = '" & ff3 & "' AND DATE_SERV = '" & ee1 & "' ")
                        ' The fixed values set STATUS_AF '2', MYDATA '3', FILE_ID '0' and
                        ' TYPE_IMPORT '2'. The last two make this row eligible for the lower-bound
                        ' lookup on the next run.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID,TYPE_IMPORT)", "'" & vHcode & "','" & Ds.Tables(0).Rows(f)("PID") & "'," & "'" & Ds.Tables(0).Rows(f)("SEQ") & "'," & "'" & Ds.Tables(0).Rows(f)("DATE_SERV") & "'," & "'" & Ds.Tables(0).Rows(f)("VACCINETYPE") & "'," & "'" & Ds.Tables(0).Rows(f)("VACCINEPLACE") & "'," & "'" & Ds.Tables(0).Rows(f)("PROVIDER") & "'," & "'" & Ds.Tables(0).Rows(f)("D_UPDATE") & "'," & "'" & Ds.Tables(0).Rows(f)("CID") & "'," & "'" & vUSERID & "'," & "'2'," & "'3','0','2' " & "")
                    End If
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID,TYPE_IMPORT)", "'" & vHcode & "','" & Ds.Tables(0).Rows(f)("PID") & "'," & "'" & Ds.Tables(0).Rows(f)("SEQ") & "'," & "'" & Ds.Tables(0).Rows(f)("DATE_SERV") & "'," & "'" & Ds.Tables(0).Rows(f)("VACCINETYPE") & "'," & "'" & Ds.Tables(0).Rows(f)("VACCINEPLACE") & "'," & "'" & Ds.Tables(0).Rows(f)("PROVIDER") & "'," & "'" & Ds.Tables(0).Rows(f)("D_UPDATE") & "'," & "'" & Ds.Tables(0).Rows(f)("CID") & "'," & "'" & vUSERID & "'," & "'2'," & "'3','0','2' " & "")
                End If
                ' Item_OK counts every fetched row, whether or not it was written.
                Item_OK = Item_OK + 1
                Me.Label8.Text = "นำเข้าได้ " & Item_OK & " รายการ"
                Me.Label8.Refresh()
                ' The bar shows the share of rows processed. With 4 rows, f = 0 gives 25 and f = 3
                ' gives 100.
                ProgressBar1.Value = ((f + 1) * 100) / Ds.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If

        ' The wait cursor set at the start is restored only when the method finishes without an
        ' exception.
        Cursor.Current = Cursors.Default

    End Sub

End Class
