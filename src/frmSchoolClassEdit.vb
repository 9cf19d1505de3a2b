''' <summary>
''' Lets the user reassign the school, class and room of the student whose ID is held in sPID. Load
''' fills the school list, then reads the student's active n_school_class row and preselects school,
''' room and class. SchoolClass rebuilds the class list from the currently selected school, so the
''' school must be set before it runs and the class only after. Changing the school reloads the
''' classes and resets the room to 1. Save turns the combined school code back into HID and school
''' type and updates the student's row.
''' </summary>
Public Class frmSchoolClassEdit

    Private Sub frmSchoolClassEdit_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim ds As DataSet
        Me.Text = "แก้ไขข้อมูลนักเรียน : " & sName & " (" & sPID & ")"

        ' School codes are HID and SCHOOL_TYPE joined by a hyphen, so HID 101 with type 2 gives
        ' "101-2". Every later query compares against the same CONCAT, so the format must stay
        ' identical.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.HID,'-',A.SCHOOL_TYPE) AS SCHOOL_CODE,SCHOOL_NAME", " n_school A LEFT JOIN n_school_class B ON(A.HID = B.HID AND A.SCHOOL_TYPE = B.SCHOOL_TYPE) ", " GROUP BY A.HID,A.SCHOOL_TYPE ORDER BY A.HID,A.SCHOOL_TYPE ")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboSchool
                .DataSource = ds.Tables(0)
                .DisplayMember = "SCHOOL_NAME"
                .ValueMember = "SCHOOL_CODE"
                .SelectedIndex = 0
            End With
        Else
            cboSchool.DataSource = Nothing
        End If

        ' Only rows with STATUS_AF '1' count, and if several match, the first one is used.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.HID,'-',A.SCHOOL_TYPE) AS SCHOOL_CODE,CLASS,CLASS_DESC,CLASS_ROOM",
                                                    "n_school_class A JOIN n_school B ON(A.HID = B.HID AND A.SCHOOL_TYPE = B.SCHOOL_TYPE) JOIN l_schooltype_class C ON(A.SCHOOL_TYPE = C.SCHOOLTYPE_CODE AND A.CLASS = C.CLASS_CODE)",
                                                    " WHERE PID = '" & sPID & "' AND STATUS_AF = '1'")
        If ds.Tables(0).Rows.Count > 0 Then
            ' Setting SelectedValue in code does not raise SelectionChangeCommitted, so
            ' SchoolClass is called explicitly, after the school is chosen, because it reads
            ' cboSchool.SelectedValue.
            cboSchool.SelectedValue = ds.Tables(0).Rows(0).Item("SCHOOL_CODE")
            ' The stored room must lie within the control's Minimum and Maximum, or assigning
            ' Value throws.
            NumericUpDown1.Value = CDec(ds.Tables(0).Rows(0).Item("CLASS_ROOM"))
            Call SchoolClass()
            cboSchoolClass.SelectedValue = ds.Tables(0).Rows(0).Item("CLASS")
        End If
    End Sub

    Private Sub SchoolClass()
        Dim ds As DataSet
        ' Classes are limited to the codes listed in n_school_type for this school code.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HID,A.SCHOOL_TYPE,CLASS_CODE,CLASS_DESC", " n_school A JOIN l_schooltype_class B ON(A.SCHOOL_TYPE = B.SCHOOLTYPE_CODE) LEFT JOIN n_school_class C ON(A.HID = C.HID AND B.CLASS_CODE = C.CLASS AND A.SCHOOL_TYPE = C.SCHOOL_TYPE) ", " WHERE CONCAT(A.HID,'-',A.SCHOOL_TYPE) = '" & cboSchool.SelectedValue & "' AND CLASS_CODE IN(SELECT CLASS FROM n_school_type WHERE CONCAT(HID,'-',SCHOOL_TYPE) = '" & cboSchool.SelectedValue & "') GROUP BY A.HID,C.SCHOOL_TYPE,CLASS_CODE ORDER BY CLASS_CODE ")
        ' When no class matches, the combo keeps whatever list it held before.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboSchoolClass
                .DataSource = ds.Tables(0)
                .DisplayMember = "CLASS_DESC"
                .ValueMember = "CLASS_CODE"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim ds As DataSet
        Dim sHID, sSChoolType As String
        sHID = ""
        sSChoolType = ""
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HID,A.SCHOOL_TYPE,SCHOOL_NAME", " n_school A LEFT JOIN n_school_class B ON(A.HID = B.HID AND A.SCHOOL_TYPE = B.SCHOOL_TYPE) ", " WHERE CONCAT(A.HID,'-',A.SCHOOL_TYPE) = '" & cboSchool.SelectedValue & "' GROUP BY A.HID,A.SCHOOL_TYPE  ")
        If ds.Tables(0).Rows.Count > 0 Then
            ' If the code matches no school, sHID and sSChoolType stay empty strings and are saved
            ' as such.
            sHID = ds.Tables(0).Rows(0).Item("HID")
            sSChoolType = ds.Tables(0).Rows(0).Item("SCHOOL_TYPE")
        End If

        ' Rows are matched on PID alone, and the room is written as the text of the decimal value.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_school_class",
                                                          " HID = '" & sHID & "',SCHOOL_TYPE = '" & sSChoolType & "',CLASS = '" & cboSchoolClass.SelectedValue & "',CLASS_ROOM = '" & NumericUpDown1.Value.ToString & "' ",
                                                          " PID = '" & sPID & "'")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub cboSchool_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboSchool.SelectionChangeCommitted
        Call SchoolClass()
        ' A room number from the previous school may not apply, so it restarts at 1.
        NumericUpDown1.Value = 1
    End Sub
End Class
