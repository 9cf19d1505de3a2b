''' <summary>
''' Jobs of the outer store that recount the use of its lots: frmDrugOutOverStock, opened from the
''' menu's frmDrugOutUseTime, counts a lot's use from what was dispensed and from its live write-offs.
''' </summary>
Public Class DrugStockJobs2Tests
    Public Sub New()
        Db.Ready()
        Db.Run("INSERT INTO l_unit (UNIT_CODE,UNIT_DESC) SELECT '001','เม็ด' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM l_unit WHERE UNIT_CODE = '001')")
    End Sub

    ''' <summary>frmDrugOutUseTime lists the drugs dispensed on 5 Jan 2024; the drug clicked opens frmDrugOutOverStock, where the work is done.</summary>
    Private Shared Sub InTheOverStockScreen(ByVal code As String, ByVal work As Action(Of frmDrugOutOverStock))
        DrugJobsTests.OnDialog(Of frmDrugOutOverStock)(work)
        Dim f As New frmDrugOutUseTime
        f.Show()
        f.DateTimePicker1.Value = New Date(2024, 1, 5)
        f.DateTimePicker2.Value = New Date(2024, 1, 5)
        f.cmdProcess.PerformClick()
        DrugStockJobsTests.Pick(f, f.ListView1, 1, code, "ListView1_Click")
        f.Close()
    End Sub

    ''' <summary>
    ''' "ปรับปรุงข้อมูลจำนวนการใช้ยา": a lot whose use (10) lags the 15 dispensed and whose only
    ''' write-off was cancelled is set to the 15 dispensed.
    ''' </summary>
    <Fact>
    Public Sub UseOfALotWithACancelledWriteOffFollowsTheDispensing()
        Dim code As String = "F" & DrugJobsTests.Unique()
        DrugStockJobsTests.IssuedLot(code, "2", "10")
        DrugStockJobsTests.CancelledWriteOff(code, "20240701120000")
        InTheOverStockScreen(code, Sub(d) d.Button1.PerformClick())

        Assert.Equal("15", Db.Scalar("SELECT USED FROM d_drug_withdraw WHERE WITHDRAW_NO = @p0", code))
    End Sub

    ''' <summary>
    ''' The 15 dispensed from another lot of the drug are moved to the lot whose only write-off was
    ''' cancelled (use 10, 15 dispensed): its use becomes the 30 now dispensed from it.
    ''' </summary>
    <Fact>
    Public Sub DispensingMovedToALotWithACancelledWriteOffCountsInItsUse()
        Dim code As String = "G" & DrugJobsTests.Unique()
        Dim other As String = "H" & DrugJobsTests.Unique()
        DrugStockJobsTests.IssuedLot(code, "2", "10")
        DrugStockJobsTests.CancelledWriteOff(code, "20240701120000")
        DrugStockJobsTests.IssuedLot(other, "2", "15")
        Db.Run("UPDATE d_drug_withdraw A JOIN m_drug_opd B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) SET A.DRUG_ID = @p0,B.DIDSTD = @p0 WHERE A.WITHDRAW_NO = @p1", code, other)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HN,PRENAME,NAME,LNAME) VALUES ('10999','1','1','003','','')")
        InTheOverStockScreen(code,
            Sub(d)
                DrugStockJobsTests.Pick(d, d.ListView1, 2, "L" & other, "ListView1_Click")
                DrugStockJobsTests.Pick(d, d.ListView2, 7, "L" & other, "ListView2_Click")
                d.ListView1.SelectedItems.Clear()
                DrugStockJobsTests.Pick(d, d.ListView1, 2, "L" & code, "ListView1_Click")
                d.cmdSave.PerformClick()
            End Sub)

        Assert.Equal("30", Db.Scalar("SELECT USED FROM d_drug_withdraw WHERE WITHDRAW_NO = @p0", code))
    End Sub
End Class
