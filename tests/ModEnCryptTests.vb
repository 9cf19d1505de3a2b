' Exercises ModEnCrypt's date checks, stored-field encoding and plain validators under the Thai
' culture the constructor sets. Dates typed in the Buddhist Era go through Stored to reach the
' yyyyMMdd form that CheckDateToday and CheckDateExpire receive. Encode and Decode are checked as
' a round trip, and also for keeping a part of the text inside the encoded whole.
Imports System.Globalization
Imports System.Threading

''' <summary>
''' The date rules, the stored encoding of CID/NAME/LNAME and the plain checks of ModEnCrypt, called
''' the way the forms call them, in the Thai culture the program runs in.
''' </summary>
Public Class ModEnCryptTests

    Public Sub New()
        ' This runs for each test, so every test parses and formats years in the Thai Buddhist
        ' calendar.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
    End Sub

    ' What the forms hand CheckDateToday/CheckDateExpire: the typed date with 543 years taken off.
    Private Shared Function Stored(ByVal typed As String) As String
        ' With th-TH, "15/03/2567" parses to 15 March 2024, loses 543 years, and formats back as
        ' "20240315".
        Return CDate(typed).AddYears(-543).ToString("yyyyMMdd")
    End Function

    <Fact>
    Public Sub CheckDateAcceptsOnlyRealBuddhistEraDates()
        Assert.True(CheckDate("15/03/2567"))
        Assert.True(CheckDate("29/02/2567"))
        ' 2567 BE is 2024, a leap year, while 2566 BE is 2023, so 29 February exists only in the
        ' first.
        Assert.False(CheckDate("29/02/2566"))
        Assert.False(CheckDate("31/04/2567"))
        ' An unfilled date mask must be refused rather than throw.
        Assert.False(CheckDate("__/__/____"))
    End Sub

    <Fact>
    Public Sub CheckDateTodayRefusesOnlyFutureDates()
        Assert.True(CheckDateToday(Stored(Today.ToString("dd/MM/yyyy"))))
        Assert.True(CheckDateToday(Stored("15/03/2567")))
        Assert.False(CheckDateToday(Stored(Today.AddDays(1).ToString("dd/MM/yyyy"))))
    End Sub

    <Fact>
    Public Sub CheckDateExpireRefusesPassedDates()
        Assert.True(CheckDateExpire(Stored(Today.ToString("dd/MM/yyyy"))))
        Assert.False(CheckDateExpire(Stored(Today.AddDays(-1).ToString("dd/MM/yyyy"))))
    End Sub

    <Fact>
    Public Sub ThaidateShowsStoredDatesInBuddhistEra()
        Assert.Equal(New Date(2024, 3, 15).ToString("d MMM yyyy"), ModEnCrypt.Thaidate("20240315"))
        Assert.Contains("2567", ModEnCrypt.Thaidate("20240315"))
        Assert.Equal(New Date(2024, 1, 15, 9, 30, 0).ToString("d MMM yyyy HH:mm:ss"), ModEnCrypt.Thaidate_D_UPDATE("20240115093000"))
    End Sub

    <Fact>
    Public Sub DecodeReturnsWhatEncodeStored()
        For Each plain As String In New String() {"1101700207030", "สมชาย", "ใจดี", "Smith-Jones", ""}
            Assert.Equal(plain, ModEnCrypt.Decode(ModEnCrypt.Encode(plain)))
        Next
        Assert.NotEqual("1101700207030", ModEnCrypt.Encode("1101700207030"))
        ' A database null decodes to an empty string, like an empty field.
        Assert.Equal("", ModEnCrypt.Decode(DBNull.Value))
    End Sub

    <Fact>
    Public Sub EncodedPartIsFoundInEncodedWhole()
        ' Forms search with CID LIKE 'Encode(x)%' and NAME LIKE '%Encode(x)%'.
        Assert.StartsWith(Encode("110170"), Encode("1101700207030"))
        ' A name part is also found mid-string, which is what NAME LIKE '%...%' relies on.
        Assert.Contains(Encode("ชาย"), Encode("สมชาย"))
    End Sub

    <Fact>
    Public Sub CheckCIDTestsTheCheckDigit()
        Assert.True(CheckCID("1101700207030"))
        ' Only the final digit differs from the valid number above, so the check digit alone
        ' decides.
        Assert.False(CheckCID("1101700207031"))
        Assert.False(CheckCID("110170020703"))
    End Sub

    <Fact>
    Public Sub CheckPINGPONG1ComparesByTheConfiguredOperator()
        Assert.True(CheckPINGPONG1("140", "140", ">="))
        Assert.False(CheckPINGPONG1("139", "140", ">="))
        Assert.True(CheckPINGPONG1("99", "100", "<"))
        ' An empty value fails even where the comparison would otherwise hold.
        Assert.False(CheckPINGPONG1("", "100", "<"))
    End Sub

    <Fact>
    Public Sub NumberToThaiWordReadsReceiptAmounts()
        Assert.Equal("หนึ่งร้อยยี่สิบเอ็ดบาทห้าสิบสตางค์", NumberToThaiWord(121.5))
        Assert.Equal("หนึ่งพันบาทถ้วน", NumberToThaiWord(1000))
        Assert.Equal("สองล้านสิบเอ็ดบาทถ้วน", NumberToThaiWord(2000011))
    End Sub

End Class
