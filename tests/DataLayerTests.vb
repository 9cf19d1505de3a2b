' Exercises the data layer's lookup writes, selects, server date and bulk file load against a live
' his43, calling them as the forms do. The constructor runs Db.Ready, which installs a fresh
' database once per test class and signs in admin. Each test writes rows under its own test code
' (T91, T77), reads them back through the select methods and deletes them again.
Imports System.IO
Imports MySql.Data.MySqlClient

''' <summary>
''' The read, write and load paths of the data layer, called as the forms call them, against his43
''' on the MariaDB at 127.0.0.1 (Config\ConfigDB.xml), made by the install job (Db). Rows written here carry test codes and are
''' removed again.
''' </summary>
Public Class DataLayerTests

    Public Sub New()
        Db.Ready()
        ' Overrides the "Yes" that Ready leaves as the dialog answer.
        Dialogs.Answering("OK")
    End Sub

    <Fact>
    Public Sub LookupWriteUpdateDeleteAndName()
        ' Ready reinstalls only when the test class changes, so a T91 row left by a failed run in
        ' this class would make the insert fail.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("l_prename", " WHERE PRENAME_CODE = 'T91'")
        Assert.True(ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_prename (PRENAME_CODE,PRENAME)", "'T91','นาย'"))
        Assert.Equal("นาย", ClsBusiness.Lc_Business.SELECT_NAME_PRENAME("T91"))

        Assert.True(ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_prename", "PRENAME = 'นาง'", "PRENAME_CODE = 'T91'"))
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PRENAME", "l_prename", " WHERE PRENAME_CODE = 'T91'")
        Assert.Equal("นาง", ds.Tables(0).Rows(0)("PRENAME").ToString)

        Assert.True(ClsBusinessEntity.Lc_BusinessEntity.Delete_table("l_prename", " WHERE PRENAME_CODE = 'T91'"))
        ' A code with no row reads back as an empty string, not Nothing.
        Assert.Equal("", ClsBusiness.Lc_Business.SELECT_NAME_PRENAME("T91"))
    End Sub

    <Fact>
    Public Sub SysdateIsServerClockInBuddhistEra()
        Dim now As String = ClsBusiness.Lc_Business.MySQL_Sysdate()
        Dim serverYear As Integer = CInt(ClsBusiness.Lc_Business.SELECT_SQL("SELECT YEAR(NOW()) AS Y").Tables(0).Rows(0)("Y"))
        Assert.Equal(14, now.Length)
        ' Buddhist Era year is the Gregorian year plus 543: server year 2024 must give "2567" as
        ' the first four of the fourteen characters.
        Assert.Equal(serverYear + 543, CInt(now.Substring(0, 4)))
    End Sub

    <Fact>
    Public Sub LoadTableTagsRowsAndEmptiesBecomeNull()
        Dim file As String = Path.GetTempFileName()
        ' The second record leaves FPTYPE empty between two pipes.
        IO.File.WriteAllText(file, "T9999|T1|1|20240101120000" & vbCrLf & "T9999|T2||20240101120000" & vbCrLf, System.Text.Encoding.Default)
        Try
            ClsBusinessEntity.Lc_BusinessEntity.load_table(file, "TMP_WOMEN", "(HOSPCODE,PID,FPTYPE,D_UPDATE) SET USER_REC = 'test', STATUS_AF = '2', FILE_ID = 'T77'")
            ' Loaded empty fields must become NULL, as the last assert checks.
            ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_WOMEN", "T77")

            Assert.Equal(2, CInt(ClsBusiness.Lc_Business.countm_upload("TMP_WOMEN", "T77").Tables(0).Rows(0)("C_AMOUNT")))
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,FPTYPE,D_UPDATE", "TMP_WOMEN", " WHERE FILE_ID = 'T77' ORDER BY PID")
            Assert.Equal("1", ds.Tables(0).Rows(0)("FPTYPE").ToString)
            Assert.Equal("20240101120000", ds.Tables(0).Rows(0)("D_UPDATE").ToString)
            Assert.True(IsDBNull(ds.Tables(0).Rows(1)("FPTYPE")))
        Finally
            ' Runs even when an assert fails, so T77 rows and the temp file never outlive the
            ' test.
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_WOMEN", " WHERE FILE_ID = 'T77'")
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub LoadTableOfMissingFileThrowsFileNotFound()
        Assert.Throws(Of FileNotFoundException)(Sub() ClsBusinessEntity.Lc_BusinessEntity.load_table(Path.Combine(Path.GetTempPath(), "no_such_43_file.txt"), "TMP_WOMEN", ""))
    End Sub

End Class
