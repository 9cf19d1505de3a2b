' Fills two list views on the service form from the first table of a DataSet, one with lab orders
' and one with other service charges, then totals each list's price column into a text box. Each
' table row becomes one list item, and its subitem columns are added in a fixed order. Null price,
' pay price and cost fields show as "0.00", and code-to-name lookups go through Lc_Business. Both
' routines show the wait cursor while they work. On any exception they show the message and return
' before the total is computed.
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.Net.Dns
Imports System.Drawing
Imports System.Drawing.Color
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging

Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column positions are fixed by the order of the Add calls: code at 0, name at 1 and price at
    ''' 2. The total at the end reads SubItems(2), so adding a column ahead of the price would
    ''' change what gets summed.
    ''' </summary>
    Private Sub DisplayDataView9(ByVal ds As DataSet)
        Dim strFields() As String = Nothing
        Dim txt As String
        ' Must import System.Windows.Forms in order to use the Cursor
        Cursor.Current = Cursors.WaitCursor
        Try
            With ds.Tables(0)
                ListView9.Items.Clear()
                ' BeginUpdate stops the list from repainting for each added item until EndUpdate
                ' after the loop.
                ListView9.BeginUpdate()
                For index As Integer = 0 To .Rows.Count - 1
                    Dim drv As DataRow = .Rows(index)
                    Dim itmx As ListViewItem
                    txt = ""

                    If Not IsDBNull(drv("LAB_CODE")) Then
                        itmx = ListView9.Items.Add(drv("LAB_CODE"))
                        itmx.SubItems.Add(Lc_Business.SELECT_NAME_LAB(drv("LAB_CODE")))
                    Else
                        itmx = ListView9.Items.Add("-")
                        itmx.SubItems.Add("-")
                    End If


                    '---------------------------------------LABUPDATE
                    If Not IsDBNull(drv("PRICE")) Then
                        ' A null or empty price becomes "0.00", so column 2 always holds text that
                        ' the summing loop can convert to a number.
                        If drv("PRICE") <> "" Then
                            itmx.SubItems.Add(drv("PRICE"))
                        Else
                            itmx.SubItems.Add("0.00")
                        End If

                    Else
                        itmx.SubItems.Add("0.00")
                    End If

                    If Not IsDBNull(drv("PAYPRICE")) Then
                        If drv("PAYPRICE") <> "" Then
                            itmx.SubItems.Add(drv("PAYPRICE"))
                        Else
                            itmx.SubItems.Add("0.00")
                        End If
                    Else
                        itmx.SubItems.Add("0.00")
                    End If

                    If Not IsDBNull(drv("COST")) Then
                        If drv("COST") <> "" Then
                            itmx.SubItems.Add(drv("COST"))
                        Else
                            itmx.SubItems.Add("0.00")
                        End If
                    Else
                        itmx.SubItems.Add("0.00")
                    End If

                    ' The raw LABRESULT value goes in one column here. The next block adds a
                    ' second, display form of the same result.
                    If Not IsDBNull(drv("LABRESULT")) Then
                        itmx.SubItems.Add(drv("LABRESULT"))
                    Else
                        itmx.SubItems.Add("")
                    End If

                    ' This checks whether the lab code has any entries in l_lab_result.
                    ' Backslashes and single quotes are doubled before the code goes inside the
                    ' quoted WHERE literal, so O'K becomes O''K.
                    Dim dsx As DataSet = Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" & Replace(Replace(drv("LAB_CODE") & "", "\", "\\"), "'", "''") & "'")
                    ' When result entries exist for the code, the stored result is translated
                    ' through SELECT_NAME_LABRESULT. Otherwise the raw LABRESULT value is shown
                    ' unchanged.
                    If dsx.Tables(0).Rows.Count > 0 Then

                        itmx.SubItems.Add(Lc_Business.SELECT_NAME_LABRESULT(drv("LAB_CODE"), drv("LABRESULT")))
                    Else

                        itmx.SubItems.Add(drv("LABRESULT"))
                    End If

                    If Not IsDBNull(drv("LAB_CODE")) Then
                        itmx.SubItems.Add(Lc_Business.SELECT_NAME_LAB_UNIT(drv("LAB_CODE")))
                    Else
                        itmx.SubItems.Add("")
                    End If

                    If Not IsDBNull(drv("CHARGEITEM")) Then
                        itmx.SubItems.Add(drv("CHARGEITEM"))
                    Else
                        ' A lab row with no charge item is given "07", whereas DisplayDataView10
                        ' leaves that column blank.
                        itmx.SubItems.Add("07")
                    End If
                    If Not IsDBNull(drv("LAB_ORDER")) Then
                        itmx.SubItems.Add(drv("LAB_ORDER"))
                    Else
                        itmx.SubItems.Add("")
                    End If

                    itmx.SubItems.Add(drv("ROWID"))



                    If Not IsDBNull(drv("LAB_TYPE")) Then
                        itmx.SubItems.Add(drv("LAB_TYPE"))
                    Else
                        itmx.SubItems.Add("")
                    End If

                    If Not IsDBNull(drv("LAB_PROFILE")) Then
                        itmx.SubItems.Add(drv("LAB_PROFILE"))
                    Else
                        itmx.SubItems.Add("")
                    End If


                    If Not IsDBNull(drv("LAB_CODE")) Then
                        itmx.SubItems.Add(Lc_Business.SELECT_NAME_LABFU(drv("LAB_CODE")))
                    Else
                        itmx.SubItems.Add("")
                    End If

                    '--------------------------------------------------------
                    If (itmx.Index Mod 2 = 0) Then
                        itmx.BackColor = Color.Ivory
                    End If
                Next
                ListView9.EndUpdate()
            End With
        Catch ex As Exception
            ' After an error the list may be only partly filled, and txtSumLabPrice keeps its
            ' previous value because the summing loop is skipped.
            MessageBox.Show(ex.Message, "Error LAB", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        'SumPrice
        Dim SumPrice As Double = 0
        For intLoop As Integer = 0 To ListView9.Items.Count - 1
            ' Each price text is converted to Double as it is added. For example, "120.00", "0.00"
            ' and "35.5" sum to 155.5.
            SumPrice += ListView9.Items(intLoop).SubItems(2).Text
        Next

        ' The format adds thousands separators and two decimals, so 1234.5 displays as "1,234.50".
        txtSumLabPrice.Text = SumPrice.ToString("#,##0.00")

        ' Reset to Default
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' This follows the same pattern as DisplayDataView9 for non-lab service charges, with six
    ''' columns in total. The name comes from SELECT_NAME_SERVICE_OTHER keyed by CHARGELIST.
    ''' </summary>
    Private Sub DisplayDataView10(ByVal ds As DataSet)
        Dim strFields() As String = Nothing
        Dim txt As String
        ' Must import System.Windows.Forms in order to use the Cursor
        Cursor.Current = Cursors.WaitCursor
        Try
            With ds.Tables(0)
                ListView10.Items.Clear()
                ListView10.BeginUpdate()
                For index As Integer = 0 To .Rows.Count - 1
                    Dim drv As DataRow = .Rows(index)
                    Dim itmx As ListViewItem
                    txt = ""

                    If Not IsDBNull(drv("CHARGELIST")) Then
                        ' A null CHARGELIST gives "-" for both the code and the name, and no
                        ' lookup is made.
                        itmx = ListView10.Items.Add(drv("CHARGELIST"))
                        itmx.SubItems.Add(Lc_Business.SELECT_NAME_SERVICE_OTHER(drv("CHARGELIST")))
                    Else
                        itmx = ListView10.Items.Add("-")
                        itmx.SubItems.Add("-")
                    End If

                    '---------------------------------------LABUPDATE
                    If Not IsDBNull(drv("PRICE")) Then
                        ' As in the lab list, a null or empty price falls back to "0.00", which
                        ' keeps SubItems(2) convertible for the total below.
                        If drv("PRICE") <> "" Then
                            itmx.SubItems.Add(drv("PRICE"))
                        Else
                            itmx.SubItems.Add("0.00")
                        End If

                    Else
                        itmx.SubItems.Add("0.00")
                    End If

                    If Not IsDBNull(drv("PAYPRICE")) Then
                        If drv("PAYPRICE") <> "" Then
                            itmx.SubItems.Add(drv("PAYPRICE"))
                        Else
                            itmx.SubItems.Add("0.00")
                        End If
                    Else
                        itmx.SubItems.Add("0.00")
                    End If

                    If Not IsDBNull(drv("COST")) Then
                        If drv("COST") <> "" Then
                            itmx.SubItems.Add(drv("COST"))
                        Else
                            itmx.SubItems.Add("0.00")
                        End If
                    Else
                        itmx.SubItems.Add("0.00")
                    End If

                    ' CHARGEITEM is the last column, at SubItems(5), and a null value leaves it
                    ' blank.
                    If Not IsDBNull(drv("CHARGEITEM")) Then
                        itmx.SubItems.Add(drv("CHARGEITEM"))
                    Else
                        itmx.SubItems.Add("")
                    End If

                    '--------------------------------------------------------
                    If (itmx.Index Mod 2 = 0) Then
                        itmx.BackColor = Color.Ivory
                    End If
                Next
                ListView10.EndUpdate()
            End With
        Catch ex As Exception
            ' On failure the error is reported under this caption and the routine returns.
            ' txtSumOtherPrice is then left as it was.
            MessageBox.Show(ex.Message, "Error CHARGE_OPD2", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        'SumPrice
        Dim SumPrice As Double = 0
        For intLoop As Integer = 0 To ListView10.Items.Count - 1
            ' The total is built from the displayed price text at SubItems(2), not from the
            ' DataSet, so it reflects the "0.00" fallbacks.
            SumPrice += ListView10.Items(intLoop).SubItems(2).Text
        Next

        ' The total is shown with thousands separators and two decimals, matching txtSumLabPrice.
        txtSumOtherPrice.Text = SumPrice.ToString("#,##0.00")

        ' Reset to Default
        Cursor.Current = Cursors.Default
    End Sub
End Class
