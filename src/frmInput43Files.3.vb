' Loads the text files chosen for an upload into temporary database tables and records each load
' in an upload log. ImportText2 finds each expected upper-case file name in fileListUC and takes
' the entry at the same index in chkFileList as that file's path. It stores each found path in a
' form-level field and reserves one upload number in tmpROWID. It then calls one Import_ routine
' for each file that is present. The chkBASIC check box limits the run to a smaller set of file
' types, and chkNotProvider skips PROVIDER. Import_PERSON shows the pattern for one file:
' bulk-load it, clean it, count the rows, log the count under tmpROWID and show the log rows.
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip

Partial Public Class frmInput43Files
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole import for the files now listed. Each file type is looked up by name, so a
    ''' type that is absent from fileListUC is never touched and its path field keeps whatever value
    ''' it already held.
    ''' </summary>
    Private Sub ImportText2()

        ' Repaints the status strip so that any text set before this call shows before the loads
        ' begin.
        StatusStrip1.Refresh()

        Try

            ' The checked branch handles a reduced set of files. While the box is checked, files
            ' such as SERVICE, APPOINTMENT, ACCIDENT, the OPD and IPD files, LABFU, DENTAL,
            ' CHRONICFU, COMMUNITY_SERVICE, ICF, FUNCTIONAL and COMMUNITY_ACTIVITY are ignored
            ' even if they are in the list.
            If chkBASIC.Checked = True Then

                ' fileListUC and chkFileList must stay parallel, because the index of a name in
                ' one picks the entry in the other. For example, if "HOME" is at index 3, hom
                ' receives chkFileList(3). Array.IndexOf matches exactly and is case-sensitive,
                ' and if a name appears twice only the first is used.
                If Array.IndexOf(fileListUC, "HOME") <> -1 Then
                    hom = chkFileList(Array.IndexOf(fileListUC, "HOME"))
                End If
                If Array.IndexOf(fileListUC, "PERSON") <> -1 Then
                    per = chkFileList(Array.IndexOf(fileListUC, "PERSON"))
                End If
                If Array.IndexOf(fileListUC, "PROVIDER") <> -1 Then
                    pvd = chkFileList(Array.IndexOf(fileListUC, "PROVIDER"))
                End If
                If Array.IndexOf(fileListUC, "ADDRESS") <> -1 Then
                    add = chkFileList(Array.IndexOf(fileListUC, "ADDRESS"))
                End If
                If Array.IndexOf(fileListUC, "DRUGALLERGY") <> -1 Then
                    rxa = chkFileList(Array.IndexOf(fileListUC, "DRUGALLERGY"))
                End If
                If Array.IndexOf(fileListUC, "CARD") <> -1 Then
                    crd = chkFileList(Array.IndexOf(fileListUC, "CARD"))
                End If
                If Array.IndexOf(fileListUC, "DEATH") <> -1 Then
                    dth = chkFileList(Array.IndexOf(fileListUC, "DEATH"))
                End If

                If Array.IndexOf(fileListUC, "EPI") <> -1 Then
                    epi = chkFileList(Array.IndexOf(fileListUC, "EPI"))
                End If
                If Array.IndexOf(fileListUC, "FP") <> -1 Then
                    fpp = chkFileList(Array.IndexOf(fileListUC, "FP"))
                End If
                If Array.IndexOf(fileListUC, "PRENATAL") <> -1 Then
                    pnt = chkFileList(Array.IndexOf(fileListUC, "PRENATAL"))
                End If
                If Array.IndexOf(fileListUC, "ANC") <> -1 Then
                    anc = chkFileList(Array.IndexOf(fileListUC, "ANC"))
                End If
                If Array.IndexOf(fileListUC, "LABOR") <> -1 Then
                    lbr = chkFileList(Array.IndexOf(fileListUC, "LABOR"))
                End If
                If Array.IndexOf(fileListUC, "NEWBORN") <> -1 Then
                    nbr = chkFileList(Array.IndexOf(fileListUC, "NEWBORN"))
                End If

                ' The order of these lookups does not matter, because each one only fills its own
                ' field; the import order is set by the calls further down.
                If Array.IndexOf(fileListUC, "SURVEILLANCE") <> -1 Then
                    sur = chkFileList(Array.IndexOf(fileListUC, "SURVEILLANCE"))
                End If
                If Array.IndexOf(fileListUC, "WOMEN") <> -1 Then
                    wom = chkFileList(Array.IndexOf(fileListUC, "WOMEN"))
                End If
                If Array.IndexOf(fileListUC, "POSTNATAL") <> -1 Then
                    pon = chkFileList(Array.IndexOf(fileListUC, "POSTNATAL"))
                End If
                If Array.IndexOf(fileListUC, "NEWBORNCARE") <> -1 Then
                    nbc = chkFileList(Array.IndexOf(fileListUC, "NEWBORNCARE"))
                End If
                If Array.IndexOf(fileListUC, "SPECIALPP") <> -1 Then
                    spp = chkFileList(Array.IndexOf(fileListUC, "SPECIALPP"))
                End If
                If Array.IndexOf(fileListUC, "NCDSCREEN") <> -1 Then
                    ncd = chkFileList(Array.IndexOf(fileListUC, "NCDSCREEN"))
                End If
                If Array.IndexOf(fileListUC, "CHRONIC") <> -1 Then
                    chr = chkFileList(Array.IndexOf(fileListUC, "CHRONIC"))
                End If
                If Array.IndexOf(fileListUC, "DISABILITY") <> -1 Then
                    dis = chkFileList(Array.IndexOf(fileListUC, "DISABILITY"))
                End If
                If Array.IndexOf(fileListUC, "REHABILITATION") <> -1 Then
                    reh = chkFileList(Array.IndexOf(fileListUC, "REHABILITATION"))
                End If
                If Array.IndexOf(fileListUC, "VILLAGE") <> -1 Then
                    vil = chkFileList(Array.IndexOf(fileListUC, "VILLAGE"))
                End If
                If Array.IndexOf(fileListUC, "NUTRITION") <> -1 Then
                    nut = chkFileList(Array.IndexOf(fileListUC, "NUTRITION"))
                End If
                ' The upload number is the largest ROWID in m_files_upload plus one. Adding 0
                ' makes MAX compare numbers, so 10 ranks above 9 even if the column holds text.
                Dim dsUPLOAD_ID_MAX As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" MAX(ROWID+0) AS AMOUNT", "m_files_upload", "")
                ' MAX over an empty table returns one row holding NULL, which is caught here and
                ' starts numbering at 1. Otherwise a highest ROWID of 41 gives 42. The number is
                ' only computed here, not inserted, and every Import_ call below uses it as
                ' FILE_ID and UPLOAD_ID.
                If Not IsDBNull(dsUPLOAD_ID_MAX.Tables(0).Rows(0)("AMOUNT")) Then
                    tmpROWID = CInt(dsUPLOAD_ID_MAX.Tables(0).Rows(0)("AMOUNT")) + 1
                Else
                    ' This branch stores the string "1" and the other stores an integer; both end
                    ' up concatenated into SQL text, where they read the same.
                    tmpROWID = "1"
                End If
                '===

                If Array.IndexOf(fileListUC, "PERSON") <> -1 Then Import_PERSON()
                ' Each routine finishes before the next one starts, and all of them share
                ' tmpROWID. Any exception thrown out of one call, including a
                ' FileNotFoundException, jumps to the handlers at the end and skips every import
                ' after it.
                If Array.IndexOf(fileListUC, "ADDRESS") <> -1 Then Import_ADDRESS()
                If Array.IndexOf(fileListUC, "DEATH") <> -1 Then Import_DEATH()
                If Array.IndexOf(fileListUC, "CARD") <> -1 Then Import_CARD()
                If Array.IndexOf(fileListUC, "DRUGALLERGY") <> -1 Then Import_DRUGALLERGY()
                If Array.IndexOf(fileListUC, "HOME") <> -1 Then Import_HOME()

                If Array.IndexOf(fileListUC, "SURVEILLANCE") <> -1 Then Import_SURVEILLANCE()
                If Array.IndexOf(fileListUC, "WOMEN") <> -1 Then Import_WOMEN()
                If Array.IndexOf(fileListUC, "FP") <> -1 Then Import_FP()
                If Array.IndexOf(fileListUC, "EPI") <> -1 Then Import_EPI()
                If Array.IndexOf(fileListUC, "NUTRITION") <> -1 Then Import_NUTRITION()
                If Array.IndexOf(fileListUC, "PRENATAL") <> -1 Then Import_PRENATAL()
                If Array.IndexOf(fileListUC, "ANC") <> -1 Then Import_ANC()
                If Array.IndexOf(fileListUC, "LABOR") <> -1 Then Import_LABOR()
                If Array.IndexOf(fileListUC, "POSTNATAL") <> -1 Then Import_POSTNATAL()
                If Array.IndexOf(fileListUC, "NEWBORN") <> -1 Then Import_NEWBORN()
                If Array.IndexOf(fileListUC, "NEWBORNCARE") <> -1 Then Import_NEWBORNCARE()
                If Array.IndexOf(fileListUC, "SPECIALPP") <> -1 Then Import_SPECIALPP()
                If Array.IndexOf(fileListUC, "NCDSCREEN") <> -1 Then Import_NCDSCREEN()
                If Array.IndexOf(fileListUC, "CHRONIC") <> -1 Then Import_CHRONIC()
                If Array.IndexOf(fileListUC, "DISABILITY") <> -1 Then Import_DISABILITY()
                If Array.IndexOf(fileListUC, "REHABILITATION") <> -1 Then Import_REHABILITATION()
                If Array.IndexOf(fileListUC, "VILLAGE") <> -1 Then Import_VILLAGE()
                '===
                If chkNotProvider.Checked = False Then
                    ' PROVIDER is always imported last. It is skipped when chkNotProvider is
                    ' checked, even though pvd was still set above.
                    If Array.IndexOf(fileListUC, "PROVIDER") <> -1 Then Import_PROVIDER()
                End If

            Else

                ' The unchecked branch repeats the same lookups and adds the service, OPD, IPD and
                ' other files. Its path fields are the same ones the checked branch uses.
                If Array.IndexOf(fileListUC, "HOME") <> -1 Then
                    hom = chkFileList(Array.IndexOf(fileListUC, "HOME"))
                End If
                If Array.IndexOf(fileListUC, "PERSON") <> -1 Then
                    per = chkFileList(Array.IndexOf(fileListUC, "PERSON"))
                End If
                If Array.IndexOf(fileListUC, "PROVIDER") <> -1 Then
                    pvd = chkFileList(Array.IndexOf(fileListUC, "PROVIDER"))
                End If
                If Array.IndexOf(fileListUC, "ADDRESS") <> -1 Then
                    add = chkFileList(Array.IndexOf(fileListUC, "ADDRESS"))
                End If
                If Array.IndexOf(fileListUC, "DRUGALLERGY") <> -1 Then
                    rxa = chkFileList(Array.IndexOf(fileListUC, "DRUGALLERGY"))
                End If
                If Array.IndexOf(fileListUC, "CARD") <> -1 Then
                    crd = chkFileList(Array.IndexOf(fileListUC, "CARD"))
                End If
                If Array.IndexOf(fileListUC, "DEATH") <> -1 Then
                    dth = chkFileList(Array.IndexOf(fileListUC, "DEATH"))
                End If
                If Array.IndexOf(fileListUC, "SERVICE") <> -1 Then
                    ser = chkFileList(Array.IndexOf(fileListUC, "SERVICE"))
                End If
                If Array.IndexOf(fileListUC, "APPOINTMENT") <> -1 Then
                    app = chkFileList(Array.IndexOf(fileListUC, "APPOINTMENT"))
                End If
                If Array.IndexOf(fileListUC, "DIAGNOSIS_OPD") <> -1 Then
                    dxo = chkFileList(Array.IndexOf(fileListUC, "DIAGNOSIS_OPD"))
                End If
                If Array.IndexOf(fileListUC, "PROCEDURE_OPD") <> -1 Then
                    pxo = chkFileList(Array.IndexOf(fileListUC, "PROCEDURE_OPD"))
                End If
                If Array.IndexOf(fileListUC, "DRUG_OPD") <> -1 Then
                    rxo = chkFileList(Array.IndexOf(fileListUC, "DRUG_OPD"))
                End If
                If Array.IndexOf(fileListUC, "CHARGE_OPD") <> -1 Then
                    cho = chkFileList(Array.IndexOf(fileListUC, "CHARGE_OPD"))
                End If
                If Array.IndexOf(fileListUC, "LABFU") <> -1 Then
                    lab = chkFileList(Array.IndexOf(fileListUC, "LABFU"))
                End If
                If Array.IndexOf(fileListUC, "EPI") <> -1 Then
                    epi = chkFileList(Array.IndexOf(fileListUC, "EPI"))
                End If
                If Array.IndexOf(fileListUC, "FP") <> -1 Then
                    fpp = chkFileList(Array.IndexOf(fileListUC, "FP"))
                End If
                If Array.IndexOf(fileListUC, "PRENATAL") <> -1 Then
                    pnt = chkFileList(Array.IndexOf(fileListUC, "PRENATAL"))
                End If
                If Array.IndexOf(fileListUC, "ANC") <> -1 Then
                    anc = chkFileList(Array.IndexOf(fileListUC, "ANC"))
                End If
                If Array.IndexOf(fileListUC, "LABOR") <> -1 Then
                    lbr = chkFileList(Array.IndexOf(fileListUC, "LABOR"))
                End If
                If Array.IndexOf(fileListUC, "NEWBORN") <> -1 Then
                    nbr = chkFileList(Array.IndexOf(fileListUC, "NEWBORN"))
                End If
                If Array.IndexOf(fileListUC, "SURVEILLANCE") <> -1 Then
                    sur = chkFileList(Array.IndexOf(fileListUC, "SURVEILLANCE"))
                End If
                If Array.IndexOf(fileListUC, "WOMEN") <> -1 Then
                    wom = chkFileList(Array.IndexOf(fileListUC, "WOMEN"))
                End If
                If Array.IndexOf(fileListUC, "POSTNATAL") <> -1 Then
                    pon = chkFileList(Array.IndexOf(fileListUC, "POSTNATAL"))
                End If
                If Array.IndexOf(fileListUC, "NEWBORNCARE") <> -1 Then
                    nbc = chkFileList(Array.IndexOf(fileListUC, "NEWBORNCARE"))
                End If
                If Array.IndexOf(fileListUC, "DENTAL") <> -1 Then
                    den = chkFileList(Array.IndexOf(fileListUC, "DENTAL"))
                End If
                If Array.IndexOf(fileListUC, "SPECIALPP") <> -1 Then
                    spp = chkFileList(Array.IndexOf(fileListUC, "SPECIALPP"))
                End If
                If Array.IndexOf(fileListUC, "NCDSCREEN") <> -1 Then
                    ncd = chkFileList(Array.IndexOf(fileListUC, "NCDSCREEN"))
                End If
                If Array.IndexOf(fileListUC, "CHRONIC") <> -1 Then
                    chr = chkFileList(Array.IndexOf(fileListUC, "CHRONIC"))
                End If
                If Array.IndexOf(fileListUC, "CHRONICFU") <> -1 Then
                    chf = chkFileList(Array.IndexOf(fileListUC, "CHRONICFU"))
                End If
                If Array.IndexOf(fileListUC, "COMMUNITY_SERVICE") <> -1 Then
                    cms = chkFileList(Array.IndexOf(fileListUC, "COMMUNITY_SERVICE"))
                End If
                If Array.IndexOf(fileListUC, "DISABILITY") <> -1 Then
                    dis = chkFileList(Array.IndexOf(fileListUC, "DISABILITY"))
                End If
                If Array.IndexOf(fileListUC, "ICF") <> -1 Then
                    icf = chkFileList(Array.IndexOf(fileListUC, "ICF"))
                End If
                If Array.IndexOf(fileListUC, "FUNCTIONAL") <> -1 Then
                    fun = chkFileList(Array.IndexOf(fileListUC, "FUNCTIONAL"))
                End If
                If Array.IndexOf(fileListUC, "REHABILITATION") <> -1 Then
                    reh = chkFileList(Array.IndexOf(fileListUC, "REHABILITATION"))
                End If
                If Array.IndexOf(fileListUC, "VILLAGE") <> -1 Then
                    vil = chkFileList(Array.IndexOf(fileListUC, "VILLAGE"))
                End If
                If Array.IndexOf(fileListUC, "COMMUNITY_ACTIVITY") <> -1 Then
                    cma = chkFileList(Array.IndexOf(fileListUC, "COMMUNITY_ACTIVITY"))
                End If
                If Array.IndexOf(fileListUC, "ACCIDENT") <> -1 Then
                    acc = chkFileList(Array.IndexOf(fileListUC, "ACCIDENT"))
                End If
                If Array.IndexOf(fileListUC, "NUTRITION") <> -1 Then
                    nut = chkFileList(Array.IndexOf(fileListUC, "NUTRITION"))
                End If

                If Array.IndexOf(fileListUC, "ADMISSION") <> -1 Then
                    adm = chkFileList(Array.IndexOf(fileListUC, "ADMISSION"))
                End If
                If Array.IndexOf(fileListUC, "DIAGNOSIS_IPD") <> -1 Then
                    dxi = chkFileList(Array.IndexOf(fileListUC, "DIAGNOSIS_IPD"))
                End If
                If Array.IndexOf(fileListUC, "PROCEDURE_IPD") <> -1 Then
                    pxi = chkFileList(Array.IndexOf(fileListUC, "PROCEDURE_IPD"))
                End If
                If Array.IndexOf(fileListUC, "DRUG_IPD") <> -1 Then
                    rxi = chkFileList(Array.IndexOf(fileListUC, "DRUG_IPD"))
                End If
                If Array.IndexOf(fileListUC, "CHARGE_IPD") <> -1 Then
                    chi = chkFileList(Array.IndexOf(fileListUC, "CHARGE_IPD"))
                End If
                ' The upload number is derived here in the same way as in the checked branch, so
                ' both branches start from the same number for the same table contents.
                Dim dsUPLOAD_ID_MAX As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" MAX(ROWID+0) AS AMOUNT", "m_files_upload", "")
                If Not IsDBNull(dsUPLOAD_ID_MAX.Tables(0).Rows(0)("AMOUNT")) Then
                    tmpROWID = CInt(dsUPLOAD_ID_MAX.Tables(0).Rows(0)("AMOUNT")) + 1
                Else
                    tmpROWID = "1"
                End If
                '===
                If Array.IndexOf(fileListUC, "PERSON") <> -1 Then Import_PERSON()
                If Array.IndexOf(fileListUC, "ADDRESS") <> -1 Then Import_ADDRESS()
                If Array.IndexOf(fileListUC, "DEATH") <> -1 Then Import_DEATH()
                If Array.IndexOf(fileListUC, "CARD") <> -1 Then Import_CARD()
                If Array.IndexOf(fileListUC, "DRUGALLERGY") <> -1 Then Import_DRUGALLERGY()
                If Array.IndexOf(fileListUC, "HOME") <> -1 Then Import_HOME()

                ' In this branch SERVICE is imported before APPOINTMENT, ACCIDENT and the OPD
                ' files, and ADMISSION before the IPD files. All of them run after the PERSON
                ' group.
                If Array.IndexOf(fileListUC, "SERVICE") <> -1 Then Import_SERVICE()
                If Array.IndexOf(fileListUC, "APPOINTMENT") <> -1 Then Import_APPOINTMENT()
                If Array.IndexOf(fileListUC, "ACCIDENT") <> -1 Then Import_ACCIDENT()

                If Array.IndexOf(fileListUC, "DIAGNOSIS_OPD") <> -1 Then Import_DIAGNOSIS_OPD()
                If Array.IndexOf(fileListUC, "PROCEDURE_OPD") <> -1 Then Import_PROCEDURE_OPD()
                If Array.IndexOf(fileListUC, "DRUG_OPD") <> -1 Then Import_DRUG_OPD()
                If Array.IndexOf(fileListUC, "CHARGE_OPD") <> -1 Then Import_CHARGE_OPD()

                If Array.IndexOf(fileListUC, "ADMISSION") <> -1 Then Import_ADMISSION()
                If Array.IndexOf(fileListUC, "DIAGNOSIS_IPD") <> -1 Then Import_DIAGNOSIS_IPD()
                If Array.IndexOf(fileListUC, "PROCEDURE_IPD") <> -1 Then Import_PROCEDURE_IPD()
                If Array.IndexOf(fileListUC, "DRUG_IPD") <> -1 Then Import_DRUG_IPD()
                If Array.IndexOf(fileListUC, "CHARGE_IPD") <> -1 Then Import_CHARGE_IPD()

                If Array.IndexOf(fileListUC, "SURVEILLANCE") <> -1 Then Import_SURVEILLANCE()
                If Array.IndexOf(fileListUC, "WOMEN") <> -1 Then Import_WOMEN()
                If Array.IndexOf(fileListUC, "FP") <> -1 Then Import_FP()
                If Array.IndexOf(fileListUC, "EPI") <> -1 Then Import_EPI()
                If Array.IndexOf(fileListUC, "NUTRITION") <> -1 Then Import_NUTRITION()
                If Array.IndexOf(fileListUC, "PRENATAL") <> -1 Then Import_PRENATAL()
                If Array.IndexOf(fileListUC, "ANC") <> -1 Then Import_ANC()
                If Array.IndexOf(fileListUC, "LABOR") <> -1 Then Import_LABOR()
                If Array.IndexOf(fileListUC, "POSTNATAL") <> -1 Then Import_POSTNATAL()
                If Array.IndexOf(fileListUC, "NEWBORN") <> -1 Then Import_NEWBORN()
                If Array.IndexOf(fileListUC, "NEWBORNCARE") <> -1 Then Import_NEWBORNCARE()
                If Array.IndexOf(fileListUC, "DENTAL") <> -1 Then Import_DENTAL()
                If Array.IndexOf(fileListUC, "SPECIALPP") <> -1 Then Import_SPECIALPP()
                If Array.IndexOf(fileListUC, "NCDSCREEN") <> -1 Then Import_NCDSCREEN()
                If Array.IndexOf(fileListUC, "CHRONIC") <> -1 Then Import_CHRONIC()
                If Array.IndexOf(fileListUC, "CHRONICFU") <> -1 Then Import_CHRONICFU()
                If Array.IndexOf(fileListUC, "LABFU") <> -1 Then Import_LABFU()
                If Array.IndexOf(fileListUC, "COMMUNITY_SERVICE") <> -1 Then Import_COMMUNITY_SERVICE()
                If Array.IndexOf(fileListUC, "DISABILITY") <> -1 Then Import_DISABILITY()
                If Array.IndexOf(fileListUC, "ICF") <> -1 Then Import_ICF()
                If Array.IndexOf(fileListUC, "FUNCTIONAL") <> -1 Then Import_FUNCTIONAL()
                If Array.IndexOf(fileListUC, "REHABILITATION") <> -1 Then Import_REHABILITATION()
                If Array.IndexOf(fileListUC, "VILLAGE") <> -1 Then Import_VILLAGE()
                If Array.IndexOf(fileListUC, "COMMUNITY_ACTIVITY") <> -1 Then Import_COMMUNITY_ACTIVITY()
                '===

                If chkNotProvider.Checked = False Then
                    ' The PROVIDER rule is the same as in the checked branch: it runs last, and
                    ' only when chkNotProvider is clear.
                    If Array.IndexOf(fileListUC, "PROVIDER") <> -1 Then Import_PROVIDER()
                End If

            End If
        Catch ex As FileNotFoundException
        Catch ex As Exception
            ' A missing file ends the import silently through the empty handler above, so no later
            ' file is imported. Any other error is shown in a message box and then passed to the
            ' caller.
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Loads the PERSON file at path per into TMP_PERSON and tags the rows with the user and
    ''' tmpROWID. If nothing arrived, it tries a second loader. It then removes rows that lack all
    ''' three key fields, logs the final count in m_upload and shows the log rows. It relies on
    ''' ImportText2 having set per and tmpROWID first.
    ''' </summary>
    Public Sub Import_PERSON()

        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        Dim ds As DataSet
        Dim dsView As New DataSet

        ' The status text says that the record count of the PERSON file is being checked, and
        ' Refresh paints it at once.
        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม PERSON"
        StatusStrip1.Refresh()
        Try
            ' The third argument lists the TMP_PERSON columns in the order of the file's fields,
            ' so that order must match the file. It then has a SET clause that stamps every loaded
            ' row with USER_REC = vUSERID, STATUS_AF = '2' and FILE_ID = tmpROWID. The counts and
            ' the log below use FILE_ID to find this upload's rows.
            ClsBusinessEntity.Lc_BusinessEntity.load_table(per, "TMP_PERSON", "(HOSPCODE,CID,PID,HID,PRENAME,NAME,LNAME,HN,SEX,BIRTH,MSTATUS,OCCUPATION_OLD,OCCUPATION_NEW,RACE,NATION,RELIGION,EDUCATION,FSTATUS,FATHER,MOTHER,COUPLE,VSTATUS,MOVEIN,DISCHARGE,DDISCHARGE,ABOGROUP,RHGROUP,LABOR,PASSPORT,TYPEAREA,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
        Catch ex As FileNotFoundException
        Catch ex As Exception
            ' A missing file is ignored here, so the routine goes on, counts zero rows and reaches
            ' the retry below. Other errors go up to ImportText2 without a message box at this
            ' level.
            Throw ex
        End Try
        ' update_table_null runs after each load attempt, here and again after the retry, with the
        ' same table and upload number.
        Call ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_PERSON", tmpROWID)
        '-----จำนวน record ทั้งหมดใน temp
        ds = ClsBusiness.Lc_Business.countm_upload("TMP_PERSON", tmpROWID)
        ' Counts only the rows tagged with tmpROWID. Only a count of exactly zero triggers the
        ' second loader, so a file that loaded partly is never read again.
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0"))
        '-----Import File อีกครั้ง กรณี File ที่ใช้มาจาก Hcis_speed
        If tmpAmount = 0 Then
            Try
                ' The retry uses load_table2 with the same column list and SET clause, so the rows
                ' it adds carry the same tags. A failure here is shown in a message box before
                ' being passed on, and ImportText2 then shows its own box as well.
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(per, "TMP_PERSON", "(HOSPCODE,CID,PID,HID,PRENAME,NAME,LNAME,HN,SEX,BIRTH,MSTATUS,OCCUPATION_OLD,OCCUPATION_NEW,RACE,NATION,RELIGION,EDUCATION,FSTATUS,FATHER,MOTHER,COUPLE,VSTATUS,MOVEIN,DISCHARGE,DDISCHARGE,ABOGROUP,RHGROUP,LABOR,PASSPORT,TYPEAREA,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
            Catch ex As FileNotFoundException
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If
        Call ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_PERSON", tmpROWID)
        ' Drops rows where HOSPCODE, CID and PID are all NULL; a row with any one of them filled
        ' stays. The condition does not test FILE_ID, so it removes matching rows from any upload
        ' still held in TMP_PERSON.
        Call ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_PERSON", " WHERE (HOSPCODE IS NULL AND CID IS NULL AND PID IS NULL) ")
        '-----จำนวน record ทั้งหมดใน temp
        ds = ClsBusiness.Lc_Business.countm_upload("TMP_PERSON", tmpROWID)
        ' The count is taken again after the delete, so the logged figure leaves out the dropped
        ' rows. For example, 500 loaded rows with 2 fully blank keys give 498.
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0"))
        ' tmpPersonAmount keeps the raw C_AMOUNT value from the same query.
        tmpPersonAmount = ds.Tables(0).Rows(0)("C_AMOUNT")

        ' The log entry is written even when the count is 0, so a missing or empty PERSON file
        ' still gets a row under this upload number with tmpFilename and the current time.
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("PERSON", tmpAmount, "1", "", tmpROWID, tmpFilename, Date.Now)

        ' Reads back every log row for tmpROWID. After several imports in one run, the list
        ' therefore shows all files logged so far under that number, not only PERSON.
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(ds)
        lsvResult.Refresh()

    End Sub

End Class
