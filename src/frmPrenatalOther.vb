' Lists prenatal records that other units hold on the shared server for women registered here, and
' copies the ticked ones into the local database. Load builds the columns and keeps import off.
' Shown reads the connection settings, runs the query and fills the list, keeping each source row
' in its item's Tag. cmdImport_Click reads those Tags back, so it relies on Shown having filled
' the list.
Imports MySql.Data.MySqlClient

''' <summary>
''' Prenatal records (m_prenatal) that other units keep on the shared MyData server (settings row
''' '01' of l_config_mypcu_pro) for women registered here. With proCID set only that woman's
''' pregnancy vPrenatalGravida is listed. Ticked rows are copied into the local m_prenatal of the
''' matching person when that pregnancy has no record here yet.
''' </summary>
Public Class frmPrenatalOther
    ''' <summary>
    ''' The order of Cols sets both the SELECT list and the list columns; index 0 (HOSPCODE) becomes
    ''' the item text and the rest become subitems.
    ''' </summary>
    Private Shared ReadOnly Cols As String() = {"HOSPCODE", "CID", "GRAVIDA", "LMP", "EDC", "VDRL_RESULT", "HB_RESULT", "HIV_RESULT", "DATE_HCT", "HCT_RESULT", "THALASSEMIA"}

    Private Sub frmPrenatalOther_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each c As String In Cols
            ' HOSPCODE gets 220 pixels, CID 120, and every other column 70.
            ListView1.Columns.Add(c, If(c = "HOSPCODE", 220, If(c = "CID", 120, 70)), HorizontalAlignment.Center)
        Next
        cmdImport.Enabled = False
    End Sub

    Private Sub frmPrenatalOther_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If ds.Tables(0).Rows.Count = 0 Then
            lblCount.Text = "ยังไม่ได้กำหนดการเชื่อมต่อ MyData"
            Exit Sub
        End If
        Dim cfg As DataRow = ds.Tables(0).Rows(0)
        ' Join gives "A.HOSPCODE,A.CID,…", and Replace turns A.CID into B.CID, so the CID comes
        ' from the joined m_person row. Rows from this unit (@p0) are left out, and only CIDs also
        ' registered here are kept.
        Dim sql As String = "SELECT A." & String.Join(",A.", Cols).Replace("A.CID", "B.CID") & " FROM m_prenatal A JOIN m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID) " & _
                            "WHERE A.HOSPCODE <> @p0 AND B.CID IN(SELECT CID FROM m_person WHERE HOSPCODE = @p0)"
        ' @p1 and @p2 are always added below, but the SQL uses them only when proCID is set.
        If proCID <> "" Then sql = sql & " AND B.CID = @p1 AND A.GRAVIDA = @p2"
        Dim dt As New DataTable
        Try
            Using conn As New MySqlConnection("server=" & cfg("HOST") & ";port=" & cfg("PORT") & ";user id=" & cfg("USERNAME") & ";password=" & cfg("PASSWORD") & ";database=" & cfg("DATABASENAME") & ";charset=utf8")
                Dim cmd As New MySqlCommand(sql & " ORDER BY B.CID,A.GRAVIDA", conn)
                cmd.Parameters.AddWithValue("@p0", vHcode)
                ' Prefixing "" turns a Nothing value into an empty string.
                cmd.Parameters.AddWithValue("@p1", "" & proCID)
                cmd.Parameters.AddWithValue("@p2", "" & vPrenatalGravida)
                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
        Catch ex As Exception
            lblCount.Text = "ไม่สามารถเชื่อมต่อ MyData ได้ : " & ex.Message
            Cursor.Current = Cursors.Default
            Exit Sub
        End Try
        For Each r As DataRow In dt.Rows
            ' The hospital name is looked up once for each row.
            Dim item As ListViewItem = ListView1.Items.Add(r("HOSPCODE").ToString & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(r("HOSPCODE").ToString))
            item.Tag = r
            For i As Integer = 1 To Cols.Length - 1
                item.SubItems.Add(r(Cols(i)).ToString)
            Next
        Next
        lblCount.Text = "จำนวน " & dt.Rows.Count.ToString("#,##0") & " รายการ"
        cmdImport.Enabled = dt.Rows.Count > 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click
        Dim n As Integer = 0
        For Each item As ListViewItem In ListView1.CheckedItems
            Dim r As DataRow = CType(item.Tag, DataRow)
            ' Local CIDs are stored encoded, so the remote CID is encoded before the match. The
            ' first person not marked '8' is used, and a CID with no match is skipped.
            Dim dtP As DataTable = DialogQuery("SELECT PID FROM m_person WHERE CID = @p0 AND STATUS_AF <> '8'", ModEnCrypt.Encode(r("CID").ToString))
            If dtP.Rows.Count = 0 Then Continue For
            Dim pid As String = dtP.Rows(0)("PID").ToString
            ' A pregnancy already recorded here is skipped, so two ticked rows for the same CID
            ' and GRAVIDA insert only once.
            If DialogQuery("SELECT ROWID FROM m_prenatal WHERE PID = @p0 AND GRAVIDA = @p1 AND STATUS_AF <> '8'", pid, r("GRAVIDA")).Rows.Count > 0 Then Continue For
            ' The row is saved under this unit's HOSPCODE, the local PID and the current user and
            ' provider, with STATUS_AF '2'.
            DialogExec("INSERT INTO m_prenatal (HOSPCODE,PID,GRAVIDA,LMP,EDC,VDRL_RESULT,HB_RESULT,HIV_RESULT,DATE_HCT,HCT_RESULT,THALASSEMIA,D_UPDATE,USER_REC,STATUS_AF,PROVIDER) " & _
                       "VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,'2',@p13)", _
                       vHcode, pid, r("GRAVIDA"), r("LMP"), r("EDC"), r("VDRL_RESULT"), r("HB_RESULT"), r("HIV_RESULT"), r("DATE_HCT"), r("HCT_RESULT"), r("THALASSEMIA"), DialogNow(), vUSERID, vPROVIDER_ID)
            ' n counts only inserted rows, so skipped rows do not appear in the message.
            n += 1
        Next
        MessageBox.Show("นำเข้าข้อมูล " & n & " รายการเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub
End Class
