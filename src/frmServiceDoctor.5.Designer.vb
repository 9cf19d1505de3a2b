Partial Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtSERVICEPRICE As System.Windows.Forms.TextBox
    Friend WithEvents txtPROCEDCODE As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents chkProPrice As System.Windows.Forms.CheckBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents cboPROVIDER2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents cmdProcSearch As System.Windows.Forms.Button
    Friend WithEvents picPx As System.Windows.Forms.PictureBox
    Friend WithEvents cmdDelPx As System.Windows.Forms.Button
    Friend WithEvents cmdAddPx As System.Windows.Forms.Button
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents ListView5 As System.Windows.Forms.ListView
    Friend WithEvents ListView6 As System.Windows.Forms.ListView
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents txtDx_Remark As System.Windows.Forms.TextBox
    Friend WithEvents txtDIAGTYPE As System.Windows.Forms.TextBox
    Friend WithEvents txtSdxDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtPDxDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtSDx As System.Windows.Forms.TextBox
    Friend WithEvents txtPDx As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents cboDIAGTYPE As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cmdSdx As System.Windows.Forms.Button
    Friend WithEvents cmdPDx As System.Windows.Forms.Button
    Friend WithEvents PicSdx As System.Windows.Forms.PictureBox
    Friend WithEvents picPdx As System.Windows.Forms.PictureBox
    Friend WithEvents cmdDiagDel As System.Windows.Forms.Button
    Friend WithEvents cmdDiagAdd As System.Windows.Forms.Button
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents ListView14 As System.Windows.Forms.ListView
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents PanelPingpong As System.Windows.Forms.Panel
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtDBP2 As System.Windows.Forms.TextBox
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents txtSBP2 As System.Windows.Forms.TextBox
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label

End Class
