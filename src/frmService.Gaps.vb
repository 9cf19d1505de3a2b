' Holds two routines of the visit form. CutStock gives the visit's drug lines a lot and withdrawal
' number from d_drug_withdraw and counts their amounts as used there. SavePicture stores the
' person's photo. CutStock handles one unlotted m_drug_opd line per pass and stamps a lot on it,
' so the next query finds the next such line.
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigns the drug lines of this visit that have no lot yet to the withdrawn stock
    ''' (d_drug_withdraw), newest withdrawal first, splitting a line over a second lot when one lot
    ''' does not hold enough. The same routine as in frmServiceDoctor2.
    ''' </summary>
    Private Sub CutStock(ByVal strDID As String, ByVal strAmount As Integer, ByVal strSEQ As String)
        ' cutAmount starts at the requested amount and drops by each handled line's AMOUNT, so for
        ' 20 requested and two lines of 10 the loop runs twice.
        Dim cutAmount As Integer = strAmount
        Dim iRow As Integer
        Dim MAXAMOUNT As Integer
        Dim WITHDRAW_NO_OLD As String

        While cutAmount > 0
            ' Each pass takes the newest line of this drug and visit SEQ that has no lot yet and
            ' is not STATUS_AF '8'; LIMIT 1 keeps it to one line.
            Dim IsD_Drug_OPD As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" ROWID,AMOUNT,SEQ ", " m_drug_opd ", " WHERE DIDSTD = '" & strDID & "' AND SEQ = '" & strSEQ & "' AND STATUS_AF <> '8' AND IFNULL(LOT_NO,'') ='' ORDER BY DATE_SERV DESC,SEQ DESC LIMIT 1")
            Dim OldAmount As Integer = 0
            Dim OLDROWID As String

            Dim chkUsed As Integer
            Dim chkRowID As Integer
            If IsD_Drug_OPD.Tables(0).Rows.Count > 0 Then
                ' iRow is never assigned, so every lookup reads row 0, the first row of its query.
                OldAmount = CInt(IsD_Drug_OPD.Tables(0).Rows(iRow).Item("AMOUNT"))
                OLDROWID = IsD_Drug_OPD.Tables(0).Rows(iRow).Item("ROWID")
                ' Candidate lots are those whose remaining stock (AMOUNT_ALL less USED and the
                ' expired amount) is at least the line's amount. They are ordered by newest
                ' withdrawal date first, then earliest expiry, then ROWID.
                Dim IsDataAll As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" A.ROWID,LOT_NO,UNIT_COST,UNIT_PRICE,A.WITHDRAW_NO,SUB_UNIT,AMOUNT_ALL - (USED + (IFNULL(EXPIRED_AMOUNT,0))) AS USEDTOTAL,IFNULL(REAL_USED,0)+0 AS REAL_USED ", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE  DRUG_ID  = '" & strDID & "' AND  AMOUNT_ALL - (USED + (IFNULL(EXPIRED_AMOUNT,0))) >= " & OldAmount & " ORDER BY B.DATE_OUT DESC,DATE_EXPIRED,A.ROWID")
                If IsDataAll.Tables(0).Rows.Count > 0 Then
                    MAXAMOUNT = CInt(IsDataAll.Tables(0).Rows(iRow).Item("USEDTOTAL"))
                    WITHDRAW_NO_OLD = IsDataAll.Tables(0).Rows(iRow).Item("ROWID")
                    chkUsed = CInt(IsDataAll.Tables(0).Rows(iRow).Item("REAL_USED"))
                    chkRowID = CInt(IsDataAll.Tables(0).Rows(iRow).Item("ROWID"))
                    ' When the lot holds the whole line, the line gets the lot and withdrawal
                    ' number, and the lot's USED and REAL_USED rise by the amount. For example, a
                    ' line of 10 on a lot with REAL_USED 5 leaves REAL_USED at 15.
                    If MAXAMOUNT >= OldAmount Then
                        chkUsed = chkUsed + OldAmount
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " LOT_NO = '" & IsDataAll.Tables(0).Rows(iRow).Item("LOT_NO") & "', WITHDRAW_NO = '" & IsDataAll.Tables(0).Rows(iRow).Item("WITHDRAW_NO") & "'", " ROWID = '" & OLDROWID & "'")
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED + " & OldAmount & ",REAL_USED = " & chkUsed & "", " ROWID = '" & chkRowID & "'")

                    Else
                        ' Otherwise the line is cut to what the lot holds and the rest goes to a
                        ' second lot; a line of 10 on a lot holding 6 keeps 6 there and leaves a
                        ' newAmount of 4.
                        Dim newAmount As Integer = OldAmount - MAXAMOUNT
                        chkUsed = chkUsed + MAXAMOUNT
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", "AMOUNT = '" & MAXAMOUNT & "', LOT_NO = '" & IsDataAll.Tables(0).Rows(iRow).Item("LOT_NO") & "', WITHDRAW_NO = '" & IsDataAll.Tables(0).Rows(iRow).Item("WITHDRAW_NO") & "'", " ROWID = '" & OLDROWID & "'")
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED + " & MAXAMOUNT & ",REAL_USED = " & chkUsed & "", " ROWID = '" & chkRowID & "'")

                        ' The second lot must hold at least the remainder and is chosen in the
                        ' same order as the first.
                        Dim IsDataAll2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" A.ROWID,LOT_NO,UNIT_COST,UNIT_PRICE,A.WITHDRAW_NO,SUB_UNIT,AMOUNT_ALL - (USED + (IFNULL(EXPIRED_AMOUNT,0))) AS USEDTOTAL,REAL_USED ", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE  DRUG_ID  = '" & strDID & "' AND AMOUNT_ALL - (USED + (IFNULL(EXPIRED_AMOUNT,0))) >=  " & newAmount & "  ORDER BY B.DATE_OUT DESC,DATE_EXPIRED,A.ROWID")

                        Dim used2 As Integer
                        Dim LOT_NO2 As String
                        Dim WITHDRAW_NO2 As String
                        Dim chkUsed2 As Integer
                        Dim chkRowID2 As Integer
                        If IsDataAll2.Tables(0).Rows.Count > 0 Then
                            used2 = CInt(IsDataAll2.Tables(0).Rows(iRow).Item("USEDTOTAL"))
                            LOT_NO2 = IsDataAll2.Tables(0).Rows(iRow).Item("LOT_NO")
                            WITHDRAW_NO2 = IsDataAll2.Tables(0).Rows(iRow).Item("WITHDRAW_NO")
                            chkUsed2 = CInt(IsDataAll2.Tables(0).Rows(iRow).Item("REAL_USED"))
                            chkRowID2 = CInt(IsDataAll2.Tables(0).Rows(iRow).Item("ROWID"))
                            chkUsed2 = chkUsed2 + newAmount
                            ' INSERT ... SELECT copies the original line with only the amount, lot
                            ' and withdrawal number replaced, so the visit gets a second line for
                            ' the remainder.
                            Call ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL("INSERT INTO m_drug_opd(HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,PAYPRICE,CHARGEITEM,CODE_ID,DRUGID,FILE_ID,DRUG_DOSE,LOT_NO,WITHDRAW_NO) SELECT HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,'" & newAmount & "',UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,PAYPRICE,CHARGEITEM,CODE_ID,DRUGID,FILE_ID,DRUG_DOSE,'" & LOT_NO2 & "','" & WITHDRAW_NO2 & "' FROM m_drug_opd WHERE ROWID = '" & OLDROWID & "' ")
                            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED + " & newAmount & ",REAL_USED = " & chkUsed2 & "", " ROWID = '" & chkRowID2 & "'")

                        End If
                    End If
                End If
            Else
                ' No unlotted line is left, so cutAmount becomes 0; with OldAmount still 0, the
                ' loop ends.
                cutAmount = 0
            End If
            cutAmount = cutAmount - OldAmount
        End While

    End Sub

    ''' <summary>Stores the photo in PictureBox1 under the CID in m_image_person, where ShowImage reads it.</summary>
    Private Sub SavePicture()
        Dim b As Byte()
        Using ms As New System.IO.MemoryStream
            ' PictureBox1 must hold an image, and it is encoded as JPEG bytes before any database
            ' call.
            PictureBox1.Image.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
            b = ms.ToArray
        End Using
        ' Deleting and then inserting keeps one photo row per CID, so a new save replaces the old
        ' photo.
        DialogExec("DELETE FROM m_image_person WHERE CID = @p0", txtCID.Text)
        DialogExec("INSERT INTO m_image_person (IMG,CID) VALUES(@p0,@p1)", b, txtCID.Text)
    End Sub

End Class
