Imports System.Globalization
Imports MySql.Data.MySqlClient

''' <summary>
''' Helpers the forms share: the date rules (screen dates are dd/MM/yyyy in the Buddhist era,
''' stored dates are yyyyMMdd text in the Gregorian year), the lookups that check a typed code
''' against its l_/m_ table, the encoding of CID, NAME and LNAME as stored in the database, the
''' receipt amount in Thai words and the file checksum.
''' </summary>
Module ModEnCrypt

#Region "Dates"

    ''' <summary>True when the typed text is a real date in dd/MM/yyyy of the current (Thai) culture.</summary>
    Public Function CheckDate(ByVal strDate As String) As Boolean
        Dim d As Date
        Return Date.TryParseExact("" & strDate, "dd/MM/yyyy", CultureInfo.CurrentCulture, DateTimeStyles.None, d)
    End Function

    ''' <summary>Takes a stored (Gregorian) yyyyMMdd and is True when it is not later than today.</summary>
    Public Function CheckDateToday(ByVal strDate As String) As Boolean
        Return strDate <= Today.ToString("yyyyMMdd", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Takes a stored (Gregorian) yyyyMMdd expiry date and is True while it has not passed.</summary>
    Public Function CheckDateExpire(ByVal strDate As String) As Boolean
        Return strDate >= Today.ToString("yyyyMMdd", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>A stored yyyyMMdd (or a Date) shown as d MMM yyyy in the current culture.</summary>
    Public Function Thaidate(ByVal value As Object) As String
        Return ShowStored(value, "yyyyMMdd", "d MMM yyyy")
    End Function

    ''' <summary>A stored D_UPDATE stamp yyyyMMddHHmmss (or a Date) shown as d MMM yyyy HH:mm:ss.</summary>
    Public Function Thaidate_D_UPDATE(ByVal value As Object) As String
        Return ShowStored(value, "yyyyMMddHHmmss", "d MMM yyyy HH:mm:ss")
    End Function

    ' Digits of the stored text are read in the Gregorian calendar; text that is no date is shown as it is.
    Private Function ShowStored(ByVal value As Object, ByVal stored As String, ByVal shown As String) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        If TypeOf value Is Date Then Return CDate(value).ToString(shown)
        Dim digits As String = New String(value.ToString.Where(Function(c) Char.IsDigit(c)).ToArray())
        Dim d As Date
        If digits.Length >= stored.Length AndAlso Date.TryParseExact(digits.Substring(0, stored.Length), stored, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d.ToString(shown)
        If digits.Length >= 8 AndAlso Date.TryParseExact(digits.Substring(0, 8), "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d.ToString("d MMM yyyy")
        Return value.ToString
    End Function

#End Region

#Region "Encoding of CID, NAME and LNAME"

    ''' <summary>
    ''' Stored form of CID, NAME and LNAME: each character becomes four upper-case letters or digits
    ''' (its code in base 36), so a 13-digit CID is stored as 52 characters, as the 43-file export and
    ''' import tell an encoded CID (LENGTH(CID) > 30) from a plain one (LENGTH(CID) = 13). The stored
    ''' text of a part is part of the stored text of the whole, so LIKE searches still find it.
    ''' </summary>
    Public Function Encode(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In value.ToString
            Dim n As Integer = AscW(c)
            For d As Integer = 3 To 0 Step -1
                sb.Append(Digits((n \ CInt(36 ^ d)) Mod 36))
            Next
        Next
        Return sb.ToString
    End Function

    ''' <summary>Plain text of a stored CID, NAME or LNAME: Decode(Encode(x)) = x. Text that is not in the stored form comes back as it is.</summary>
    Public Function Decode(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Dim s As String = value.ToString
        If s.Length Mod 4 <> 0 Then Return s
        Dim sb As New System.Text.StringBuilder
        For i As Integer = 0 To s.Length - 1 Step 4
            Dim n As Integer = 0
            For d As Integer = 0 To 3
                Dim k As Integer = Digits.IndexOf(s(i + d))
                If k < 0 Then Return s
                n = n * 36 + k
            Next
            If n > &HFFFF Then Return s
            sb.Append(ChrW(n))
        Next
        Return sb.ToString
    End Function

    Private Const Digits As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"

    ''' <summary>MD5 of a file's bytes as lower-case hex.</summary>
    Public Function md5_hash(ByVal fileName As String) As String
        Using md5 As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create(), fs As IO.FileStream = IO.File.OpenRead(fileName)
            Return BitConverter.ToString(md5.ComputeHash(fs)).Replace("-", "").ToLower()
        End Using
    End Function

#End Region

#Region "Lookups"

    ' True when the table has a row that fits the condition; @p0, @p1 ... take the values in order.
    Private Function Found(ByVal table As String, ByVal where As String, ByVal ParamArray values() As Object) As Boolean
        Dim v As Object = FirstValue("1", table, where, values)
        Return v IsNot Nothing AndAlso Not IsDBNull(v)
    End Function

    Private Function FirstValue(ByVal field As String, ByVal table As String, ByVal where As String, ByVal values() As Object) As Object
        Dim typed() As Object = values.Select(Function(v) CObj(Trim("" & v))).ToArray()
        Dim dt As DataTable = ClsDataAccess.Query(ClsDataAccess.Conn(), "SELECT " & field & " FROM " & table & " WHERE " & where & " LIMIT 1", typed).Tables(0)
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0)(0))
    End Function

    Public Function CheckPROVIDER(ByVal code As String) As Boolean
        Return Found("m_provider", "PROVIDER = @p0", code)
    End Function

    Public Function CheckHOSP(ByVal code As String) As Boolean
        Return Found("l_hospitals", "HOSPCODE = @p0", code)
    End Function

    Public Function CheckPERSON(ByVal pid As String) As Boolean
        Return Found("m_person", "PID = @p0", pid)
    End Function

    ''' <summary>A lab whose result is picked from l_lab_result (RESULT_TYPE 1).</summary>
    Public Function CheckLAB(ByVal code As String) As Boolean
        Return Found("l_labprice", "LAB_CODE = @p0 AND RESULT_TYPE = '1'", code)
    End Function

    ''' <summary>A lab whose result is free text (RESULT_TYPE 2).</summary>
    Public Function CheckLAB2(ByVal code As String) As Boolean
        Return Found("l_labprice", "LAB_CODE = @p0 AND RESULT_TYPE = '2'", code)
    End Function

    Public Function CheckLABCODE(ByVal code As String) As Boolean
        Return Found("l_labprice", "LAB_CODE = @p0", code)
    End Function

    Public Function CheckUNIT(ByVal code As String) As Boolean
        Return Found("l_unit", "UNIT_CODE = @p0", code)
    End Function

    Public Function CheckClinic(ByVal code As String) As Boolean
        Return Found("l_clinic_hosp", "CLINIC_CODE = @p0", code)
    End Function

    Public Function CheckTYPEIN(ByVal code As String) As Boolean
        Return Found("l_typein", "TYPEIN_CODE = @p0", code)
    End Function

    Public Function CheckTYPEOUT(ByVal code As String) As Boolean
        Return Found("l_typeout", "TYPEOUT_CODE = @p0", code)
    End Function

    Public Function CheckCAUSEOUT(ByVal code As String) As Boolean
        Return Found("l_causeout", "CAUSEOUT_CODE = @p0", code)
    End Function

    Public Function CheckTYPEDISCH(ByVal code As String) As Boolean
        Return Found("l_typedisch", "TYPEDISCH_CODE = @p0", code)
    End Function

    Public Function CheckINSTYPE_NEW(ByVal code As String) As Boolean
        Return Found("l_instype_new", "INSTYPE_CODE = @p0", code)
    End Function

    Public Function CheckINSTYPE_OLD(ByVal code As String) As Boolean
        Return Found("l_instype_old", "INSTYPE_CODE = @p0", code)
    End Function

    Public Function CheckVACCINETYPE(ByVal code As String) As Boolean
        Return Found("l_vaccinetype", "VACCINE_CODE = @p0", code)
    End Function

    Public Function CheckCHARGEITEM(ByVal code As String) As Boolean
        Return Found("l_chargeitem", "CHARGEITEM_CODE = @p0", code)
    End Function

    Public Function CheckCOMSERVICE(ByVal code As String) As Boolean
        Return Found("l_comservice", "COMSERVICE_CODE = @p0", code)
    End Function

    Public Function CheckPPSPECIAL(ByVal code As String) As Boolean
        Return Found("l_ppspecial", "PPSPECIAL_CODE = @p0", code)
    End Function

    Public Function CheckCOMACTIVITY(ByVal code As String) As Boolean
        Return Found("l_comactivity", "COMACTIVITY_CODE = @p0", code)
    End Function

    Public Function CheckREHAB(ByVal code As String) As Boolean
        Return Found("l_rehabcode", "REHABCODE_CODE = @p0", code)
    End Function

    Public Function CheckICF(ByVal code As String) As Boolean
        Return Found("l_icf", "ICF_CODE = @p0", code)
    End Function

    Public Function CheckFUNCTIONAL(ByVal code As String) As Boolean
        Return Found("l_functional_test", "FUNCTIONAL_CODE = @p0", code)
    End Function

    Public Function CheckDISABTYPE(ByVal code As String) As Boolean
        Return Found("l_disabtype", "DISABTYPE_CODE = @p0", code)
    End Function

    Public Function CheckSYMPTOM(ByVal code As String) As Boolean
        Return Found("l_symptom", "SYMPTOM_CODE = @p0", code)
    End Function

    Public Function CheckSCHOOLTYPE(ByVal code As String) As Boolean
        Return Found("l_schooltype", "SCHOOLTYPE_CODE = @p0", code)
    End Function

    Public Function CheckCLASS(ByVal code As String, ByVal schoolType As String) As Boolean
        Return Found("l_schooltype_class", "CLASS_CODE = @p0 AND SCHOOLTYPE_CODE = @p1", code, schoolType)
    End Function

    Public Function CheckCOUNCIL(ByVal code As String) As Boolean
        Return Found("l_council", "COUNCIL_CODE = @p0", code)
    End Function

    Public Function CheckPROVIDERTYPE(ByVal code As String) As Boolean
        Return Found("l_providertype", "PROVIDER_CODE = @p0", code)
    End Function

    Public Function CheckPRENAME(ByVal code As String) As Boolean
        Return Found("l_prename", "PRENAME_CODE = @p0", code)
    End Function

    Public Function CheckOCCUPATION(ByVal code As String) As Boolean
        Return Found("l_occupation", "OCCUPATION_CODE = @p0", code)
    End Function

    Public Function CheckNATION(ByVal code As String) As Boolean
        Return Found("l_nation", "NATION_CODE = @p0", code)
    End Function

    Public Function CheckRELIGION(ByVal code As String) As Boolean
        Return Found("l_religion", "RELIGION_CODE = @p0", code)
    End Function

    Public Function CheckEDUCATION(ByVal code As String) As Boolean
        Return Found("l_education", "EDUCATION_CODE = @p0", code)
    End Function

    Public Function CheckTYPEAREA(ByVal code As String) As Boolean
        Return Found("l_typearea", "TYPEAREA_CODE = @p0", code)
    End Function

    Public Function CheckBRESULT(ByVal code As String) As Boolean
        Return Found("l_bresult", "BRESULT_CODE = @p0", code)
    End Function

    Public Function CheckCOMPLICATION(ByVal code As String) As Boolean
        Return Found("l_surveillance_comp", "CODE_NEW = @p0", code)
    End Function

    Public Function CheckCORANISM(ByVal code As String) As Boolean
        Return Found("l_surveillance_orga", "CODE_NEW = @p0", code)
    End Function

    ''' <summary>A diagnosis code that is reported to surveillance (506).</summary>
    Public Function CheckSURVILLANCE(ByVal diagCode As String) As Boolean
        Return Found("l_surveillance", "CODE = @p0 AND STATUS = '1'", diagCode)
    End Function

    ''' <summary>The 506 code shown is the one that belongs to the diagnosis.</summary>
    Public Function Check506(ByVal code506 As String, ByVal diagCode As String) As Boolean
        Return code506 <> "" And ClsBusiness.Lc_Business.SELECT_NAME_506(diagCode) = code506
    End Function

    ''' <summary>A dose of this drug's own dose list (d_drug_dose).</summary>
    Public Function CheckDRUG_DOSE(ByVal didstd As String, ByVal dose As String) As Boolean
        Return Found("d_drug_dose", "DRUG_ID = @p0 AND ROWID = @p1", didstd, dose)
    End Function

    Public Function CheckAEPLACE(ByVal code As String) As Boolean
        Return Found("l_aeplace", "AEPLACE_CODE = @p0", code)
    End Function

    Public Function CheckAETYPE(ByVal code As String) As Boolean
        Return Found("l_aetype", "AETYPE_CODE = @p0", code)
    End Function

    Public Function CheckTYPEIN_AE(ByVal code As String) As Boolean
        Return Found("l_typein_ae", "TYPEIN_AE_CODE = @p0", code)
    End Function

    Public Function CheckVEHICLE(ByVal code As String) As Boolean
        Return Found("l_vehicle", "VEHICLE_CODE = @p0", code)
    End Function

    Public Function CheckURGENCY(ByVal code As String) As Boolean
        Return Found("l_urgency", "URGENCY_CODE = @p0", code)
    End Function

    Public Function CheckCOMA_EYE(ByVal code As String) As Boolean
        Return Found("l_coma_eye", "COMA_EYE_CODE = @p0", code)
    End Function

    Public Function CheckCOMA_SPEAK(ByVal code As String) As Boolean
        Return Found("l_coma_speak", "COMA_SPEAK_CODE = @p0", code)
    End Function

    Public Function CheckCOMA_MOVEMENT(ByVal code As String) As Boolean
        Return Found("l_coma_movement", "COMA_MOVEMENT_CODE = @p0", code)
    End Function

    ''' <summary>A province of the unit's own area (l_area).</summary>
    Public Function CheckCHANGWAT(ByVal changwat As String) As Boolean
        Return Found("l_area", "PROVINCE_ID = @p0", changwat)
    End Function

    Public Function CheckAMPUR(ByVal changwat As String, ByVal ampur As String) As Boolean
        Return Found("l_area", "PROVINCE_ID = @p0 AND AMPHUR_ID = @p1", changwat, ampur)
    End Function

    Public Function CheckTAMBON(ByVal changwat As String, ByVal ampur As String, ByVal tambon As String) As Boolean
        Return Found("l_area", "PROVINCE_ID = @p0 AND AMPHUR_ID = @p1 AND TAMBOL_ID = @p2", changwat, ampur, tambon)
    End Function

    ''' <summary>Any province of the country (l_catm).</summary>
    Public Function CheckCHANGWat_ALL(ByVal changwat As String) As Boolean
        Return Found("l_catm", "PROVINCE_ID = @p0", changwat)
    End Function

    Public Function CheckAMPUR_ALL(ByVal changwat As String, ByVal ampur As String) As Boolean
        Return Found("l_catm", "PROVINCE_ID = @p0 AND AMPHUR_ID = @p1", changwat, ampur)
    End Function

    Public Function CheckTAMBON_ALL(ByVal changwat As String, ByVal ampur As String, ByVal tambon As String) As Boolean
        Return Found("l_cat", "PROVINCE_ID = @p0 AND AMPHUR_ID = @p1 AND TAMBOL_ID = @p2", changwat, ampur, tambon)
    End Function

    ''' <summary>The ANC visit number whose week window (l_ancno) holds the gestational age, or "".</summary>
    Public Function CheckANCNO(ByVal ga As String) As String
        Dim v As Object = FirstValue("ANCNO", "l_ancno", "@p0 + 0 >= WEEK_START + 0 AND @p0 + 0 <= WEEK_END + 0 ORDER BY ANCNO + 0", New Object() {ga})
        If v Is Nothing OrElse IsDBNull(v) Then Return ""
        Return v.ToString
    End Function

    ''' <summary>Thai citizen ID: 13 digits whose last one is the check digit of the first twelve.</summary>
    Public Function CheckCID(ByVal cid As String) As Boolean
        cid = ("" & cid).Replace("-", "").Replace(" ", "")
        If cid.Length <> 13 OrElse Not cid.All(Function(c) Char.IsDigit(c)) Then Return False
        Dim sum As Integer = 0
        For i As Integer = 0 To 11
            sum += (AscW(cid(i)) - 48) * (13 - i)
        Next
        Return (11 - sum Mod 11) Mod 10 = AscW(cid(12)) - 48
    End Function

    ''' <summary>Compares a measured value with a limit of l_pingpong_config by its operator (S1 ... S8).</summary>
    Public Function CheckPINGPONG1(ByVal value As Object, ByVal limit As Object, ByVal op As Object) As Boolean
        If value Is Nothing OrElse IsDBNull(value) OrElse IsDBNull(limit) OrElse Not IsNumeric(value) OrElse Not IsNumeric(limit) Then Return False
        Dim v As Double = CDbl(value), l As Double = CDbl(limit)
        Select Case Trim("" & op)
            Case ">" : Return v > l
            Case "<" : Return v < l
            Case ">=" : Return v >= l
            Case "<=" : Return v <= l
            Case "=" : Return v = l
        End Select
        Return False
    End Function

#End Region

#Region "Amount in Thai words"

    ''' <summary>A money amount in Thai words for receipts, e.g. 121.50 = หนึ่งร้อยยี่สิบเอ็ดบาทห้าสิบสตางค์.</summary>
    Public Function NumberToThaiWord(ByVal amount As Double) As String
        Dim satang As Long = CLng(Math.Round(Math.Abs(amount) * 100, MidpointRounding.AwayFromZero))
        Dim baht As Long = satang \ 100
        satang = satang Mod 100
        Dim text As String = ""
        If baht > 0 Then text = ThaiNumber(baht) & "บาท"
        If satang > 0 Then
            text &= ThaiNumber(satang) & "สตางค์"
        Else
            text = If(baht > 0, text, "ศูนย์บาท") & "ถ้วน"
        End If
        Return If(amount < 0, "ลบ", "") & text
    End Function

    Private Function ThaiNumber(ByVal n As Long) As String
        Dim digits() As String = {"", "หนึ่ง", "สอง", "สาม", "สี่", "ห้า", "หก", "เจ็ด", "แปด", "เก้า"}
        Dim places() As String = {"", "สิบ", "ร้อย", "พัน", "หมื่น", "แสน"}
        If n >= 1000000 Then Return ThaiNumber(n \ 1000000) & "ล้าน" & If(n Mod 1000000 > 0, ThaiNumber(n Mod 1000000), "")
        Dim s As String = n.ToString, text As String = ""
        For i As Integer = 0 To s.Length - 1
            Dim d As Integer = AscW(s(i)) - 48, place As Integer = s.Length - 1 - i
            If d = 0 Then Continue For
            If place = 1 And d = 1 Then
                text &= "สิบ"
            ElseIf place = 1 And d = 2 Then
                text &= "ยี่สิบ"
            ElseIf place = 0 And d = 1 And s.Length > 1 Then
                text &= "เอ็ด"
            Else
                text &= digits(d) & places(place)
            End If
        Next
        Return text
    End Function

#End Region

End Module
