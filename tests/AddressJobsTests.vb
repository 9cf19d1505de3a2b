''' <summary>
''' The address screen (frmAddress) as frmPersonAdd's address tab opens it with its edit button.
''' </summary>
Public Class AddressJobsTests

    ''' <summary>
    ''' The edit button opens frmAddress with no error box; the contact address's road, picked from
    ''' its suggestion list (at_road2), is saved back to the person's contact address row.
    ''' </summary>
    <Fact>
    Public Sub ContactAddressRoadIsPickedFromItsListAndSaved()
        Db.Ready()
        Db.Run("DELETE FROM l_catm WHERE PROVINCE_ID = '10'")
        Db.Run("INSERT INTO l_catm (AMPHUR_ID,AMPHUR_NAME,PROVINCE_ID,PROVINCE_NAME) VALUES ('01','พระนคร','10','กรุงเทพมหานคร')")
        Db.Run("DELETE FROM l_cat WHERE PROVINCE_ID = '10'")
        Db.Run("INSERT INTO l_cat (TAMBOL_ID,TAMBOL_NAME,PROVINCE_ID,AMPHUR_ID,PROVINCE_NAME,AMPHUR_NAME) VALUES ('01','พระบรมมหาราชวัง','10','01','กรุงเทพมหานคร','พระนคร')")
        Db.Run("INSERT INTO at_road2 (DATA_TEXT) VALUES ('พหลโยธิน')")
        Db.Run("DELETE FROM m_person WHERE PID = '990031'")
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,CID,PRENAME,NAME,LNAME,SEX,BIRTH,TYPEAREA,DISCHARGE,STATUS_AF) VALUES (@p0,'990031','',@p1,'003',@p2,@p3,'1','19800115','4','9','1')",
               vHcode, ModEnCrypt.Encode("1100000099311"), ModEnCrypt.Encode("สมชาย"), ModEnCrypt.Encode("ที่อยู่"))
        Db.Run("DELETE FROM m_address WHERE PID = '990031'")
        Db.Run("INSERT INTO m_address (HOSPCODE,PID,ADDRESSTYPE,HOUSETYPE,HOUSENO,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS_AF) VALUES (@p0,'990031','1','1','12','03','01','01','10','2'),(@p0,'990031','2','1','34','05','01','01','10','2')", vHcode)

        pPID = "990031"
        Dim frm As New frmPersonAdd
        frm.Show()
        Application.DoEvents()
        frm.TabControl1.SelectedTab = frm.TabPage6
        Dim suggested As Boolean
        ' The user's work starts once frmAddress is up with no box of its Load left open.
        Dim user As New Timer With {.Interval = 100}
        AddHandler user.Tick,
            Sub()
                Dim forms = Application.OpenForms.Cast(Of Form)()
                Dim dlg As frmAddress = forms.OfType(Of frmAddress)().FirstOrDefault(Function(f) f.Visible)
                If dlg Is Nothing OrElse forms.Any(Function(f) f.GetType().Name = "MessageBoxForm") Then Return
                user.Stop()
                suggested = dlg.txtROAD2.AutoCompleteCustomSource.Contains("พหลโยธิน")
                dlg.txtROAD2.Text = "พหลโยธิน"
                dlg.cmdAdd.PerformClick()
            End Sub
        user.Start()
        Dialogs.Answering("OK")
        frm.cmdEditAddress.PerformClick()

        Assert.Equal({"บันทึกข้อมูลเรียบร้อยแล้ว"}, Dialogs.Shown.ToArray())
        Assert.True(suggested)
        Assert.Equal("34|พหลโยธิน", Db.Scalar("SELECT CONCAT(HOUSENO,'|',ROAD) FROM m_address WHERE PID = '990031' AND ADDRESSTYPE = '2'"))
        Assert.Equal("12", Db.Scalar("SELECT HOUSENO FROM m_address WHERE PID = '990031' AND ADDRESSTYPE = '1'"))
        frm.Close()
        pPID = ""
    End Sub
End Class
