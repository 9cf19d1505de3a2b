Option Explicit On

Imports System.Data

Partial Public Class frmChronicFU 'ข้อมูลคลินิกเรื้อรัง
    Inherits System.Windows.Forms.Form

    Private Sub LabFUdata()
        Cursor.Current = Cursors.WaitCursor
        Dim ds_labfu As DataSet
        ds_labfu = ClsBusiness.Lc_Business.SELECT_TABLE(" a.LAB_CODE,LABFU_CODE ", " l_labprice a JOIN l_lab b ON(a.LABFU_CODE = b.LAB_CODE)  ", " WHERE LABFU_CODE IN('0531002','0531101') ")
        If ds_labfu.Tables(0).Rows.Count > 0 Then
            For I As Integer = 0 To ds_labfu.Tables(0).Rows.Count - 1
                Dim vLabCode As String = ds_labfu.Tables(0).Rows(I).Item("LAB_CODE")
                Dim vLabFUCode As String = ds_labfu.Tables(0).Rows(I).Item("LABFU_CODE")
                Dim ds_lab As DataSet
                ds_lab = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", " m_lab ", " WHERE STATUS_AF = '2' AND LAB_CODE = '" & vLabCode & "' AND IFNULL(LABRESULT,'') <> '' AND PID = '" & pPID & "'")
                If ds_lab.Tables(0).Rows.Count > 0 Then
                    For J As Integer = 0 To ds_lab.Tables(0).Rows.Count - 1
                        Dim vRowID As String = ds_lab.Tables(0).Rows(J).Item("ROWID")
                        Dim vSeq As String = ds_lab.Tables(0).Rows(J).Item("SEQ")
                        Dim vPid As String = ds_lab.Tables(0).Rows(J).Item("PID")
                        Dim vDate As String = ds_lab.Tables(0).Rows(J).Item("DATE_SERV")
                        Dim ds_labchk As DataSet
                        ds_labchk = ClsBusiness.Lc_Business.SELECT_TABLE(" SEQ ", " m_labfu ", " WHERE PID = '" & vPid & "' AND DATE_SERV = '" & vDate & "' AND SEQ = '" & vSeq & "' AND LABTEST = '" & vLabFUCode & "' AND STATUS_AF <> '8' ")
                        If ds_labchk.Tables(0).Rows.Count = 0 Then
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_labfu (HOSPCODE,LABPLACE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,D_UPDATE,USER_REC,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,FILE_ID)", _
                                                            "'" & vHcode & "','" & ds_lab.Tables(0).Rows(J).Item("HOSPCODE") & "','" & ds_lab.Tables(0).Rows(J).Item("PID") & "'" & _
                                                            ",'" & ds_lab.Tables(0).Rows(J).Item("SEQ") & "'" & _
                                                            ",'" & ds_lab.Tables(0).Rows(J).Item("DATE_SERV") & "'" & _
                                                            ",'" & vLabFUCode & "'" & _
                                                            ",'" & ds_lab.Tables(0).Rows(J).Item("LABRESULT") & "'" & _
                                                            ",'" & ds_lab.Tables(0).Rows(J).Item("D_UPDATE") & "'" & _
                                                            ",'" & ds_lab.Tables(0).Rows(J).Item("USER_REC") & "'" & _
                                                            ",'" & ds_lab.Tables(0).Rows(J).Item("PRICE") & "'" & _
                                                            ",'" & ds_lab.Tables(0).Rows(J).Item("COST") & "'" & _
                                                            ",'" & ds_lab.Tables(0).Rows(J).Item("PAYPRICE") & "','07','2','2'")
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_lab ", " STATUS_AF = '1' ", " ROWID = '" & vRowID & "'  ")
                        End If
                    Next
                End If
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cboSmoke2_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSmoke2.SelectionChangeCommitted
        lblSMOKE2.Text = cboSmoke2.SelectedValue
    End Sub

End Class
