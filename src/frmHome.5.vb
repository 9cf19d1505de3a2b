' Saves or cancels one household record on the home form: with the delete box ticked, the click
' marks the current house as cancelled; otherwise it validates the fields, normalizes them, checks
' for duplicates and writes an m_home row. Every statement is built by string concatenation, so
' free-text values pass through SqlText, while coded values such as VILLAGE or the h-prefixed
' fields go in as they are. Form-level state steers the path: TmpAdd chooses insert, tmpupdate
' chooses update, hHID names the target house, tmpHouse holds the house number as loaded, and
' tmpHTYPE_Update decides whether n_house_type gets an insert or an update. After a save, the form
' is reset and both CheckData and searchData run again.
Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles backslashes and single quotes so the value can sit between quotes in a MySQL string
    ''' literal, for example O'Neil\ becomes O''Neil\\. Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim tmpLatitude As Double
        Dim tmpLongitude As Double
        Dim dttmpDead As Date
        Dim stDeadDate As String
        Dim tmpDeadDate As Date
        ' A ticked delete box turns this button into a cancel action, and the method returns
        ' before any save logic runs.
        If chkDelete.Checked = True Then

            ' Counts the persons still linked to this house, leaving out those whose STATUS_AF is
            ' 8, which is the value this method writes for cancelled records.
            Dim LockPerson As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("HID", "m_person", " WHERE HID  = '" & hHID & "' AND STATUS_AF <> '8' ")

            ' If any linked person remains, the house is refused and the box is unticked, so the
            ' next click saves normally.
            If LockPerson.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถยกเลิกได้เนื่องจากมีข้อมูลบุคคลในบ้านหลังนี้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                chkDelete.Checked = False
                Exit Sub
            ElseIf MessageBox.Show("ต้องการยกเลิกข้อมูลบ้านหลังนี้?" & vbCrLf & "ยืนยันการยกเลิกกด OK หากไม่ต้องการยกเลิก กด Cancel", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                chkDelete.Checked = False
                Exit Sub
            End If

            ' Takes the 14-character timestamp from MySQL_Sysdate, subtracts 543 from its first
            ' four digits and keeps the next ten characters unchanged; for example 25670315103000
            ' becomes 20240315103000.
            Dim stD_UPDATEd As String = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
            ' This is a soft delete: the m_home row stays in place and only STATUS_AF, D_UPDATE
            ' and USER_REC change.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_home", " STATUS_AF = '8', D_UPDATE = '" & stD_UPDATEd & "',USER_REC = '" & vUSERID & "' ", "HID = '" & hHID & "'")
            chkDelete.Checked = False
            ClearData()
            searchData()

            Exit Sub
        End If

        Dim ds_SAVEm_home As DataSet
        Dim HID, HOUSE_ID, HOUSETYPE, ROOMNO, CONDO, HOUSE, SOISUB, SOIMAIN, ROAD, VILLANAME, VILLAGE, TAMBON, AMPUR, CHANGWAT, TELEPHONE, LATITUDE, LONGITUDE, NFAMILY, LOCATYPE, VHVID, HEADID, TOILET, WATER, WATERTYPE, GARBAGE, HOUSING, DURABILITY, CLEANLINESS, VENTILATION, LIGHT, WATERTM, MFOOD, BCONTROL, ACONTROL, CHEMICAL, OUTDATE, D_UPDATE, STATUS, STATUS_AF As String

        ' Underscores are removed first so a field that holds only underscores counts as empty.
        If txtHOUSETYPE.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดประเภทที่อยู่อาศัยก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If txtHOUSE.Text.Trim = "" Then
            MessageBox.Show("กรุณาใส่เลขที่บ้านก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' In VB a string compared with Nothing is also equal to an empty string, so an empty box
        ' fails this check.
        If txtVILLAGE.Text = Nothing Then
            MessageBox.Show("กรุณาใส่หมู่ที่ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If txtTAMBON.Text = Nothing Then
            MessageBox.Show("กรุณาใส่ตำบลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If txtAMPUR.Text = Nothing Then
            MessageBox.Show("กรุณาใส่อำเภอก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If txtCHANGWAT.Text = Nothing Then
            MessageBox.Show("กรุณาใส่จังหวัดก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The village number 00 is accepted only when a village, soi or community name is also
        ' filled in.
        If txtVILLAGE.Text = "00" And txtVILLANAME.Text.Replace(" ", "") = "" Then
            MessageBox.Show("กรุณากำหนดชื่อหมู่บ้าน/ซอย/ชุมชนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        HID = ""
        ' Underscores and hyphens are removed, so only the digits and letters of the entry are
        ' stored.
        HOUSE_ID = Trim(txtHOUSE_ID.Text.Replace("_", "").Replace("-", ""))
        HOUSETYPE = Trim(txtHOUSETYPE.Text.Replace("_", ""))
        ROOMNO = Trim(txtROOMNO.Text.Replace("_", ""))
        CONDO = Trim(txtCONDO.Text)
        ' CheckAutoComplete is called only for non-empty values, with the column name and the
        ' trimmed text.
        If txtCONDO.Text = "" Then
            CONDO = ""
        Else
            CONDO = Trim(txtCONDO.Text)
            CheckAutoComplete("CONDO", CONDO)
        End If
        HOUSE = Trim(txtHOUSE.Text)
        SOISUB = ""
        If txtSOISUB.Text = "" Then
            SOISUB = ""
        Else
            SOISUB = Trim(txtSOISUB.Text)
            CheckAutoComplete("SOISUB", SOISUB)
        End If
        SOIMAIN = ""
        If txtSOIMAIN.Text = "" Then
            SOIMAIN = ""
        Else
            SOIMAIN = Trim(txtSOIMAIN.Text)
            CheckAutoComplete("SOIMAIN", SOIMAIN)
        End If
        ROAD = ""
        If txtROAD.Text = "" Then
            ROAD = ""
        Else
            ROAD = Trim(txtROAD.Text)
            CheckAutoComplete("ROAD", ROAD)
        End If
        VILLANAME = ""
        If txtVILLANAME.Text = "" Then
            VILLANAME = ""
        Else
            VILLANAME = Trim(txtVILLANAME.Text)
            CheckAutoComplete("VILLANAME", VILLANAME)
        End If
        ' Each area code is turned into an integer and padded to two digits, for example 5 becomes
        ' 05, so it matches the stored codes in l_area and m_home; text that is not numeric makes
        ' CInt throw.
        VILLAGE = CInt(Trim(txtVILLAGE.Text.Replace("_", ""))).ToString("00")
        TAMBON = CInt(Trim(txtTAMBON.Text.Replace("_", ""))).ToString("00")
        AMPUR = CInt(Trim(txtAMPUR.Text.Replace("_", ""))).ToString("00")
        CHANGWAT = CInt(Trim(txtCHANGWAT.Text.Replace("_", ""))).ToString("00")
        TELEPHONE = Trim(txtTELEPHONE.Text.Replace("_", "").Replace("-", ""))
        LATITUDE = ""

        ' A box holding only dots counts as empty and stores an empty string.
        If Trim(txtLATITUDE.Text.Replace(".", "")) <> "" Then
            ' The implicit conversion from String to Double follows the current culture.
            tmpLatitude = Trim(txtLATITUDE.Text.Replace("_", ""))
            ' Pads to three integer digits and six decimals, for example 13.7563 becomes
            ' 013.756300.
            LATITUDE = tmpLatitude.ToString("000.000000")
        Else
            LATITUDE = ""
        End If

        LONGITUDE = ""
        If Trim(txtLONGITUDE.Text.Replace(".", "")) <> "" Then
            tmpLongitude = Trim(txtLONGITUDE.Text.Replace("_", ""))
            LONGITUDE = tmpLongitude.ToString("000.000000")
        Else
            LONGITUDE = ""
        End If
        NFAMILY = Trim(txtNFAMILY.Text.Replace("_", ""))
        LOCATYPE = Trim(txtLOCATYPE.Text.Replace("_", ""))
        VHVID = hVHVID
        HEADID = hHEADID
        TOILET = hTOILET
        WATER = hWATER
        WATERTYPE = hWATERTYPE
        GARBAGE = hGARBAGE
        HOUSING = hHOUSING
        DURABILITY = hDURABILITY
        CLEANLINESS = hCLEANLINESS
        VENTILATION = hVENTILATION
        LIGHT = hLIGHT
        WATERTM = hWATERTM
        MFOOD = hMFOOD
        BCONTROL = hBCONTROL
        ACONTROL = hBCONTROL
        CHEMICAL = hCHEMICAL
        OUTDATE = ""
        STATUS = ""
        ' An empty out date marks the house STATUS 1. A filled one marks it 0 and stores the date.
        If Trim(txtOUTDATE.Text.Replace("_", "")).Replace("/", "") = "" Then
            OUTDATE = ""
            STATUS = "1"
        Else
            ' The date is parsed with CDate in the current culture, moved back 543 years and
            ' written as yyyyMMdd; text that is not a date throws here.
            dttmpDead = CDate(txtOUTDATE.Text)
            tmpDeadDate = dttmpDead.AddYears(-543)
            stDeadDate = tmpDeadDate.ToString("yyyyMMdd")
            OUTDATE = stDeadDate
            STATUS = "0"
        End If

        ' Built the same way as the cancel timestamp above: the year is reduced by 543 and the
        ' remaining ten characters are kept.
        D_UPDATE = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        STATUS_AF = "2"

        ' The village, tambon, ampur and changwat combination must exist in l_area, or the save
        ' stops here.
        ds_SAVEm_home = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_area", "WHERE VILLAGE = '" & VILLAGE & "' AND TAMBOL_ID = '" & TAMBON & "' AND AMPHUR_ID = '" & AMPUR & "' AND PROVINCE_ID = '" & CHANGWAT & "'")
        If ds_SAVEm_home.Tables(0).Rows.Count = 0 Then
            MessageBox.Show("กำหนดที่อยู่ไม่ถูกต้อง ไม่ได้อยู่ในเขตรับผิดชอบ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' In add mode a matching active house, one whose STATUS is 1, empty or null, shows no
        ' message; instead it sets TmpAdd to False, so no new row is inserted and the save goes to
        ' the update branch only if tmpupdate is set.
        If TmpAdd = True Then
            If txtVILLANAME.Text = "" Then
                ds_SAVEm_home = ClsBusiness.Lc_Business.SELECT_TABLE("HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT", " m_home", "WHERE HOUSE = '" & SqlText(HOUSE) & "' AND VILLAGE = '" & VILLAGE & "' AND TAMBON = '" & TAMBON & "' AND AMPUR = '" & AMPUR & "' AND CHANGWAT = '" & CHANGWAT & "' AND (STATUS = '1' OR IFNULL(STATUS,'') = '')")
                If ds_SAVEm_home.Tables(0).Rows.Count > 0 Then
                    TmpAdd = False
                End If
            Else
                ds_SAVEm_home = ClsBusiness.Lc_Business.SELECT_TABLE("HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT", " m_home", "WHERE HOUSE = '" & SqlText(HOUSE) & "' AND VILLANAME = '" & SqlText(txtVILLANAME.Text) & "' AND VILLAGE = '" & VILLAGE & "' AND TAMBON = '" & TAMBON & "' AND AMPUR = '" & AMPUR & "' AND CHANGWAT = '" & CHANGWAT & "' AND (STATUS = '1' OR IFNULL(STATUS,'') = '')")
                If ds_SAVEm_home.Tables(0).Rows.Count > 0 Then
                    TmpAdd = False
                End If
            End If
        Else
            ' In edit mode the duplicate check runs only when the house number differs from
            ' tmpHouse, and it leaves out rows with STATUS_AF 8.
            If txtVILLANAME.Text = "" Then
                If txtHOUSE.Text <> tmpHouse Then
                    ds_SAVEm_home = ClsBusiness.Lc_Business.SELECT_TABLE("HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT", " m_home", "WHERE HOUSE = '" & SqlText(HOUSE) & "' AND VILLANAME = '" & SqlText(txtVILLANAME.Text) & "' AND VILLAGE = '" & VILLAGE & "' AND TAMBON = '" & TAMBON & "' AND AMPUR = '" & AMPUR & "' AND CHANGWAT = '" & CHANGWAT & "' AND (STATUS = '1' OR IFNULL(STATUS,'') = '') AND STATUS_AF <> '8' ")
                    If ds_SAVEm_home.Tables(0).Rows.Count > 0 Then
                        MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกข้อมูลบ้านนี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If
            Else
                If txtHOUSE.Text <> tmpHouse Then
                    ds_SAVEm_home = ClsBusiness.Lc_Business.SELECT_TABLE("HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT", " m_home", "WHERE HOUSE = '" & SqlText(HOUSE) & "' AND VILLAGE = '" & VILLAGE & "' AND TAMBON = '" & TAMBON & "' AND AMPUR = '" & AMPUR & "' AND CHANGWAT = '" & CHANGWAT & "' AND (STATUS = '1' OR IFNULL(STATUS,'') = '') AND STATUS_AF <> '8' ")
                    If ds_SAVEm_home.Tables(0).Rows.Count > 0 Then
                        MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกข้อมูลบ้านนี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' Any Exit Sub from here on leaves this method without the reset to the default cursor at
        ' its end.
        Cursor.Current = Cursors.WaitCursor
        If TmpAdd = True Then
            If STATUS_AF = "0" Then
                If MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ คุณต้องการบันทึกหรือไม่" & vbCrLf & "กด OK หากต้องการบันทึก กด Cancel หากไม่ต้องการบันทึก", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                    Exit Sub
                End If
            End If

            ' Adding 0 makes MySQL compare HID as a number, so 10 ranks above 9 even though the
            ' column is compared as text otherwise.
            ds_SAVEm_home = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(HID + 0) AS HID", " m_home", "")
            ' An empty m_home table returns NULL, and the first house then gets HID 1.
            If IsDBNull(ds_SAVEm_home.Tables(0).Rows(0).Item("HID")) Then
                Dim M_HID As Integer = 1
                HID = M_HID.ToString
            Else
                ' The next HID is the maximum plus one, for example a maximum of 41 gives 42.
                Dim M_HID As Integer = CInt(ds_SAVEm_home.Tables(0).Rows(0).Item("HID")) + 1
                HID = M_HID.ToString
            End If
            ' The house type row below belongs to the new house.
            hHID = HID : tmpHTYPE_Update = False
            ' Setting tmpHTYPE_Update to False just before this insert makes the house type step
            ' below insert a new n_house_type row for the new hHID instead of updating one.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_home (HOSPCODE,HID,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSE,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,LATITUDE,LONGITUDE,NFAMILY,LOCATYPE,HEADID,TOILET,WATER,WATERTYPE,GARBAGE,HOUSING,DURABILITY,CLEANLINESS,VENTILATION,LIGHT,WATERTM,MFOOD,BCONTROL,ACONTROL,CHEMICAL,OUTDATE,D_UPDATE,USER_REC,STATUS,STATUS_AF)", _
                               "" & _
                               "'" & vHcode & "'," & _
                               "'" & HID & "'," & _
                               "'" & SqlText(HOUSE_ID) & "'," & _
                               "'" & SqlText(HOUSETYPE) & "'," & _
                               "'" & SqlText(ROOMNO) & "'," & _
                               "'" & SqlText(CONDO) & "'," & _
                               "'" & SqlText(HOUSE) & "'," & _
                               "'" & SqlText(SOISUB) & "'," & _
                               "'" & SqlText(SOIMAIN) & "'," & _
                               "'" & SqlText(ROAD) & "'," & _
                               "'" & SqlText(VILLANAME) & "'," & _
                               "'" & VILLAGE & "'," & _
                               "'" & TAMBON & "'," & _
                               "'" & AMPUR & "'," & _
                               "'" & CHANGWAT & "'," & _
                               "'" & SqlText(TELEPHONE) & "'," & _
                               "'" & LATITUDE & "'," & _
                               "'" & LONGITUDE & "'," & _
                               "'" & SqlText(NFAMILY) & "'," & _
                               "'" & SqlText(LOCATYPE) & "'," & _
                               "'" & HEADID & "'," & _
                               "'" & TOILET & "'," & _
                               "'" & WATER & "'," & _
                               "'" & WATERTYPE & "'," & _
                               "'" & GARBAGE & "'," & _
                               "'" & HOUSING & "'," & _
                               "'" & DURABILITY & "'," & _
                               "'" & CLEANLINESS & "'," & _
                               "'" & VENTILATION & "'," & _
                               "'" & LIGHT & "'," & _
                               "'" & WATERTM & "'," & _
                               "'" & MFOOD & "'," & _
                               "'" & BCONTROL & "'," & _
                               "'" & ACONTROL & "'," & _
                               "'" & CHEMICAL & "'," & _
                               "'" & OUTDATE & "'," & _
                               "'" & D_UPDATE & "'," & _
                               "'" & vUSERID & "'," & _
                               "'" & STATUS & "'," & _
                               "'" & STATUS_AF & "'" & _
                               "")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf tmpupdate = True Then

            If STATUS_AF = "0" Then
                If MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ คุณต้องการบันทึกหรือไม่" & vbCrLf & "กด OK หากต้องการบันทึก กด Cancel หากไม่ต้องการบันทึก", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                    Exit Sub
                End If
            End If

            ' Rewrites every editable column of the row chosen by hHID, and also refreshes
            ' D_UPDATE, USER_REC, STATUS and STATUS_AF.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_home", "HOUSE_ID = '" & SqlText(HOUSE_ID) & "',HOUSETYPE = '" & SqlText(HOUSETYPE) & "',ROOMNO = '" & SqlText(ROOMNO) & "',CONDO = '" & SqlText(CONDO) & "',HOUSE = '" & SqlText(HOUSE) & "',SOISUB = '" & SqlText(SOISUB) & "',SOIMAIN = '" & SqlText(SOIMAIN) & "',ROAD = '" & SqlText(ROAD) & "',VILLANAME = '" & SqlText(VILLANAME) & "',VILLAGE = '" & VILLAGE & "',TAMBON = '" & TAMBON & "',AMPUR = '" & AMPUR & "',CHANGWAT = '" & CHANGWAT & "',TELEPHONE = '" & SqlText(TELEPHONE) & "',LATITUDE = '" & LATITUDE & "',LONGITUDE = '" & LONGITUDE & "',NFAMILY = '" & SqlText(NFAMILY) & "',LOCATYPE = '" & SqlText(LOCATYPE) & "',HEADID = '" & HEADID & "',TOILET = '" & TOILET & "',WATER = '" & WATER & "',WATERTYPE = '" & WATERTYPE & "',GARBAGE = '" & GARBAGE & "',HOUSING = '" & HOUSING & "',DURABILITY = '" & DURABILITY & "',CLEANLINESS = '" & CLEANLINESS & "',VENTILATION = '" & VENTILATION & "',LIGHT = '" & LIGHT & "',WATERTM = '" & WATERTM & "',MFOOD = '" & MFOOD & "',BCONTROL = '" & BCONTROL & "',ACONTROL = '" & ACONTROL & "',CHEMICAL = '" & CHEMICAL & "',OUTDATE = '" & OUTDATE & "',D_UPDATE = '" & D_UPDATE & "',USER_REC = '" & vUSERID & "',STATUS = '" & STATUS & "',STATUS_AF = '" & STATUS_AF & "'", " HID = '" & hHID & "'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' This label parses the raw MySQL_Sysdate value as yyyyMMddHHmmss, so unlike D_UPDATE
            ' the year is shown without the 543 reduction.
            Label26.Text = "ปรับปรุงข้อมูลเมื่อ " & System.DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")

        End If
        ' hHID is the new HID after an insert, or the loaded house after an update; the text of
        ' txtHOME_TYPE is saved in both cases.
        If tmpHTYPE_Update = False Then
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_house_type (HID,HTYPE)", "" & _
                                       "'" & hHID & "'," & _
                                       "'" & SqlText(txtHOME_TYPE.Text) & "'" & _
                                       "")
        Else
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_house_type", "HTYPE = '" & SqlText(txtHOME_TYPE.Text) & "'", " HID = '" & hHID & "'")
        End If

        ' Clearing TmpAdd means a second click on an unchanged form does not insert the same house
        ' again.
        chkDelete.Checked = False
        TmpAdd = False
        ' CheckData runs before searchData, so the form state is refreshed before the search is
        ' repeated.
        CheckData()
        searchData()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
End Class
