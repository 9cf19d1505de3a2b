Public Class frmLogin
    ' Signs a user of l_user in and sets the signed-in state that every form reads.
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Trim(txtUserID.Text) = "" Or txtPassword.Text = "" Then
            MessageBox.Show("กรุณาระบุชื่อผู้ใช้งานและรหัสผ่าน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Active users are few; the user and password are matched here, the password in its Encode()d form.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_USER("WHERE STATUS = '1'")
        Dim row As DataRow = Nothing
        For Each r As DataRow In ds.Tables(0).Rows
            If r("USER_ID").ToString = Trim(txtUserID.Text) And r("PASSWORD").ToString = Encode(txtPassword.Text) Then row = r
        Next
        If row Is Nothing Then
            MessageBox.Show("ชื่อผู้ใช้งานหรือรหัสผ่านไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPassword.Clear()
            Exit Sub
        End If
        vUSERID = row("USER_ID").ToString
        vNAME_USER = row("FNAME").ToString & " " & row("LNAME").ToString
        vPROVIDER_ID = row("PROVIDER").ToString
        Dim dsH As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("HOSPCODE,IFNULL(HMAIN,'') AS HMAIN,IFNULL(PROVINCE_ID,'') AS PROVINCE_ID,IFNULL(DRUG_STORE,'0') AS DRUG_STORE,IFNULL(DRUG_LABEL,'0') AS DRUG_LABEL", "l_confighcode", "")
        If dsH.Tables(0).Rows.Count > 0 Then
            vHcode = dsH.Tables(0).Rows(0)("HOSPCODE").ToString
            vHmain = dsH.Tables(0).Rows(0)("HMAIN").ToString
            vCUP_PROVINCE = dsH.Tables(0).Rows(0)("PROVINCE_ID").ToString
            ' The unit's drug store and label settings, which frnDrugConfig saves for the next sign-in.
            dDrugStore = dsH.Tables(0).Rows(0)("DRUG_STORE").ToString
            dDrugLabel = dsH.Tables(0).Rows(0)("DRUG_LABEL").ToString
        End If
        vHname = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(vHcode)
        ' The printers, preview and page sizes of the two print settings (Config\ConfigPrinter.xml, in this order).
        Dim doc As New Xml.XmlDocument
        doc.Load(ClsVariableShare.XmlConfigDbPathPrint)
        Dim n As Xml.XmlNodeList = doc.SelectNodes("/Configuration/Configurations/DBMS").Item(0).ChildNodes
        Print1 = n(0).InnerText : PrintView1 = n(1).InnerText : Width1 = n(2).InnerText : Height1 = n(3).InnerText
        MarginTop1 = n(4).InnerText : MarginBottom1 = n(5).InnerText : MarginLeft1 = n(6).InnerText : MarginRight1 = n(7).InnerText
        Print2 = n(8).InnerText : PrintView2 = n(9).InnerText : Width2 = n(10).InnerText : Height2 = n(11).InnerText
        MarginTop2 = n(12).InnerText : MarginBottom2 = n(13).InnerText : MarginLeft2 = n(14).InnerText : MarginRight2 = n(15).InnerText
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
