' Handles part of a service-visit form: it saves a follow-up appointment for the current patient
' visit, stores typed text in autocomplete lookup tables, and searches the drug price list as a
' drug name is typed. Dates on the form use the Thai Buddhist year, and 543 years are subtracted
' before they are stored. The drug search runs on both key down and key up in the name box.
' Matches go to DisplayDataRx, and the Down arrow moves focus into ListView8. Queries and inserts
' go through the ClsBusiness and ClsBusinessEntity helpers, with text values passed through
' SqlText.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Net.Mail

Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form


    Private Sub cmdAppoint_Click(sender As System.Object, e As System.EventArgs) Handles cmdAppoint.Click

        ' Looks for an appointment already tied to this patient and visit sequence, ignoring rows
        ' whose STATUS_AF is '8'. A new row is inserted only when none is found, so a visit keeps
        ' at most one such appointment.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_appointment", "WHERE PID = '" & SqlText(txtPID.Text) & _
                                                                "' AND SEQ = '" & sSEQ & _
                                                                "' AND STATUS_AF <> '8' ")

        If ds.Tables(0).Rows.Count = 0 Then
            ' The masked date box holds "_" and "/" placeholders even when empty. Stripping them
            ' leaves an empty string only when no digits were typed.
            If txtAPDATE.Text.Replace("_", "").Replace("/", "") = "" Then
                MessageBox.Show("กรุณากำหนดวันนัดหมายบริการก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtAPDATE.Select()
                Exit Sub
            End If

            ' The server date string is split into its first four characters, read as the year,
            ' and the next ten characters. Subtracting 543 turns a Buddhist year such as 2567 into
            ' 2024 for the D_UPDATE stamp.
            Dim StrThisDay As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

            ' The appointment date is parsed, moved back 543 years, and formatted as yyyyMMdd. For
            ' example, a date entered with year 2567 yields a string beginning "2024".
            Dim APDATE As String = CDate(txtAPDATE.Text).AddYears(-543).ToString("yyyyMMdd")

            Dim DATE_SERV As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
            ' The same year shift is done here on the formatted text instead: "25670115" gives
            ' 2567 - 543 = 2024, followed by "0115", which makes "20240115".
            DATE_SERV = CDbl(DATE_SERV.ToString.Substring(0, 4)) - 543 & DATE_SERV.ToString.Substring(4, 4)
            Try

                ' APTYPE, APDIAG and STATUS_AF are written as fixed values ('151', 'Z099', '2').
                ' HOSPCODE and USER_REC come from vHcode and vUSERID. Any exception from the
                ' insert is caught and not reported.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_appointment " & _
                                                            "(HOSPCODE,PID,SEQ," & _
                                                            "CLINIC,DATE_SERV,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", _
                                     "'" & vHcode & "','" & SqlText(txtPID.Text) & "','" & sSEQ & "'," & _
                                     "'" & SqlText(txtCLINIC.Text) & "','" & DATE_SERV & "','" & APDATE & "','" & "151" & "','" & "Z099" & "'," & _
                                     "'" & SqlText(txtPROVIDER.Text) & "','" & StrThisDay & "','" & vUSERID & "','2'")
            Catch ex As Exception

            End Try

        End If

        ' This confirmation also appears when a matching appointment already existed and nothing
        ' was inserted.
        MessageBox.Show("บันทึกการนัดหมายเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Keeps a per-field list of distinct entered texts. For example, a strTable of "Drug" becomes
    ''' the table "at_drug". Empty text is skipped, and a text is inserted into DATA_TEXT only if
    ''' that exact value is not already present.
    ''' </summary>
    Private Sub CheckAutoComplete(ByVal strTable As String, ByVal strTextBox As String)
        strTable = "at_" & strTable.ToLower

        If strTextBox <> "" Then
            Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_DATA(strTable, "WHERE DATA_TEXT = '" & SqlText(strTextBox) & "'")

            If dt.Tables(0).Rows.Count = 0 Then
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(strTable & "(DATA_TEXT)", "'" & SqlText(strTextBox) & "'")
            End If
        End If
    End Sub

    Private Sub txtDNAME_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDNAME.KeyDown
        Dim StrThisDay As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        StrThisDay = CDbl(StrThisDay.ToString.Substring(0, 4)) - 543 & StrThisDay.ToString.Substring(4, 4)
        ' Both branches search l_drugprice joined to d_drug_amount for active drugs (STATUS '1')
        ' whose name starts with the typed text, ordered by name.
        If chkDrugStock.Checked = True Then

            Try

                ' Enter with text refreshes the match list, or clears it when nothing matches.
                ' Enter in an empty box moves on to the dose field and calls SearchDrugDose.
                If e.KeyCode = Keys.Enter Then
                    If txtDNAME.Text.Length > 0 Then
                        ListView8.Visible = True

                        Dim ds As DataSet
                        If dDrugStore = "1" Then
                            ds = ClsBusiness.Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS,UNIT_PACKING", "d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE DNAME LIKE '" & SqlText(txtDNAME.Text) & "%' AND B.STATUS = '1'  ORDER BY DNAME")
                        Else
                            ds = ClsBusiness.Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS,UNIT_PACKING", "d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE DNAME LIKE '" & SqlText(txtDNAME.Text) & "%' AND B.STATUS = '1'  ORDER BY DNAME")
                        End If


                        If ds.Tables(0).Rows.Count > 0 Then
                            DisplayDataRx(ds)
                        Else
                            ListView8.Items.Clear()
                        End If
                    Else
                        'กรณีส่ง enter แล้ว ช่องยา ว่างเปล่า ให้ Focus ช่องขนาดยา

                        txtDose1.Select()
                        SearchDrugDose()
                    End If


                End If
                ' Down arrow moves into the result list and selects its first row. If the list is
                ' empty, Items(0) throws, and the surrounding Try swallows the exception, so
                ' nothing happens.
                If e.KeyCode = Keys.Down Then

                    ListView8.Focus()
                    ListView8.Items(0).Selected = True
                End If


            Catch ex As Exception

            End Try
        Else
            Try

                If e.KeyCode = Keys.Enter Then
                    If txtDNAME.Text.Length > 0 Then
                        ListView8.Visible = True

                        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS,UNIT_PACKING", "d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE DNAME LIKE '" & SqlText(txtDNAME.Text) & "%' AND B.STATUS = '1'  ORDER BY DNAME")
                        If ds.Tables(0).Rows.Count > 0 Then
                            DisplayDataRx(ds)
                        Else
                            ListView8.Items.Clear()
                        End If
                    Else
                        'กรณีส่ง enter แล้ว ช่องยา ว่างเปล่า ให้ Focus ช่องขนาดยา

                        txtDose1.Select()
                        SearchDrugDose()
                    End If

                End If
                If e.KeyCode = Keys.Down Then

                    ListView8.Focus()
                    ListView8.Items(0).Selected = True
                End If


            Catch ex As Exception

            End Try
        End If


    End Sub

    'จับการกด event แต่ละ ตัว
    Private Sub txtDNAME_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDNAME.KeyUp
        Dim StrThisDay As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        StrThisDay = CDbl(StrThisDay.ToString.Substring(0, 4)) - 543 & StrThisDay.ToString.Substring(4, 4)
        If chkDrugStock.Checked = True Then
            Try

                ' Searching on every key release keeps ListView8 in step with each character
                ' typed. Key up of Enter therefore repeats the search that KeyDown already ran.
                If txtDNAME.Text.Length > 0 Then
                    ListView8.Visible = True
                    Dim ds As DataSet
                    If dDrugStore = "1" Then
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS,UNIT_PACKING", "d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE DNAME LIKE '" & SqlText(txtDNAME.Text) & "%' AND B.STATUS = '1'  ORDER BY DNAME")
                    Else
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS,UNIT_PACKING", "d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE DNAME LIKE '" & SqlText(txtDNAME.Text) & "%' AND B.STATUS = '1'  ORDER BY DNAME")
                    End If


                    If ds.Tables(0).Rows.Count > 0 Then
                        DisplayDataRx(ds)
                    Else
                        ListView8.Items.Clear()
                    End If
                End If

            Catch ex As Exception

            End Try


        Else

            Try

                If txtDNAME.Text.Length > 0 Then
                    ListView8.Visible = True

                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS,UNIT_PACKING", "d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE DNAME LIKE '" & SqlText(txtDNAME.Text) & "%' AND B.STATUS = '1'  ORDER BY DNAME")
                    If ds.Tables(0).Rows.Count > 0 Then
                        DisplayDataRx(ds)
                    Else
                        ListView8.Items.Clear()
                    End If
                End If
                ' Only this branch handles the Down arrow on key up. With chkDrugStock checked,
                ' the Down arrow is handled in KeyDown alone.
                If e.KeyCode = Keys.Down Then

                    ListView8.Focus()
                    ListView8.Items(0).Selected = True
                End If


            Catch ex As Exception

            End Try
        End If

    End Sub

End Class
