' Sets a panel's colour from a patient's blood pressure readings, fasting glucose lab result and
' chronic-disease records, and wires a smart card reader into the form. CheckPingPong reads the
' lab value and chronic records through ClsBusiness.Lc_Business.SELECT_TABLE, then tests the
' readings against rows of l_pingpong_config chosen by TYPE; the first test that matches picks the
' colour and ends the method. SqlText escapes every value placed inside those quoted SQL literals.
' The card-reader methods find a reader, subscribe to its insert and remove events, read any card
' already present, and stop the events when the form closes.
Imports System.Threading
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class frmQueueService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles each backslash and each single quote so the value can sit inside a quoted SQL
    ''' literal, e.g. O'Neil becomes O''Neil and a\b becomes a\\b. Nothing gives an empty string, so
    ''' the query still builds.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Picks one colour for PanelPingpong. Black means an active chronic record from the TYPE 7
    ''' list. Patients without a DMHT chronic record are tested against TYPE 2 limits (Lime or
    ''' White). Patients with one are tested against TYPE 6, 5 and 4 in that order (LightPink,
    ''' Orange, Yellow, else Green). The first match sets the colour and exits, so the order of the
    ''' blocks decides which colour wins.
    ''' </summary>
    Private Sub CheckPingPong()
        Dim DBP As Double = 0
        Dim dsCheck1 As DataSet, dsCheck2 As DataSet, SBP As Double = 0
        Dim FPG As Double = 0
        ' Only the first row of the two lab tests is used. If there is no row, FPG stays 0 and is
        ' still tested against the glucose thresholds below. CDbl throws if the stored result is
        ' not numeric.
        Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LABRESULT", " n_labfu_q ", " WHERE SEQ = '" & SqlText(qSEQ) & "' AND PID = '" & SqlText(pPID) & "' AND LABTEST IN('0531002','0531101')")

        If ds2.Tables(0).Rows.Count > 0 Then
            FPG = CDbl(ds2.Tables(0).Rows(0).Item("LABRESULT"))
        End If

        'โรคเรื้อรังที่กำหนดใน l_pingpong_config
        Dim dtChronic As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '7'")
        ' The Black check runs before the blood pressure inputs are read, so it applies even when
        ' no pressure has been entered.
        If dtChronic.Tables(0).Rows.Count > 0 Then
            Dim chronic As String = dtChronic.Tables(0).Rows(0).Item("DIAGCODE")
            ' DIAGCODE holds a comma-separated list. SqlText runs first and the commas are then
            ' turned into quote-comma-quote, so "X1,X2" becomes IN('X1','X2'). This query filters
            ' on the text box's PID, while the others use pPID.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND CHRONIC IN('" & SqlText(chronic).Replace(",", "','") & "') AND TYPEDISCH = '03' AND STATUS_AF <> '8' GROUP BY PID ")

            If ds.Tables(0).Rows.Count > 0 Then

                PanelPingpong.BackColor = Color.Black
                Exit Sub
            End If
        End If
        ' Both first readings must be positive, otherwise the method leaves the panel colour
        ' unchanged. CInt throws on empty or non-numeric text.
        If CInt(txtSBP.Text) > 0 And CInt(txtDBP.Text) > 0 Then

            ' A positive second reading replaces the first. For example, SBP 150 with SBP2 0 gives
            ' 150, and SBP2 142 gives 142. DBP below follows the same rule.
            If CInt(txtSBP2.Text) > 0 Then
                SBP = CInt(txtSBP2.Text)
            Else
                SBP = CInt(txtSBP.Text)
            End If


            If CInt(txtDBP2.Text) > 0 Then
                DBP = CInt(txtDBP2.Text)
            Else
                DBP = CInt(txtDBP.Text)
            End If
        Else

            Exit Sub
        End If


        'For OPD
        dsCheck1 = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic A JOIN l_chronic B ON(A.CHRONIC = B.CODE)", " WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' AND DMHT = 'Y'")
        ' No active discharged chronic record flagged DMHT = 'Y' leads to the TYPE 2 limits.
        ' Having such a record leads to the TYPE 6, 5 and 4 cascade in the Else branch.
        If dsCheck1.Tables(0).Rows.Count = 0 Then
            dsCheck2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '2'")

            If dsCheck2.Tables(0).Rows.Count > 0 Then
                ' An empty S3 means SBP is tested once, against SBP1 with S1. Otherwise it must
                ' also pass SBP2 with S3, so two bounds can form a range. S4 does the same for DBP
                ' and S6 for glucose.
                If dsCheck2.Tables(0).Rows(0).Item("S3") = "" Then

                    If CheckPINGPONG1(SBP, dsCheck2.Tables(0).Rows(0).Item("SBP1"), dsCheck2.Tables(0).Rows(0).Item("S1")) Then


                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub

                    End If
                Else

                    ' VB's And evaluates both CheckPINGPONG1 calls even when the first returns
                    ' False, and both must be true.
                    If CheckPINGPONG1(SBP, dsCheck2.Tables(0).Rows(0).Item("SBP1"), dsCheck2.Tables(0).Rows(0).Item("S1")) And CheckPINGPONG1(SBP, dsCheck2.Tables(0).Rows(0).Item("SBP2"), dsCheck2.Tables(0).Rows(0).Item("S3")) Then


                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub

                    End If

                End If

                If dsCheck2.Tables(0).Rows(0).Item("S4") = "" Then

                    If CheckPINGPONG1(DBP, dsCheck2.Tables(0).Rows(0).Item("DBP1"), dsCheck2.Tables(0).Rows(0).Item("S2")) Then

                        PanelPingpong.BackColor = Color.Lime

                        Exit Sub

                    End If
                Else
                    If CheckPINGPONG1(DBP, dsCheck2.Tables(0).Rows(0).Item("DBP1"), dsCheck2.Tables(0).Rows(0).Item("S2")) And CheckPINGPONG1(DBP, dsCheck2.Tables(0).Rows(0).Item("DBP2"), dsCheck2.Tables(0).Rows(0).Item("S4")) Then

                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub

                    End If

                End If

                ' Glucose is the last test for this group, so both outcomes exit. A match gives
                ' Lime and anything else gives White. If there is no TYPE 2 row, no colour is set
                ' at all.
                If dsCheck2.Tables(0).Rows(0).Item("S6") = "" Then
                    If CheckPINGPONG1(FPG, dsCheck2.Tables(0).Rows(0).Item("FBS1"), dsCheck2.Tables(0).Rows(0).Item("S5")) Then

                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.White
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(FPG, dsCheck2.Tables(0).Rows(0).Item("FBS1"), dsCheck2.Tables(0).Rows(0).Item("S5")) And CheckPINGPONG1(FPG, dsCheck2.Tables(0).Rows(0).Item("FBS2"), dsCheck2.Tables(0).Rows(0).Item("S6")) Then

                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.White
                        Exit Sub
                    End If
                End If

            End If

        Else
            ' The TYPE 6 tests come first, so a patient matching both TYPE 6 and TYPE 5 limits
            ' ends up LightPink, not Orange.
            dsCheck2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '6'")

            If dsCheck2.Tables(0).Rows.Count > 0 Then
                If dsCheck2.Tables(0).Rows(0).Item("S3") = "" Then

                    If CheckPINGPONG1(SBP, dsCheck2.Tables(0).Rows(0).Item("SBP1"), dsCheck2.Tables(0).Rows(0).Item("S1")) Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub
                    End If
                Else

                    If CheckPINGPONG1(SBP, dsCheck2.Tables(0).Rows(0).Item("SBP1"), dsCheck2.Tables(0).Rows(0).Item("S1")) And CheckPINGPONG1(SBP, dsCheck2.Tables(0).Rows(0).Item("SBP2"), dsCheck2.Tables(0).Rows(0).Item("S3")) Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub
                    End If

                End If

                If dsCheck2.Tables(0).Rows(0).Item("S4") = "" Then

                    If CheckPINGPONG1(DBP, dsCheck2.Tables(0).Rows(0).Item("DBP1"), dsCheck2.Tables(0).Rows(0).Item("S2")) Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub
                    End If
                Else

                    If CheckPINGPONG1(DBP, dsCheck2.Tables(0).Rows(0).Item("DBP1"), dsCheck2.Tables(0).Rows(0).Item("S2")) And CheckPINGPONG1(DBP, dsCheck2.Tables(0).Rows(0).Item("DBP2"), dsCheck2.Tables(0).Rows(0).Item("S4")) Then

                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub
                    End If
                End If
            End If
            ' This glucose test indexes Rows(0) outside the row-count check above it.
            If dsCheck2.Tables(0).Rows(0).Item("S6") = "" Then
                If CheckPINGPONG1(FPG, dsCheck2.Tables(0).Rows(0).Item("FBS1"), dsCheck2.Tables(0).Rows(0).Item("S5")) Then

                    PanelPingpong.BackColor = Color.LightPink
                    Exit Sub
                End If

            Else
                If CheckPINGPONG1(FPG, dsCheck2.Tables(0).Rows(0).Item("FBS1"), dsCheck2.Tables(0).Rows(0).Item("S5")) And CheckPINGPONG1(FPG, dsCheck2.Tables(0).Rows(0).Item("FBS2"), dsCheck2.Tables(0).Rows(0).Item("S6")) Then

                    PanelPingpong.BackColor = Color.LightPink
                    Exit Sub
                End If
            End If

            ' TYPE 5 is reached only when no TYPE 6 test matched. It uses the same SBP, DBP and
            ' glucose pattern but sets Orange.
            dsCheck2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '5'")
            If dsCheck2.Tables(0).Rows.Count > 0 Then
                If dsCheck2.Tables(0).Rows(0).Item("S3") = "" Then

                    If CheckPINGPONG1(SBP, dsCheck2.Tables(0).Rows(0).Item("SBP1"), dsCheck2.Tables(0).Rows(0).Item("S1")) Then

                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(SBP, dsCheck2.Tables(0).Rows(0).Item("SBP1"), dsCheck2.Tables(0).Rows(0).Item("S1")) And CheckPINGPONG1(SBP, dsCheck2.Tables(0).Rows(0).Item("SBP2"), dsCheck2.Tables(0).Rows(0).Item("S3")) Then

                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub
                    End If

                End If

                If dsCheck2.Tables(0).Rows(0).Item("S4") = "" Then

                    If CheckPINGPONG1(DBP, dsCheck2.Tables(0).Rows(0).Item("DBP1"), dsCheck2.Tables(0).Rows(0).Item("S2")) Then

                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(DBP, dsCheck2.Tables(0).Rows(0).Item("DBP1"), dsCheck2.Tables(0).Rows(0).Item("S2")) And CheckPINGPONG1(DBP, dsCheck2.Tables(0).Rows(0).Item("DBP2"), dsCheck2.Tables(0).Rows(0).Item("S4")) Then

                        PanelPingpong.BackColor = Color.Orange

                        Exit Sub
                    End If

                End If
            End If

            If dsCheck2.Tables(0).Rows(0).Item("S6") = "" Then
                If CheckPINGPONG1(FPG, dsCheck2.Tables(0).Rows(0).Item("FBS1"), dsCheck2.Tables(0).Rows(0).Item("S5")) Then

                    PanelPingpong.BackColor = Color.Orange
                    Exit Sub
                End If
            Else
                If CheckPINGPONG1(FPG, dsCheck2.Tables(0).Rows(0).Item("FBS1"), dsCheck2.Tables(0).Rows(0).Item("S5")) And CheckPINGPONG1(FPG, dsCheck2.Tables(0).Rows(0).Item("FBS2"), dsCheck2.Tables(0).Rows(0).Item("S6")) Then

                    PanelPingpong.BackColor = Color.Orange
                    Exit Sub
                End If
            End If

            ' TYPE 4 is the last stage. Here a failed test also sets Green, while a later passing
            ' test can still switch the colour to Yellow and exit.
            dsCheck2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '4'")
            If dsCheck2.Tables(0).Rows.Count > 0 Then
                If dsCheck2.Tables(0).Rows(0).Item("S3") = "" Then

                    If CheckPINGPONG1(SBP, dsCheck2.Tables(0).Rows(0).Item("SBP1"), dsCheck2.Tables(0).Rows(0).Item("S1")) Then

                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    Else

                        ' There is no Exit here, so the DBP and glucose tests below still run and
                        ' can override this Green.
                        PanelPingpong.BackColor = Color.Green
                    End If
                Else
                    If CheckPINGPONG1(SBP, dsCheck2.Tables(0).Rows(0).Item("SBP1"), dsCheck2.Tables(0).Rows(0).Item("S1")) And CheckPINGPONG1(SBP, dsCheck2.Tables(0).Rows(0).Item("SBP2"), dsCheck2.Tables(0).Rows(0).Item("S3")) Then


                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    Else

                        PanelPingpong.BackColor = Color.Green
                    End If

                End If

                If dsCheck2.Tables(0).Rows(0).Item("S4") = "" Then
                    If CheckPINGPONG1(DBP, dsCheck2.Tables(0).Rows(0).Item("DBP1"), dsCheck2.Tables(0).Rows(0).Item("S2")) Then

                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    End If

                Else
                    If CheckPINGPONG1(DBP, dsCheck2.Tables(0).Rows(0).Item("DBP1"), dsCheck2.Tables(0).Rows(0).Item("S2")) And CheckPINGPONG1(DBP, dsCheck2.Tables(0).Rows(0).Item("DBP2"), dsCheck2.Tables(0).Rows(0).Item("S4")) Then

                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub

                    Else
                        PanelPingpong.BackColor = Color.Green
                    End If
                End If

                ' Glucose decides last. When only one bound is configured, both outcomes exit, and
                ' when two are configured a failure leaves Green in place as the method ends.
                If dsCheck2.Tables(0).Rows(0).Item("S6") = "" Then
                    If CheckPINGPONG1(FPG, dsCheck2.Tables(0).Rows(0).Item("FBS1"), dsCheck2.Tables(0).Rows(0).Item("S5")) Then

                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.Green
                        Exit Sub

                    End If

                Else
                    If CheckPINGPONG1(FPG, dsCheck2.Tables(0).Rows(0).Item("FBS1"), dsCheck2.Tables(0).Rows(0).Item("S5")) And CheckPINGPONG1(FPG, dsCheck2.Tables(0).Rows(0).Item("FBS2"), dsCheck2.Tables(0).Rows(0).Item("S6")) Then

                        PanelPingpong.BackColor = Color.Yellow

                        Exit Sub
                    Else

                        PanelPingpong.BackColor = Color.Green
                    End If

                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Uses the first reader from ICardR.ListReaders. If there are none, or listing throws,
    ''' cmdResult is disabled and no events are hooked.
    ''' </summary>
    Private Sub InitCardReader()
        Dim Readers() As String
        Try
            Readers = ICardR.ListReaders
            If Readers.Length = 0 Then
                cmdResult.Enabled = False
                Exit Sub
            End If
        Catch ex As Exception
            cmdResult.Enabled = False
            Exit Sub
        End Try
        ' The chosen reader name is stored in reader for StartReadCard to connect with, and is
        ' also assigned to Status.
        reader = Readers(0)
        Status = reader
        ' The handlers are attached before StartCardEvents so that no insert or remove event is
        ' missed.
        AddHandler CType(ICardR, GemCard.CardNative).OnCardInserted, New GemCard.CardInsertedEventHandler(AddressOf iCard_OnCardInserted)
        AddHandler CType(ICardR, GemCard.CardNative).OnCardRemoved, New GemCard.CardRemovedEventHandler(AddressOf iCard_OnCardRemoved)
        ICardR.StartCardEvents(Readers(0))
        ' Reads a card that is already in the reader when the form starts. Any failure, including
        ' a failed Connect, is ignored here.
        Try
            StartReadCard()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Connects in shared mode with protocol T0 or T1, runs the same handler as a cmdResult click,
    ''' then disconnects and unpowers the card. Because errors from the click are caught, Disconnect
    ''' still runs after a failed read.
    ''' </summary>
    Private Sub StartReadCard()
        ICardR.Connect(reader, GemCard.SHARE.[Shared], GemCard.PROTOCOL.T0orT1)
        ' Gives the card a short pause after connecting before the read starts.
        Thread.Sleep(100)
        Try
            cmdResult_Click(cmdResult, New System.EventArgs)
        Catch ex As Exception

        End Try
        ICardR.Disconnect(GemCard.DISCONNECT.Unpower)
    End Sub

    ''' <summary>
    ''' Card events are stopped after the base closing logic, so no callback arrives for a form that
    ''' is going away.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnClosing(e)
        ICardR.StopCardEvents()
    End Sub

    Private Sub iCard_OnCardRemoved()
        ' Control.Invoke runs the delegate on the form's UI thread and waits for it to finish, so
        ' CardRemove and CardInsert can touch controls whichever thread raised the event.
        Me.Invoke(New System.Action(AddressOf CardRemove))

    End Sub

    Private Sub iCard_OnCardInserted()
        Me.Invoke(New System.Action(AddressOf CardInsert))

    End Sub

End Class
