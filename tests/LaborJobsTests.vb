' Drives frmANC into frmLABOR for one pregnant woman. Rows for the person, her pregnancy and the
' Z370 code are seeded first. frmANC's PID lookup and pregnancy row are then run through their
' private handlers. The modal frmLABOR is filled by a callback registered with
' DrugJobsTests.OnDialog before cmdLABOR is clicked, and the frmNewborn that its save opens is
' closed through Dialogs.CloseForms. The checks cover recorded faults, the ICD-10 list built while
' typing, the single message shown and the saved m_labor row.
Imports System.Reflection
Imports FenvaTro.Tests.RegistryJobsTests

''' <summary>
''' The birth record (frmLABOR) as frmANC opens it ("บันทึกการคลอด") for a pregnant woman.
''' </summary>
Public Class LaborJobsTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub New()
        Db.Ready()
    End Sub

    ''' <summary>A key pressed and released in a box: the form's own KeyDown and KeyUp handlers run.</summary>
    Private Shared Sub Key(ByVal frm As Form, ByVal box As String, ByVal k As Keys)
        ' Both handlers run in the order a real key press raises them, with the box as sender, so
        ' code that reacts on KeyUp sees the box as it stands after the key.
        For Each ev As String In {"_KeyDown", "_KeyUp"}
            frm.GetType().GetMethod(box & ev, Flags).Invoke(frm, New Object() {Ctl(Of Control)(frm, box), New KeyEventArgs(k)})
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' frmANC, pregnancy picked, "บันทึกการคลอด": the birth result Z370 typed key by key into frmLABOR's
    ''' ICD-10 box is listed from l_icd10 and l_bresult with no error box, and the birth is saved to m_labor.
    ''' </summary>
    <Fact>
    Public Sub BirthResultIsListedAsTypedAndTheBirthIsSaved()
        Db.Run("DELETE FROM m_person WHERE PID = '99341'")
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,CID,PRENAME,NAME,LNAME,SEX,BIRTH,DISCHARGE,STATUS_AF,TYPEAREA) VALUES (@p0,'99341','1',@p1,'',@p2,@p3,'2',@p4,'9','1','1')",
               vHcode, ModEnCrypt.Encode("1100000099341"), ModEnCrypt.Encode("ทดสอบคลอด"), ModEnCrypt.Encode("แม่"), "19970310")
        Db.Run("DELETE FROM m_prenatal WHERE PID = '99341'")
        Db.Run("DELETE FROM m_labor WHERE PID = '99341'")
        Db.Run("INSERT INTO m_prenatal (HOSPCODE,PID,GRAVIDA,LMP,EDC,VDRL_RESULT,HB_RESULT,HIV_RESULT,THALASSEMIA,STATUS_AF) VALUES (@p0,'99341','1','20240101','20241007','1','1','1','1','1')", vHcode)
        Db.Run("DELETE FROM l_icd10 WHERE CODE = 'Z370'")
        Db.Run("INSERT INTO l_icd10 (CODE,DESC_ENG,DESC_THAI,VALID,STATUS,WHO,10TM,10TMD) VALUES ('Z370','Single live birth','คลอดเดี่ยวมีชีพ','T','1','Y','Y','Y')")
        Db.Run("DELETE FROM l_bresult WHERE BRESULT_CODE = 'Z370'")
        Db.Run("INSERT INTO l_bresult (BRESULT_CODE,STATUS) VALUES ('Z370','1')")
        Dim frm As New frmANC
        frm.Show()
        Ctl(Of TextBox)(frm, "txtPID").Text = "99341"
        ' Enter in the PID box runs the lookup that loads the woman and her pregnancies into
        ' ListView2; row 0 below is her only pregnancy.
        frm.GetType().GetMethod("txtPID_KeyDown", Flags).Invoke(frm, New Object() {Ctl(Of Control)(frm, "txtPID"), New KeyEventArgs(Keys.Enter)})
        Dim lv As ListView = Ctl(Of ListView)(frm, "ListView2")
        lv.Items(0).Selected = True
        frm.GetType().GetMethod("ListView2_Click", Flags).Invoke(frm, New Object() {lv, EventArgs.Empty})
        Application.DoEvents()

        Dim listed As String = Nothing
        DrugJobsTests.OnDialog(Of frmLABOR)(
            Sub(dlg)
                For Each pair In {({"txtBDATE", "01/10/2567"}), ({"txtBPLACE", "1"}), ({"txtBHOSP", "10666"}), ({"txtBTYPE", "1"}), ({"txtBDOCTOR", "1"}), ({"txtLBORN", "1"}), ({"txtSBORN", "0"}), ({"txtGA", "38"})}
                    Ctl(Of Control)(dlg, pair(0)).Text = pair(1)
                Next
                Dim box As TextBox = Ctl(Of TextBox)(dlg, "txtBRESULT")
                box.Text = ""
                ' Each character is appended before its key is sent, so KeyUp sees "Z", "Z3",
                ' "Z37", then "Z370". AscW gives the Keys value: 'Z' is 90, which is Keys.Z, and
                ' '3' is 51, which is Keys.D3.
                For Each c As Char In "Z370"
                    box.Text &= c
                    Key(dlg, "txtBRESULT", CType(AscW(c), Keys))
                Next
                ' The list is read before Enter, which may act on it, so it records what the
                ' typing alone produced.
                listed = String.Join(",", Ctl(Of ListView)(dlg, "ListView5").Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                Key(dlg, "txtBRESULT", Keys.Enter)
                Ctl(Of Button)(dlg, "cmdLABORSAVE").PerformClick()
            End Sub)
        ' The frmLABOR save opens frmNewborn. Naming it here closes it without input, and the
        ' Finally takes the name out so later tests see that dialog again.
        Dialogs.CloseForms.Add("frmNewborn")
        Dialogs.Answering("OK")
        Try
            Ctl(Of Button)(frm, "cmdLABOR").PerformClick()
        Finally
            Dialogs.CloseForms.Remove("frmNewborn")
        End Try
        Application.DoEvents()
        ' Joining the faults into one string makes a failure print every recorded exception.
        Assert.Equal("", String.Join(vbLf, Faults))
        Assert.Equal("Z370", listed)
        ' Exactly one message is expected, so any error box shown during typing or saving fails
        ' the test.
        Assert.Equal({"บันทึกข้อมูลเรียบร้อยแล้ว"}, Dialogs.Shown)
        ' txtBDATE was typed as 01/10/2567 in the Buddhist era; 2567 − 543 = 2024, so the row
        ' holds 20241001.
        Assert.Equal("20241001|Z370|10666|1", Db.Scalar("SELECT CONCAT(BDATE,'|',BRESULT,'|',BHOSP,'|',LBORN) FROM m_labor WHERE PID = '99341' AND GRAVIDA = '1'"))
        frm.Close()
    End Sub
End Class
