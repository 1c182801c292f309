' Client proxy for one remote SOAP operation, Say_Hello, which sends a token, a byte array and two
' strings and gets one string back. The blocking call goes through Invoke and returns the string
' directly. The asynchronous call goes through InvokeAsync, whose callback raises
' Say_HelloCompleted with a Say_HelloCompletedEventArgs that wraps the results. Callers must
' subscribe to that event before calling Say_HelloAsync. The empty dataHandler classes are named
' in SoapInclude so the serializer knows those types.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace My_Test_Service
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="mySoapBinding", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class mwsService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first asynchronous call and reused by every later one, so all calls share
        ''' one completion handler.
        ''' </summary>
        Private Say_HelloOperationCompleted As System.Threading.SendOrPostCallback
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' This is only the default endpoint, and callers may reassign Url before any call.
            Me.Url = "http://services.example/mwsService/services/mwsService"
        End Sub
        
        '''<remarks/>
        Public Event Say_HelloCompleted As XYZMesh.My_Test_Service.Say_HelloCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="", ResponseNamespace:=""),  _
         System.Xml.Serialization.SoapIncludeAttribute(GetType(dataHandler.GeneralPackage)),  _
         System.Xml.Serialization.SoapIncludeAttribute(GetType(dataHandler.LabelValuePackage)),  _
         System.Xml.Serialization.SoapIncludeAttribute(GetType(dataHandler.SLDPackage)),  _
         System.Xml.Serialization.SoapIncludeAttribute(GetType(dataHandler.ValueTypePackage))>  _
        Public Function Say_Hello(ByVal token As String, ByVal data() As Byte, ByVal in1 As String, ByVal in2 As String) As <System.Xml.Serialization.XmlElementAttribute("Say_HelloReturn")> String
            ' The array order must match the operation's parameter order, because Invoke
            ' serializes the arguments positionally. The call blocks until a reply arrives, and a
            ' SOAP fault surfaces as an exception.
            Dim results() As Object = Me.Invoke("Say_Hello", New Object() {token, data, in1, in2})
            ' Element 0 holds the Say_HelloReturn value.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Say_HelloAsync(ByVal token As String, ByVal data() As Byte, ByVal in1 As String, ByVal in2 As String)
            ' Passes Nothing as userState, so this call cannot be singled out later through
            ' CancelAsync.
            Me.Say_HelloAsync(token, data, in1, in2, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Say_HelloAsync(ByVal token As String, ByVal data() As Byte, ByVal in1 As String, ByVal in2 As String, ByVal userState As Object)
            If (Me.Say_HelloOperationCompleted Is Nothing) Then
                Me.Say_HelloOperationCompleted = AddressOf Me.OnSay_HelloOperationCompleted
            End If
            ' The base class runs the shared callback once the reply or an error arrives, under
            ' the synchronization context captured when the call started.
            Me.InvokeAsync("Say_Hello", New Object() {token, data, in1, in2}, Me.Say_HelloOperationCompleted, userState)
        End Sub
        
        Private Sub OnSay_HelloOperationCompleted(ByVal arg As Object)
            ' The base class hands its own InvokeCompletedEventArgs to this callback, so the cast
            ' holds.
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The error, cancellation flag and userState are passed through unchanged. If no
            ' handler is subscribed, the result is dropped.
            RaiseEvent Say_HelloCompleted(Me, New Say_HelloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' The userState must be the same object given to Say_HelloAsync to cancel that call.
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub Say_HelloCompletedEventHandler(ByVal sender As Object, ByVal e As Say_HelloCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class Say_HelloCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw reply values, where element 0 is the returned string.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws when the call failed or was cancelled, so Result never returns a value
                ' from a failed call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    Namespace dataHandler
        '''<remarks/>
        Public Class GeneralPackage
        End Class
        
        '''<remarks/>
        Public Class LabelValuePackage
        End Class
        
        '''<remarks/>
        Public Class SLDPackage
        End Class
        
        '''<remarks/>
        Public Class ValueTypePackage
        End Class
    End Namespace
End Namespace
