' Declares an empty class with OLE DB data access imported.
Imports System.Data.OleDb

Class clsMyPCU
   
End Class
