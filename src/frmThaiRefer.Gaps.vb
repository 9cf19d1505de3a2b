Partial Public Class frmThaiRefer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the referral numbers: Refer_ID, the next refer_no of this unit on the Thai Refer
    ''' server (unit code, Christian year and a running number), and Refer_ID2, the visit's own
    ''' referral number (its SEQ), which the user may change in txtReferno.
    ''' </summary>
    Private Sub ReferID()
        Dim vYear As String = Date.Now.ToString("yyyy", Globalization.CultureInfo.InvariantCulture)
        Dim vPrefix As String = vHcode & "-" & vYear & "-"
        Dim vNo As Integer = 1
        Try
            Dim dt As DataTable = ClsDataAccess.Query(ClsDataAccess4.Conn(), "SELECT refer_no FROM referout WHERE refer_no LIKE @p0 ORDER BY refer_no DESC LIMIT 1", vPrefix & "%").Tables(0)
            If dt.Rows.Count > 0 Then vNo = CInt(Val(dt.Rows(0)("refer_no").ToString.Substring(vPrefix.Length))) + 1
        Catch ex As Exception
        End Try
        Refer_ID = vPrefix & vNo.ToString("000000")
        Refer_ID2 = sSEQ
    End Sub

    ''' <summary>Reads the visit sSEQ: chief complaint, date, vital signs, referral hospital and the provider.</summary>
    Private Sub SearchService()
        Dim dt As DataTable = DialogQuery("SELECT DATE_SERV,CHIEFCOMP,BTEMP,SBP,DBP,PR,RR,REFEROUTHOSP FROM m_service WHERE SEQ = @p0 AND STATUS_AF <> '8'", sSEQ)
        If dt.Rows.Count > 0 Then
            Dim r As DataRow = dt.Rows(0)
            tmpcc = r("CHIEFCOMP").ToString
            Dim d As Date
            If Date.TryParseExact(r("DATE_SERV").ToString, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then
                tmpvnvst_date = d.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture) & " 00:00:00"
            End If
            txtBTEMP.Text = r("BTEMP").ToString
            txtPR.Text = r("PR").ToString
            txtRR.Text = r("RR").ToString
            txtBP.Text = r("SBP").ToString & "/" & r("DBP").ToString
            tmprefer_hospcode = r("REFEROUTHOSP").ToString
        End If
        tmpdoctor_id = vPROVIDER_ID
        tmpdoctor_name = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(vPROVIDER_ID)
    End Sub

    ''' <summary>Fills ListView1 (ticked to send their drugs) with the person's visits that have drug lines.</summary>
    Private Sub SearchDrug()
        FillVisits(ListView1, "m_drug_opd")
    End Sub

    ''' <summary>Fills ListView3 (ticked to send their procedures) with the person's visits that have procedures.</summary>
    Private Sub SearchProced()
        FillVisits(ListView3, "m_procedure_opd")
    End Sub

    ' One line per visit of pPID in the table: SEQ as the item (read back by the clicks and the send), the date beside it.
    Private Sub FillVisits(ByVal lv As ListView, ByVal table As String)
        Dim dt As DataTable = DialogQuery("SELECT SEQ,MAX(DATE_SERV) AS DATE_SERV FROM " & table & " WHERE PID = @p0 AND STATUS_AF <> '8' GROUP BY SEQ ORDER BY DATE_SERV DESC", pPID)
        lv.Items.Clear()
        For Each r As DataRow In dt.Rows
            Dim item As ListViewItem = lv.Items.Add(r("SEQ").ToString)
            item.SubItems.Add(Thaidate(r("DATE_SERV")))
            item.Checked = (r("SEQ").ToString = sSEQ)
        Next
    End Sub

    ''' <summary>The person's house address: house number, village and the area codes.</summary>
    Private Sub SearchAddress()
        Dim dt As DataTable = DialogQuery("SELECT B.HOUSE,B.VILLAGE,B.TAMBON,B.AMPUR,B.CHANGWAT FROM m_person A JOIN m_home B ON(A.HID = B.HID) WHERE A.PID = @p0", pPID)
        If dt.Rows.Count > 0 Then
            tmpaddrpart = dt.Rows(0)("HOUSE").ToString
            tmpmoopart = dt.Rows(0)("VILLAGE").ToString
            tmptmbpart = dt.Rows(0)("TAMBON").ToString
            tmpamppart = dt.Rows(0)("AMPUR").ToString
            tmpchwpart = dt.Rows(0)("CHANGWAT").ToString
        End If
    End Sub

    ''' <summary>The person's active insurance card: its number and main and sub units.</summary>
    Private Sub SearchCard()
        Dim dt As DataTable = DialogQuery("SELECT INSID,MAIN,SUB FROM m_card WHERE PID = @p0 AND STATUS_AF <> '8' ORDER BY D_UPDATE DESC", pPID)
        If dt.Rows.Count > 0 Then
            tmppttypeno = dt.Rows(0)("INSID").ToString
            tmphospmain = dt.Rows(0)("MAIN").ToString
            tmphospsub = dt.Rows(0)("SUB").ToString
        End If
    End Sub

    ''' <summary>The diagnoses of the visit, sent as referout_diag rows.</summary>
    Private Sub SearchDiag()
        dsDx = New DataSet
        dsDx.Tables.Add(DialogQuery("SELECT DIAGCODE,DIAGTYPE FROM m_diagnosis_opd WHERE SEQ = @p0 AND STATUS_AF <> '8' ORDER BY DIAGTYPE", sSEQ))
    End Sub

    ''' <summary>The drugs the person is allergic to, joined with commas.</summary>
    Private Sub SearchDrugAllergy()
        tmpDrugAllergy = ""
        For Each r As DataRow In DialogQuery("SELECT DNAME FROM m_drugallergy WHERE PID = @p0 AND STATUS_AF <> '8'", pPID).Rows
            If tmpDrugAllergy = "" Then
                tmpDrugAllergy = r("DNAME").ToString
            Else
                tmpDrugAllergy = tmpDrugAllergy & "," & r("DNAME").ToString
            End If
        Next
    End Sub

End Class
