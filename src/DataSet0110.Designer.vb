Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("DataSet0110"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class DataSet0110
    Inherits Global.System.Data.DataSet
    
    Private tableDataTable1 As DataTable1DataTable
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("DataTable1")) Is Nothing) Then
                MyBase.Tables.Add(New DataTable1DataTable(ds.Tables("DataTable1")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property DataTable1() As DataTable1DataTable
        Get
            Return Me.tableDataTable1
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As DataSet0110 = CType(MyBase.Clone,DataSet0110)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("DataTable1")) Is Nothing) Then
                MyBase.Tables.Add(New DataTable1DataTable(ds.Tables("DataTable1")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableDataTable1 = CType(MyBase.Tables("DataTable1"),DataTable1DataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTable1) Is Nothing) Then
                Me.tableDataTable1.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "DataSet0110"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/DataSet0110.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableDataTable1 = New DataTable1DataTable()
        MyBase.Tables.Add(Me.tableDataTable1)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeDataTable1() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As DataSet0110 = New DataSet0110()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        xs.Add(dsSchema)
        Return type
    End Function
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class DataTable1DataTable
        Inherits Global.System.Data.TypedTableBase(Of DataTable1Row)
        
        Private columnF0 As Global.System.Data.DataColumn
        
        Private columnF1 As Global.System.Data.DataColumn
        
        Private columnF2 As Global.System.Data.DataColumn
        
        Private columnF3 As Global.System.Data.DataColumn
        
        Private columnF4 As Global.System.Data.DataColumn
        
        Private columnF5 As Global.System.Data.DataColumn
        
        Private columnF6 As Global.System.Data.DataColumn
        
        Private columnF7 As Global.System.Data.DataColumn
        
        Private columnF8 As Global.System.Data.DataColumn
        
        Private columnF9 As Global.System.Data.DataColumn
        
        Private columnF10 As Global.System.Data.DataColumn
        
        Private columnF11 As Global.System.Data.DataColumn
        
        Private columnF12 As Global.System.Data.DataColumn
        
        Private columnF13 As Global.System.Data.DataColumn
        
        Private columnF14 As Global.System.Data.DataColumn
        
        Private columnF15 As Global.System.Data.DataColumn
        
        Private columnF16 As Global.System.Data.DataColumn
        
        Private columnF17 As Global.System.Data.DataColumn
        
        Private columnF18 As Global.System.Data.DataColumn
        
        Private columnF19 As Global.System.Data.DataColumn
        
        Private columnF20 As Global.System.Data.DataColumn
        
        Private columnF21 As Global.System.Data.DataColumn
        
        Private columnF22 As Global.System.Data.DataColumn
        
        Private columnF23 As Global.System.Data.DataColumn
        
        Private columnF24 As Global.System.Data.DataColumn
        
        Private columnF25 As Global.System.Data.DataColumn
        
        Private columnF26 As Global.System.Data.DataColumn
        
        Private columnF27 As Global.System.Data.DataColumn
        
        Private columnF28 As Global.System.Data.DataColumn
        
        Private columnF29 As Global.System.Data.DataColumn
        
        Private columnF30 As Global.System.Data.DataColumn
        
        Private columnF31 As Global.System.Data.DataColumn
        
        Private columnF32 As Global.System.Data.DataColumn
        
        Private columnF33 As Global.System.Data.DataColumn
        
        Private columnF34 As Global.System.Data.DataColumn
        
        Private columnF35 As Global.System.Data.DataColumn
        
        Private columnF36 As Global.System.Data.DataColumn
        
        Private columnF37 As Global.System.Data.DataColumn
        
        Private columnF38 As Global.System.Data.DataColumn
        
        Private columnF39 As Global.System.Data.DataColumn
        
        Private columnF40 As Global.System.Data.DataColumn
        
        Private columnF41 As Global.System.Data.DataColumn
        
        Private columnF42 As Global.System.Data.DataColumn
        
        Private columnF43 As Global.System.Data.DataColumn
        
        Private columnF44 As Global.System.Data.DataColumn
        
        Private columnF45 As Global.System.Data.DataColumn
        
        Private columnF46 As Global.System.Data.DataColumn
        
        Private columnF47 As Global.System.Data.DataColumn
        
        Private columnF48 As Global.System.Data.DataColumn
        
        Private columnF49 As Global.System.Data.DataColumn
        
        Private columnF50 As Global.System.Data.DataColumn
        
        Private columnF51 As Global.System.Data.DataColumn
        
        Private columnF52 As Global.System.Data.DataColumn
        
        Private columnF53 As Global.System.Data.DataColumn
        
        Private columnF54 As Global.System.Data.DataColumn
        
        Private columnF55 As Global.System.Data.DataColumn
        
        Private columnF56 As Global.System.Data.DataColumn
        
        Private columnF57 As Global.System.Data.DataColumn
        
        Private columnF58 As Global.System.Data.DataColumn
        
        Private columnF59 As Global.System.Data.DataColumn
        
        Private columnF60 As Global.System.Data.DataColumn
        
        Private columnF61 As Global.System.Data.DataColumn
        
        Private columnF62 As Global.System.Data.DataColumn
        
        Private columnF63 As Global.System.Data.DataColumn
        
        Private columnF64 As Global.System.Data.DataColumn
        
        Private columnF65 As Global.System.Data.DataColumn
        
        Private columnF66 As Global.System.Data.DataColumn
        
        Private columnF67 As Global.System.Data.DataColumn
        
        Private columnF68 As Global.System.Data.DataColumn
        
        Private columnF69 As Global.System.Data.DataColumn
        
        Private columnF70 As Global.System.Data.DataColumn
        
        Private columnF71 As Global.System.Data.DataColumn
        
        Private columnF72 As Global.System.Data.DataColumn
        
        Private columnF73 As Global.System.Data.DataColumn
        
        Private columnF74 As Global.System.Data.DataColumn
        
        Private columnF75 As Global.System.Data.DataColumn
        
        Private columnF76 As Global.System.Data.DataColumn
        
        Private columnF77 As Global.System.Data.DataColumn
        
        Private columnF78 As Global.System.Data.DataColumn
        
        Private columnF79 As Global.System.Data.DataColumn
        
        Private columnF80 As Global.System.Data.DataColumn
        
        Private columnF81 As Global.System.Data.DataColumn
        
        Private columnF82 As Global.System.Data.DataColumn
        
        Private columnF83 As Global.System.Data.DataColumn
        
        Private columnF84 As Global.System.Data.DataColumn
        
        Private columnF85 As Global.System.Data.DataColumn
        
        Private columnF86 As Global.System.Data.DataColumn
        
        Private columnF87 As Global.System.Data.DataColumn
        
        Private columnF88 As Global.System.Data.DataColumn
        
        Private columnF89 As Global.System.Data.DataColumn
        
        Private columnF90 As Global.System.Data.DataColumn
        
        Private columnF91 As Global.System.Data.DataColumn
        
        Private columnF92 As Global.System.Data.DataColumn
        
        Private columnF93 As Global.System.Data.DataColumn
        
        Private columnF94 As Global.System.Data.DataColumn
        
        Private columnF95 As Global.System.Data.DataColumn
        
        Private columnF96 As Global.System.Data.DataColumn
        
        Private columnF97 As Global.System.Data.DataColumn
        
        Private columnF98 As Global.System.Data.DataColumn
        
        Private columnF99 As Global.System.Data.DataColumn
        
        Private columnF100 As Global.System.Data.DataColumn
        
        Private columnF101 As Global.System.Data.DataColumn
        
        Private columnF102 As Global.System.Data.DataColumn
        
        Private columnF103 As Global.System.Data.DataColumn
        
        Private columnF104 As Global.System.Data.DataColumn
        
        Private columnF105 As Global.System.Data.DataColumn
        
        Private columnF106 As Global.System.Data.DataColumn
        
        Private columnF107 As Global.System.Data.DataColumn
        
        Private columnF108 As Global.System.Data.DataColumn
        
        Private columnF109 As Global.System.Data.DataColumn
        
        Private columnF110 As Global.System.Data.DataColumn
        
        Private columnF111 As Global.System.Data.DataColumn
        
        Private columnF112 As Global.System.Data.DataColumn
        
        Private columnF113 As Global.System.Data.DataColumn
        
        Private columnF114 As Global.System.Data.DataColumn
        
        Private columnF115 As Global.System.Data.DataColumn
        
        Private columnF116 As Global.System.Data.DataColumn
        
        Private columnF117 As Global.System.Data.DataColumn
        
        Private columnF118 As Global.System.Data.DataColumn
        
        Private columnF119 As Global.System.Data.DataColumn
        
        Private columnF120 As Global.System.Data.DataColumn
        
        Private columnF121 As Global.System.Data.DataColumn
        
        Private columnF122 As Global.System.Data.DataColumn
        
        Private columnF123 As Global.System.Data.DataColumn
        
        Private columnF124 As Global.System.Data.DataColumn
        
        Private columnF125 As Global.System.Data.DataColumn
        
        Private columnF126 As Global.System.Data.DataColumn
        
        Private columnF127 As Global.System.Data.DataColumn
        
        Private columnF128 As Global.System.Data.DataColumn
        
        Private columnF129 As Global.System.Data.DataColumn
        
        Private columnF130 As Global.System.Data.DataColumn
        
        Private columnF131 As Global.System.Data.DataColumn
        
        Private columnF132 As Global.System.Data.DataColumn
        
        Private columnF133 As Global.System.Data.DataColumn
        
        Private columnF134 As Global.System.Data.DataColumn
        
        Private columnF135 As Global.System.Data.DataColumn
        
        Private columnF136 As Global.System.Data.DataColumn
        
        Private columnF137 As Global.System.Data.DataColumn
        
        Private columnF138 As Global.System.Data.DataColumn
        
        Private columnF139 As Global.System.Data.DataColumn
        
        Private columnF140 As Global.System.Data.DataColumn
        
        Private columnF141 As Global.System.Data.DataColumn
        
        Private columnF142 As Global.System.Data.DataColumn
        
        Private columnF143 As Global.System.Data.DataColumn
        
        Private columnF144 As Global.System.Data.DataColumn
        
        Private columnF145 As Global.System.Data.DataColumn
        
        Private columnF146 As Global.System.Data.DataColumn
        
        Private columnF147 As Global.System.Data.DataColumn
        
        Private columnF148 As Global.System.Data.DataColumn
        
        Private columnF149 As Global.System.Data.DataColumn
        
        Private columnF150 As Global.System.Data.DataColumn
        
        Private columnF151 As Global.System.Data.DataColumn
        
        Private columnF152 As Global.System.Data.DataColumn
        
        Private columnF153 As Global.System.Data.DataColumn
        
        Private columnF154 As Global.System.Data.DataColumn
        
        Private columnF155 As Global.System.Data.DataColumn
        
        Private columnF156 As Global.System.Data.DataColumn
        
        Private columnF157 As Global.System.Data.DataColumn
        
        Private columnF158 As Global.System.Data.DataColumn
        
        Private columnF159 As Global.System.Data.DataColumn
        
        Private columnF160 As Global.System.Data.DataColumn
        
        Private columnF161 As Global.System.Data.DataColumn
        
        Private columnF162 As Global.System.Data.DataColumn
        
        Private columnF163 As Global.System.Data.DataColumn
        
        Private columnF164 As Global.System.Data.DataColumn
        
        Private columnF165 As Global.System.Data.DataColumn
        
        Private columnF166 As Global.System.Data.DataColumn
        
        Private columnF167 As Global.System.Data.DataColumn
        
        Private columnF168 As Global.System.Data.DataColumn
        
        Private columnF169 As Global.System.Data.DataColumn
        
        Private columnF170 As Global.System.Data.DataColumn
        
        Private columnF171 As Global.System.Data.DataColumn
        
        Private columnF172 As Global.System.Data.DataColumn
        
        Private columnF173 As Global.System.Data.DataColumn
        
        Private columnF174 As Global.System.Data.DataColumn
        
        Private columnF175 As Global.System.Data.DataColumn
        
        Private columnF176 As Global.System.Data.DataColumn
        
        Private columnF177 As Global.System.Data.DataColumn
        
        Private columnF178 As Global.System.Data.DataColumn
        
        Private columnF179 As Global.System.Data.DataColumn
        
        Private columnF180 As Global.System.Data.DataColumn
        
        Private columnF181 As Global.System.Data.DataColumn
        
        Private columnF182 As Global.System.Data.DataColumn
        
        Private columnF183 As Global.System.Data.DataColumn
        
        Private columnF184 As Global.System.Data.DataColumn
        
        Private columnF185 As Global.System.Data.DataColumn
        
        Private columnF186 As Global.System.Data.DataColumn
        
        Private columnF187 As Global.System.Data.DataColumn
        
        Private columnF188 As Global.System.Data.DataColumn
        
        Private columnF190 As Global.System.Data.DataColumn
        
        Private columnF191 As Global.System.Data.DataColumn
        
        Private columnF192 As Global.System.Data.DataColumn
        
        Private columnF193 As Global.System.Data.DataColumn
        
        Private columnF194 As Global.System.Data.DataColumn
        
        Private columnF195 As Global.System.Data.DataColumn
        
        Private columnF196 As Global.System.Data.DataColumn
        
        Private columnF197 As Global.System.Data.DataColumn
        
        Private columnF198 As Global.System.Data.DataColumn
        
        Private columnF199 As Global.System.Data.DataColumn
        
        Private columnF200 As Global.System.Data.DataColumn
        
        Private columnF201 As Global.System.Data.DataColumn
        
        Private columnF202 As Global.System.Data.DataColumn
        
        Private columnF203 As Global.System.Data.DataColumn
        
        Private columnF204 As Global.System.Data.DataColumn
        
        Private columnF205 As Global.System.Data.DataColumn
        
        Private columnF206 As Global.System.Data.DataColumn
        
        Private columnF207 As Global.System.Data.DataColumn
        
        Private columnF208 As Global.System.Data.DataColumn
        
        Private columnF209 As Global.System.Data.DataColumn
        
        Private columnF210 As Global.System.Data.DataColumn
        
        Private columnF211 As Global.System.Data.DataColumn
        
        Private columnF212 As Global.System.Data.DataColumn
        
        Private columnF213 As Global.System.Data.DataColumn
        
        Private columnF214 As Global.System.Data.DataColumn
        
        Private columnF215 As Global.System.Data.DataColumn
        
        Private columnF216 As Global.System.Data.DataColumn
        
        Private columnF217 As Global.System.Data.DataColumn
        
        Private columnF218 As Global.System.Data.DataColumn
        
        Private columnF219 As Global.System.Data.DataColumn
        
        Private columnF220 As Global.System.Data.DataColumn
        
        Private columnF221 As Global.System.Data.DataColumn
        
        Private columnF222 As Global.System.Data.DataColumn
        
        Private columnF223 As Global.System.Data.DataColumn
        
        Private columnF224 As Global.System.Data.DataColumn
        
        Private columnF225 As Global.System.Data.DataColumn
        
        Private columnF226 As Global.System.Data.DataColumn
        
        Private columnF227 As Global.System.Data.DataColumn
        
        Private columnF228 As Global.System.Data.DataColumn
        
        Private columnF229 As Global.System.Data.DataColumn
        
        Private columnF230 As Global.System.Data.DataColumn
        
        Private columnF231 As Global.System.Data.DataColumn
        
        Private columnF232 As Global.System.Data.DataColumn
        
        Private columnF233 As Global.System.Data.DataColumn
        
        Private columnF234 As Global.System.Data.DataColumn
        
        Private columnF235 As Global.System.Data.DataColumn
        
        Private columnF236 As Global.System.Data.DataColumn
        
        Private columnF237 As Global.System.Data.DataColumn
        
        Private columnF238 As Global.System.Data.DataColumn
        
        Private columnF239 As Global.System.Data.DataColumn
        
        Private columnF240 As Global.System.Data.DataColumn
        
        Private columnF241 As Global.System.Data.DataColumn
        
        Private columnF242 As Global.System.Data.DataColumn
        
        Private columnF243 As Global.System.Data.DataColumn
        
        Private columnF244 As Global.System.Data.DataColumn
        
        Private columnF245 As Global.System.Data.DataColumn
        
        Private columnF246 As Global.System.Data.DataColumn
        
        Private columnF247 As Global.System.Data.DataColumn
        
        Private columnF248 As Global.System.Data.DataColumn
        
        Private columnF249 As Global.System.Data.DataColumn
        
        Private columnF250 As Global.System.Data.DataColumn
        
        Private columnF251 As Global.System.Data.DataColumn
        
        Private columnF252 As Global.System.Data.DataColumn
        
        Private columnF253 As Global.System.Data.DataColumn
        
        Private columnF254 As Global.System.Data.DataColumn
        
        Private columnF255 As Global.System.Data.DataColumn
        
        Private columnF256 As Global.System.Data.DataColumn
        
        Private columnF257 As Global.System.Data.DataColumn
        
        Private columnF258 As Global.System.Data.DataColumn
        
        Private columnF259 As Global.System.Data.DataColumn
        
        Private columnF260 As Global.System.Data.DataColumn
        
        Private columnF261 As Global.System.Data.DataColumn
        
        Private columnF262 As Global.System.Data.DataColumn
        
        Private columnF263 As Global.System.Data.DataColumn
        
        Private columnF264 As Global.System.Data.DataColumn
        
        Private columnF265 As Global.System.Data.DataColumn
        
        Private columnF266 As Global.System.Data.DataColumn
        
        Private columnF267 As Global.System.Data.DataColumn
        
        Private columnF368 As Global.System.Data.DataColumn
        
        Private columnF369 As Global.System.Data.DataColumn
        
        Private columnF370 As Global.System.Data.DataColumn
        
        Private columnF371 As Global.System.Data.DataColumn
        
        Private columnF372 As Global.System.Data.DataColumn
        
        Private columnF373 As Global.System.Data.DataColumn
        
        Private columnF374 As Global.System.Data.DataColumn
        
        Private columnF375 As Global.System.Data.DataColumn
        
        Private columnF376 As Global.System.Data.DataColumn
        
        Private columnF377 As Global.System.Data.DataColumn
        
        Private columnF378 As Global.System.Data.DataColumn
        
        Private columnF379 As Global.System.Data.DataColumn
        
        Private columnF380 As Global.System.Data.DataColumn
        
        Private columnF381 As Global.System.Data.DataColumn
        
        Private columnF382 As Global.System.Data.DataColumn
        
        Private columnF383 As Global.System.Data.DataColumn
        
        Private columnF384 As Global.System.Data.DataColumn
        
        Private columnF385 As Global.System.Data.DataColumn
        
        Private columnF386 As Global.System.Data.DataColumn
        
        Private columnF387 As Global.System.Data.DataColumn
        
        Private columnF388 As Global.System.Data.DataColumn
        
        Private columnF389 As Global.System.Data.DataColumn
        
        Private columnF390 As Global.System.Data.DataColumn
        
        Private columnF391 As Global.System.Data.DataColumn
        
        Private columnF392 As Global.System.Data.DataColumn
        
        Private columnF393 As Global.System.Data.DataColumn
        
        Private columnF394 As Global.System.Data.DataColumn
        
        Private columnF395 As Global.System.Data.DataColumn
        
        Private columnF396 As Global.System.Data.DataColumn
        
        Private columnF397 As Global.System.Data.DataColumn
        
        Private columnF398 As Global.System.Data.DataColumn
        
        Private columnF399 As Global.System.Data.DataColumn
        
        Private columnF400 As Global.System.Data.DataColumn
        
        Private columnF401 As Global.System.Data.DataColumn
        
        Private columnF402 As Global.System.Data.DataColumn
        
        Private columnF403 As Global.System.Data.DataColumn
        
        Private columnF404 As Global.System.Data.DataColumn
        
        Private columnF405 As Global.System.Data.DataColumn
        
        Private columnF406 As Global.System.Data.DataColumn
        
        Private columnF407 As Global.System.Data.DataColumn
        
        Private columnF408 As Global.System.Data.DataColumn
        
        Private columnF409 As Global.System.Data.DataColumn
        
        Private columnF410 As Global.System.Data.DataColumn
        
        Private columnF411 As Global.System.Data.DataColumn
        
        Private columnF412 As Global.System.Data.DataColumn
        
        Private columnF413 As Global.System.Data.DataColumn
        
        Private columnF414 As Global.System.Data.DataColumn
        
        Private columnF415 As Global.System.Data.DataColumn
        
        Private columnF416 As Global.System.Data.DataColumn
        
        Private columnF417 As Global.System.Data.DataColumn
        
        Private columnF418 As Global.System.Data.DataColumn
        
        Private columnF419 As Global.System.Data.DataColumn
        
        Private columnF420 As Global.System.Data.DataColumn
        
        Private columnF189 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "DataTable1"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event DataTable1RowChanging As DataTable1RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event DataTable1RowChanged As DataTable1RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event DataTable1RowDeleting As DataTable1RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event DataTable1RowDeleted As DataTable1RowChangeEventHandler
        
    End Class
    
End Class
