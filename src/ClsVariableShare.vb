''' <summary>
''' Holds shared, writable full paths to XML files, built by joining the application's startup
''' folder with a relative name. All paths point into the Config subfolder except XmlConfigUD, which
''' points into Script. The paths are built once, when the class is first used. Any code can
''' reassign a field, and every later reader then sees the new path.
''' </summary>
Public Class ClsVariableShare
    Public Shared XmlConfigDbPath As String = Application.StartupPath & "\Config\ConfigDB.xml"
    Public Shared XmlConfigDbPath2 As String = Application.StartupPath & "\Config\ConfigDB2.xml"
    Public Shared XmlConfigDbPath3 As String = Application.StartupPath & "\Config\ConfigDB3.xml"
    Public Shared XmlConfigDbPath4 As String = Application.StartupPath & "\Config\ConfigDB4.xml"
    Public Shared XmlConfigDbPathPrint As String = Application.StartupPath & "\Config\ConfigPrinter.xml"
    Public Shared XmlConfigUD As String = Application.StartupPath & "\Script\ConfigUD.xml"
    Public Shared XmlConfigImport As String = Application.StartupPath & "\Config\ConfigImport.xml"
    Public Shared XmlConfigL1 As String = Application.StartupPath & "\Config\Language.xml"
    Public Shared XmlConfigLT As String = Application.StartupPath & "\Config\LanguageThai.xml"
    Public Shared XmlConfigLE As String = Application.StartupPath & "\Config\LanguageEng.xml"
    Public Shared XmlBill As String = Application.StartupPath & "\Config\Bill.xml"
    Public Shared XmlSpeak As String = Application.StartupPath & "\Config\Speak.xml"

End Class
