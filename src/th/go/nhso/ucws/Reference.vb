' Defines a flat XML-serializable record and the types that deliver it when a searchCurrentByPID
' call finishes asynchronously. nhsoDataSetC1 is only private backing fields behind plain get/set
' properties, so XmlSerializer fills it straight from response elements with no checks beyond each
' declared type. searchCurrentByPIDCompletedEventArgs receives the raw result array plus error and
' cancel state, and its Result property rethrows any stored failure before handing back the first
' element as an nhsoDataSetC1. searchCurrentByPIDCompletedEventHandler is the signature a listener
' implements to receive those args.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace th.go.nhso.ucws
    
    ''' <summary>
    ''' The XmlType namespace applies to the type as a whole, while every property below opts out of
    ''' it for its own element. Serializable also lets the record go through binary serialization,
    ''' and DebuggerStepThrough makes the debugger step over these accessors. There is no
    ''' constructor, so a new or partly filled instance holds Nothing in every string, 0 in
    ''' count_select, Date.MinValue in both Date fields and False in both Specified flags.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1586.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tokenws.ucws.nhso.go.th/")>  _
    Public Class nhsoDataSetC1
        
        ''' <summary>
        ''' Each backing field is read and written only by its own property, and no member looks at
        ''' another field. Fields can therefore be filled in any order, and no combination of values
        ''' is ever checked for consistency.
        ''' </summary>
        Private birthdateField As String
        
        Private cardidField As String
        
        Private chatField As String
        
        ''' <summary>
        ''' This is the only numeric field and it has no Specified companion. It is always written,
        ''' as 0 when never set, and an absent element on reading also leaves 0, so a missing value
        ''' cannot be told apart from an explicit 0.
        ''' </summary>
        Private count_selectField As Integer
        
        Private expdateField As String
        
        Private fnameField As String
        
        Private hmainField As String
        
        Private hmain_nameField As String
        
        Private hmain_opField As String
        
        Private hmain_op_nameField As String
        
        Private hsubField As String
        
        Private hsub_nameField As String
        
        Private lnameField As String
        
        Private maininsclField As String
        
        Private maininscl_mainField As String
        
        Private maininscl_nameField As String
        
        Private mastercup_idField As String
        
        Private nationField As String
        
        ''' <summary>
        ''' Holds Date.MinValue until assigned, so its value means something only when the flag
        ''' below is True.
        ''' </summary>
        Private new_date_registerField As Date
        
        ''' <summary>
        ''' Backs new_date_registerSpecified, which tells XmlSerializer whether the Date element
        ''' above is present.
        ''' </summary>
        Private new_date_registerFieldSpecified As Boolean
        
        ''' <summary>
        ''' The new_-prefixed fields from here through new_type_register_desc mirror unprefixed
        ''' ones, such as hmain and new_hmain. Nothing in this class copies, merges or compares the
        ''' two sets, so a caller must pick which one to read.
        ''' </summary>
        Private new_expdateField As String
        
        Private new_hmainField As String
        
        Private new_hmain_nameField As String
        
        Private new_hmain_opField As String
        
        Private new_hmain_op_nameField As String
        
        Private new_hsubField As String
        
        Private new_hsub_nameField As String
        
        Private new_maininsclField As String
        
        Private new_maininscl_nameField As String
        
        Private new_mastercup_idField As String
        
        Private new_paid_modelField As String
        
        Private new_purchaseprovinceField As String
        
        Private new_purchaseprovince_nameField As String
        
        Private new_staffnameField As String
        
        Private new_startdateField As String
        
        Private new_subinsclField As String
        
        Private new_subinscl_nameField As String
        
        Private new_type_registerField As String
        
        Private new_type_register_descField As String
        
        Private paid_modelField As String
        
        Private person_idField As String
        
        ''' <summary>
        ''' The primary_ fields and primaryprovince carry separate address-style text parts. Each is
        ''' stored independently and none is composed from the others.
        ''' </summary>
        Private primary_amphur_nameField As String
        
        Private primary_mooField As String
        
        Private primary_mooban_nameField As String
        
        Private primary_province_nameField As String
        
        Private primary_tumbon_nameField As String
        
        Private primaryprovinceField As String
        
        Private purchaseprovinceField As String
        
        Private purchaseprovince_nameField As String
        
        Private sexField As String
        
        Private startdateField As String
        
        Private startdate_sssField As String
        
        Private statusField As String
        
        Private status_descField As String
        
        Private subinsclField As String
        
        Private subinscl_nameField As String
        
        Private titleField As String
        
        Private title_nameField As String
        
        ''' <summary>
        ''' The ws_ and wsid fields describe the service exchange rather than the record itself and
        ''' are handled exactly like the other members.
        ''' </summary>
        Private ws_data_sourceField As String
        
        ''' <summary>
        ''' Like new_date_registerField, this stays Date.MinValue unless the matching Specified flag
        ''' is True.
        ''' </summary>
        Private ws_date_requestField As Date
        
        Private ws_date_requestFieldSpecified As Boolean
        
        Private ws_statusField As String
        
        Private ws_status_descField As String
        
        Private wsidField As String
        
        ''' <summary>
        ''' Last backing field. Its declaration order matches the property order below, which is
        ''' also the order XmlSerializer writes elements in.
        ''' </summary>
        Private wsid_batchField As String
        
        ''' <summary>
        ''' No property sets an ElementName, so each XML element name is the property name exactly,
        ''' case included. Form Unqualified writes and expects these child elements without the
        ''' type's namespace. Renaming a property therefore changes which element it binds to, and
        ''' an element that matches no property is skipped when reading.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property birthdate() As String
            Get
                ' Returns Nothing when the response had no birthdate element, so callers must
                ' null-check before using string methods.
                Return Me.birthdateField
            End Get
            Set
                ' Stores the value verbatim with no trimming or format check. Nothing makes
                ' XmlSerializer omit the element, while an empty string is written as an empty
                ' element.
                Me.birthdateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property cardid() As String
            Get
                Return Me.cardidField
            End Get
            Set
                Me.cardidField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property chat() As String
            Get
                Return Me.chatField
            End Get
            Set
                Me.chatField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Read as an xs:int, so the text 12 becomes 12, while non-numeric text makes the whole
        ''' deserialization throw.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property count_select() As Integer
            Get
                Return Me.count_selectField
            End Get
            Set
                Me.count_selectField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept as String rather than Date, so the date text passes through unparsed in whatever
        ''' format arrives and callers must parse it themselves.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property expdate() As String
            Get
                Return Me.expdateField
            End Get
            Set
                Me.expdateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property fname() As String
            Get
                Return Me.fnameField
            End Get
            Set
                Me.fnameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property hmain() As String
            Get
                Return Me.hmainField
            End Get
            Set
                Me.hmainField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property hmain_name() As String
            Get
                Return Me.hmain_nameField
            End Get
            Set
                Me.hmain_nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property hmain_op() As String
            Get
                Return Me.hmain_opField
            End Get
            Set
                Me.hmain_opField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property hmain_op_name() As String
            Get
                Return Me.hmain_op_nameField
            End Get
            Set
                Me.hmain_op_nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property hsub() As String
            Get
                Return Me.hsubField
            End Get
            Set
                Me.hsubField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property hsub_name() As String
            Get
                Return Me.hsub_nameField
            End Get
            Set
                Me.hsub_nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property lname() As String
            Get
                Return Me.lnameField
            End Get
            Set
                Me.lnameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property maininscl() As String
            Get
                Return Me.maininsclField
            End Get
            Set
                Me.maininsclField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property maininscl_main() As String
            Get
                Return Me.maininscl_mainField
            End Get
            Set
                Me.maininscl_mainField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property maininscl_name() As String
            Get
                Return Me.maininscl_nameField
            End Get
            Set
                Me.maininscl_nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property mastercup_id() As String
            Get
                Return Me.mastercup_idField
            End Get
            Set
                Me.mastercup_idField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property nation() As String
            Get
                Return Me.nationField
            End Get
            Set
                Me.nationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike the string date members, this is parsed as an xs:dateTime during reading, so
        ''' malformed text fails deserialization of the whole record.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property new_date_register() As Date
            Get
                Return Me.new_date_registerField
            End Get
            Set
                Me.new_date_registerField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer pairs it with
        ''' new_date_register through the Specified name suffix: on writing it emits the element
        ''' only when this is True, and on reading it sets this True when the element is present.
        ''' For example, assigning new_date_register but leaving this False sends no element at all.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property new_date_registerSpecified() As Boolean
            Get
                Return Me.new_date_registerFieldSpecified
            End Get
            Set
                Me.new_date_registerFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' A String like expdate, so the two values can be compared only after the caller parses
        ''' both.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property new_expdate() As String
            Get
                Return Me.new_expdateField
            End Get
            Set
                Me.new_expdateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Independent of hmain: setting one never changes the other.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property new_hmain() As String
            Get
                Return Me.new_hmainField
            End Get
            Set
                Me.new_hmainField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property new_hmain_name() As String
            Get
                Return Me.new_hmain_nameField
            End Get
            Set
                Me.new_hmain_nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property new_hmain_op() As String
            Get
                Return Me.new_hmain_opField
            End Get
            Set
                Me.new_hmain_opField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property new_hmain_op_name() As String
            Get
                Return Me.new_hmain_op_nameField
            End Get
            Set
                Me.new_hmain_op_nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property new_hsub() As String
            Get
                Return Me.new_hsubField
            End Get
            Set
                Me.new_hsubField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property new_hsub_name() As String
            Get
                Return Me.new_hsub_nameField
            End Get
            Set
                Me.new_hsub_nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property new_maininscl() As String
            Get
                Return Me.new_maininsclField
            End Get
            Set
                Me.new_maininsclField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property new_maininscl_name() As String
            Get
                Return Me.new_maininscl_nameField
            End Get
            Set
                Me.new_maininscl_nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property new_mastercup_id() As String
            Get
                Return Me.new_mastercup_idField
            End Get
            Set
                Me.new_mastercup_idField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property new_paid_model() As String
            Get
                Return Me.new_paid_modelField
            End Get
            Set
                Me.new_paid_modelField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property new_purchaseprovince() As String
            Get
                Return Me.new_purchaseprovinceField
            End Get
            Set
                Me.new_purchaseprovinceField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property new_purchaseprovince_name() As String
            Get
                Return Me.new_purchaseprovince_nameField
            End Get
            Set
                Me.new_purchaseprovince_nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property new_staffname() As String
            Get
                Return Me.new_staffnameField
            End Get
            Set
                Me.new_staffnameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property new_startdate() As String
            Get
                Return Me.new_startdateField
            End Get
            Set
                Me.new_startdateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property new_subinscl() As String
            Get
                Return Me.new_subinsclField
            End Get
            Set
                Me.new_subinsclField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property new_subinscl_name() As String
            Get
                Return Me.new_subinscl_nameField
            End Get
            Set
                Me.new_subinscl_nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property new_type_register() As String
            Get
                Return Me.new_type_registerField
            End Get
            Set
                Me.new_type_registerField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property new_type_register_desc() As String
            Get
                Return Me.new_type_register_descField
            End Get
            Set
                Me.new_type_register_descField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property paid_model() As String
            Get
                Return Me.paid_modelField
            End Get
            Set
                Me.paid_modelField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Being a String, any leading zeros and non-digit characters survive the round trip
        ''' unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property person_id() As String
            Get
                Return Me.person_idField
            End Get
            Set
                Me.person_idField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property primary_amphur_name() As String
            Get
                Return Me.primary_amphur_nameField
            End Get
            Set
                Me.primary_amphur_nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Text, not a number, so a value such as 05 is kept exactly as sent.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property primary_moo() As String
            Get
                Return Me.primary_mooField
            End Get
            Set
                Me.primary_mooField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property primary_mooban_name() As String
            Get
                Return Me.primary_mooban_nameField
            End Get
            Set
                Me.primary_mooban_nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property primary_province_name() As String
            Get
                Return Me.primary_province_nameField
            End Get
            Set
                Me.primary_province_nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property primary_tumbon_name() As String
            Get
                Return Me.primary_tumbon_nameField
            End Get
            Set
                Me.primary_tumbon_nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property primaryprovince() As String
            Get
                Return Me.primaryprovinceField
            End Get
            Set
                Me.primaryprovinceField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property purchaseprovince() As String
            Get
                Return Me.purchaseprovinceField
            End Get
            Set
                Me.purchaseprovinceField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property purchaseprovince_name() As String
            Get
                Return Me.purchaseprovince_nameField
            End Get
            Set
                Me.purchaseprovince_nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any string is accepted, because no enumeration or allowed-value set is declared.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property sex() As String
            Get
                Return Me.sexField
            End Get
            Set
                Me.sexField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property startdate() As String
            Get
                Return Me.startdateField
            End Get
            Set
                Me.startdateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A separate String from startdate, and neither value is derived from the other.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property startdate_sss() As String
            Get
                Return Me.startdate_sssField
            End Get
            Set
                Me.startdate_sssField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Free text with no allowed set checked here, so any comparison against expected codes
        ''' belongs to the caller.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property status_desc() As String
            Get
                Return Me.status_descField
            End Get
            Set
                Me.status_descField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property subinscl() As String
            Get
                Return Me.subinsclField
            End Get
            Set
                Me.subinsclField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property subinscl_name() As String
            Get
                Return Me.subinscl_nameField
            End Get
            Set
                Me.subinscl_nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property title_name() As String
            Get
                Return Me.title_nameField
            End Get
            Set
                Me.title_nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ws_data_source() As String
            Get
                Return Me.ws_data_sourceField
            End Get
            Set
                Me.ws_data_sourceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The second Date member, parsed as xs:dateTime, so unreadable text fails the whole read.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ws_date_request() As Date
            Get
                Return Me.ws_date_requestField
            End Get
            Set
                Me.ws_date_requestField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same Specified pattern as new_date_registerSpecified: False means ws_date_request is
        ''' neither written nor known to have been received.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ws_date_requestSpecified() As Boolean
            Get
                Return Me.ws_date_requestFieldSpecified
            End Get
            Set
                Me.ws_date_requestFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ws_status() As String
            Get
                Return Me.ws_statusField
            End Get
            Set
                Me.ws_statusField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ws_status_desc() As String
            Get
                Return Me.ws_status_descField
            End Get
            Set
                Me.ws_status_descField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain String passthrough. Its setter only stores the value, like all the others.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property wsid() As String
            Get
                Return Me.wsidField
            End Get
            Set
                Me.wsidField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Final property, so it is the last element written for the record.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property wsid_batch() As String
            Get
                Return Me.wsid_batchField
            End Get
            Set
                Me.wsid_batchField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Completion callback signature. Here sender is whatever object raises the event, and e
    ''' exposes the result or the failure of one searchCurrentByPID call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")>  _
    Public Delegate Sub searchCurrentByPIDCompletedEventHandler(ByVal sender As Object, ByVal e As searchCurrentByPIDCompletedEventArgs)
    
    ''' <summary>
    ''' Inherits AsyncCompletedEventArgs, which supplies Error, Cancelled and UserState and the
    ''' check that Result relies on.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class searchCurrentByPIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw return values of the completed call. Only index 0 is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend limits construction to code in this assembly, so a listener only ever receives
        ''' instances that were created there.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the exception, the cancel flag and the caller's state token so
            ' that RaiseExceptionIfNecessary can act on them later.
            MyBase.New(exception, cancelled, userState)
            ' Assigning the array stores a reference to the same array, not a copy of its
            ' elements.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading this on a failed or cancelled call throws instead of returning data. Check Error
        ''' or Cancelled first if an exception is not wanted.
        ''' </summary>
        Public ReadOnly Property Result() As nhsoDataSetC1
            Get
                ' Throws a TargetInvocationException wrapping Error when Error is set, or an
                ' InvalidOperationException when Cancelled is True. It must run before the index
                ' below, so that a failed call surfaces its exception rather than whatever the
                ' array holds.
                Me.RaiseExceptionIfNecessary
                ' Index 0 holds the call's single return value. CType passes Nothing through as
                ' Nothing, so a call that returned no record gives a null Result rather than an
                ' exception.
                Return CType(Me.results(0),nhsoDataSetC1)
            End Get
        End Property
    End Class
End Namespace
