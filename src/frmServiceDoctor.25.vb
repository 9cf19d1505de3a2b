' Lets the user pick a drug and loads its details into this doctor form, either from a stock
' withdrawal (when chkDrugStock is checked) or from the active price list. The handler reads the
' selection from shared variables after the picker dialog closes. It fills the visible fields and
' the tmp* values that other code on the form uses, then calls SearchDrugDose.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient

Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing becomes an empty string so the WHERE concatenation still works; other values go
    ''' through MySqlHelper.EscapeString for use inside single-quoted MySQL literals.
    ''' </summary>
    Private Shared Function EscapeDrugSqlValue(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(value)
    End Function

    Private Sub cmdDrugSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrugSearch.Click
        ' ShowDialog blocks until the picker closes. After that, sDRUG_CODE (and dLotNo and
        ' dWithdrawNo in stock mode) is expected to hold the choice. An empty code skips
        ' everything.
        Dim O As New frmDrugSelect
        O.ShowDialog()

        ' In stock mode the row is one withdrawal of one lot, so the price comes from UNIT_PRICE
        ' and UNIT_COST, and the unit label from SUB_UNIT.
        If chkDrugStock.Checked = True Then
            If sDRUG_CODE <> "" Then
                tmpDIDSTD = sDRUG_CODE
                Dim drsR1 As DataSet
                drsR1 = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,CHARGEITEM,UNIT_PRICE,UNIT_COST,AMOUNT_DEFAULT,AMOUNT_ALL,UNIT_PACKING,A.UNIT,SUB_UNIT,STATUS,LOT_NO,DATE_EXPIRED,IFNULL(A.USED,'0') AS DRUGUSED,IFNULL(WITHDRAW_NO,'') AS WITHDRAW_NO ", "d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD)", " WHERE DIDSTD = '" & EscapeDrugSqlValue(sDRUG_CODE) & "' AND LOT_NO = '" & EscapeDrugSqlValue(dLotNo) & "' AND WITHDRAW_NO = '" & EscapeDrugSqlValue(dWithdrawNo) & "'  ORDER BY DNAME")
                ' With no matching row, only tmpDIDSTD changes; the other fields keep their
                ' earlier values.
                If drsR1.Tables(0).Rows.Count > 0 Then
                    tmpCHARGEITEM = drsR1.Tables(0).Rows(0).Item("CHARGEITEM").ToString
                    txtDNAME.Text = drsR1.Tables(0).Rows(0).Item("DNAME").ToString
                    txtDrugAMOUNT.Text = drsR1.Tables(0).Rows(0).Item("AMOUNT_DEFAULT").ToString
                    lblUnit.Text = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(drsR1.Tables(0).Rows(0).Item("SUB_UNIT").ToString)
                    tmpDRUGPRICE = drsR1.Tables(0).Rows(0).Item("UNIT_PRICE").ToString
                    tmpDRUGCOST = drsR1.Tables(0).Rows(0).Item("UNIT_COST").ToString
                    tmpDIDSTD = drsR1.Tables(0).Rows(0).Item("DIDSTD").ToString
                    tmpUNIT = drsR1.Tables(0).Rows(0).Item("UNIT").ToString
                    tmpLOT_NO = drsR1.Tables(0).Rows(0).Item("LOT_NO").ToString
                    tmpWITHDRAW_NO = drsR1.Tables(0).Rows(0).Item("WITHDRAW_NO").ToString
                End If
                txtDose1.Select()
                SearchDrugDose()
            End If
        Else
            If sDRUG_CODE <> "" Then
                tmpDIDSTD = sDRUG_CODE
                Dim drsR As DataSet
                ' Only entries with STATUS '1' qualify here. tmpLOT_NO and tmpWITHDRAW_NO are left
                ' as they were.
                drsR = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,CHARGEITEM,DRUGPRICE,DRUGCOST,AMOUNT_DEFAULT,UNIT_PACKING,UNIT,STATUS", "l_drugprice", " WHERE DIDSTD = '" & EscapeDrugSqlValue(sDRUG_CODE) & "' AND STATUS = '1' ORDER BY DNAME")
                If drsR.Tables(0).Rows.Count > 0 Then
                    tmpCHARGEITEM = drsR.Tables(0).Rows(0).Item("CHARGEITEM").ToString
                    txtDNAME.Text = drsR.Tables(0).Rows(0).Item("DNAME").ToString
                    txtDrugAMOUNT.Text = drsR.Tables(0).Rows(0).Item("AMOUNT_DEFAULT").ToString
                    lblUnit.Text = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(drsR.Tables(0).Rows(0).Item("UNIT").ToString)
                    tmpDRUGPRICE = drsR.Tables(0).Rows(0).Item("DRUGPRICE").ToString
                    tmpDRUGCOST = drsR.Tables(0).Rows(0).Item("DRUGCOST").ToString
                    tmpDIDSTD = drsR.Tables(0).Rows(0).Item("DIDSTD").ToString
                    tmpUNIT = drsR.Tables(0).Rows(0).Item("UNIT").ToString
                End If
                SearchDrugDose()
                txtDose1.Select()
                SearchDrugDose()
            End If
        End If
    End Sub

End Class
