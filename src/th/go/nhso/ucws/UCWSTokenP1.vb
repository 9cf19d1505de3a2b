' Provides a SOAP client for a remote searchCurrentByPID operation, which can be called
' synchronously or asynchronously and returns an nhsoDataSetC1. The constructor reads the endpoint
' URL from application settings. Asynchronous calls complete through one shared callback, which
' raises searchCurrentByPIDCompleted. A private flag records whether the caller set
' UseDefaultCredentials, so the Url setter only clears default credentials that the constructor
' turned on for a localhost endpoint.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace th.go.nhso.ucws
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="UCWSTokenP1PortBinding", [Namespace]:="http://tokenws.ucws.nhso.go.th/")>  _
    Public Class UCWSTokenP1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first asynchronous call and reused for every later call.
        ''' </summary>
        Private searchCurrentByPIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only when the constructor enabled default credentials by itself for a localhost
        ''' URL; any assignment through UseDefaultCredentials sets it to True.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.FenvaTro_th_go_nhso_ucws_RightsSearchServiceService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Compares the old URL, read before assignment, with the new one; a move from
                ' localhost:8080 to a remote host turns credentials off, while a move between two
                ' local URLs leaves them as they are.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Once the caller has chosen a value, later Url changes keep it.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event searchCurrentByPIDCompleted As searchCurrentByPIDCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://tokenws.ucws.nhso.go.th/", ResponseNamespace:="http://tokenws.ucws.nhso.go.th/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function searchCurrentByPID(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal user_person_id As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal smctoken As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal person_id As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> nhsoDataSetC1
            ' The arguments are sent in this order, which must match the request's element order;
            ' the wrapped response's single return part is at index 0.
            Dim results() As Object = Me.Invoke("searchCurrentByPID", New Object() {user_person_id, smctoken, person_id})
            Return CType(results(0),nhsoDataSetC1)
        End Function
        
        Public Overloads Sub searchCurrentByPIDAsync(ByVal user_person_id As String, ByVal smctoken As String, ByVal person_id As String)
            Me.searchCurrentByPIDAsync(user_person_id, smctoken, person_id, Nothing)
        End Sub
        
        Public Overloads Sub searchCurrentByPIDAsync(ByVal user_person_id As String, ByVal smctoken As String, ByVal person_id As String, ByVal userState As Object)
            ' Lazy creation means only one delegate is ever built, whatever the number of calls.
            If (Me.searchCurrentByPIDOperationCompleted Is Nothing) Then
                Me.searchCurrentByPIDOperationCompleted = AddressOf Me.OnsearchCurrentByPIDOperationCompleted
            End If
            Me.InvokeAsync("searchCurrentByPID", New Object() {user_person_id, smctoken, person_id}, Me.searchCurrentByPIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnsearchCurrentByPIDOperationCompleted(ByVal arg As Object)
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Error and Cancelled are passed through unchanged, so handlers should check them
            ' before reading the result.
            RaiseEvent searchCurrentByPIDCompleted(Me, New searchCurrentByPIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Null or empty input returns False before parsing; any other string must be an absolute
        ''' URI, or New Uri throws. A local address on a port below 1024, such as localhost:80, is
        ''' treated as not local.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
