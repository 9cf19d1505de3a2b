Imports System.Xml

Module ModStart
    ' Installs or updates the database when Script\ConfigUD.xml asks for it, connects, signs the
    ' user in and opens the main window.
    <STAThread()>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        Dim splash As New SplashScreen1
        splash.Show()
        Application.DoEvents()
        ' First child "1" once installed, third the version that installed it (as frmSetup writes it).
        Dim doc As New XmlDocument
        doc.Load(ClsVariableShare.XmlConfigUD)
        Dim node As XmlNode = doc.SelectNodes("/Configuration/Configurations/DBMS").Item(0)
        If node.ChildNodes(0).InnerText <> "1" Then
            ConfigUpdate = "2"
        ElseIf node.ChildNodes(2).InnerText <> vProgram Then
            ConfigUpdate = "0"
        End If
        splash.Close()
        If ConfigUpdate = "2" Or ConfigUpdate = "0" Then
            Dim fSetup As New frmSetup
            fSetup.ShowDialog()
            doc.Load(ClsVariableShare.XmlConfigUD)
            If doc.SelectNodes("/Configuration/Configurations/DBMS").Item(0).ChildNodes(0).InnerText <> "1" Then Exit Sub
        End If
        If Not ClsDataAccess.Lc_DataAcc.getDB_Conn Then Exit Sub
        Dim fLogin As New frmLogin
        If fLogin.ShowDialog() <> DialogResult.OK Then Exit Sub
        Application.Run(My.Forms.frmMain)
    End Sub
End Module
