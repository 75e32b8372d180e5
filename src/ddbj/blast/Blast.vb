' Wraps five remote SOAP operations as methods on one client object: callers pass strings and get
' back the string each operation returns. Each operation comes in three forms. One is a blocking
' method that goes through Invoke. The other two are a Begin/End pair that goes through
' BeginInvoke and EndInvoke. The only state shared across calls is what the base class holds,
' chiefly the endpoint Url set in the constructor. Each End method must receive the IAsyncResult
' returned by its matching Begin method on the same instance.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ddbj.blast
    
    ''' <summary>
    ''' The binding attribute ties the operations below to the named binding, and each method's RPC
    ''' attribute then supplies the operation name and the message namespaces.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Blast", [Namespace]:="http://www.themindelectric.com/wsdl/Blast/")>  _
    Public Class Blast
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Public Sub New()
            MyBase.New
            ' Url is a public property of the base class, so callers can point the same instance
            ' at another endpoint after construction.
            Me.Url = "http://xml.nig.ac.jp/xddbj/Blast"
        End Sub
        
        ''' <summary>
        ''' Invoke maps the object array to this method's parameters by position, so the array must
        ''' list them in declaration order; the reply's return value is read from an element named
        ''' Result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("searchParam", RequestNamespace:="http://tempuri.org/Blast", ResponseNamespace:="http://tempuri.org/Blast")>  _
        Public Function searchParam(ByVal program As String, ByVal database As String, ByVal query As String, ByVal param As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("searchParam", New Object() {program, database, query, param})
            ' Invoke puts the return value first in its array; if that value is Nothing, CType to
            ' String also yields Nothing, not an empty string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Returns at once without waiting for the reply; the callback, if given, runs when the
        ''' call completes, and asyncState is handed back through the IAsyncResult.
        ''' </summary>
        Public Function BeginsearchParam(ByVal program As String, ByVal database As String, ByVal query As String, ByVal param As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("searchParam", New Object() {program, database, query, param}, callback, asyncState)
        End Function
        
        Public Function EndsearchParam(ByVal asyncResult As System.IAsyncResult) As String
            ' EndInvoke waits for the call to finish if it has not yet, and rethrows any exception
            ' the call raised, so errors surface here rather than in the Begin method.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("searchSimple", RequestNamespace:="http://tempuri.org/Blast", ResponseNamespace:="http://tempuri.org/Blast")>  _
        Public Function searchSimple(ByVal program As String, ByVal database As String, ByVal query As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' Same request and reply handling as searchParam, with the param argument left out of
            ' both the method and the message.
            Dim results() As Object = Me.Invoke("searchSimple", New Object() {program, database, query})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginsearchSimple(ByVal program As String, ByVal database As String, ByVal query As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("searchSimple", New Object() {program, database, query}, callback, asyncState)
        End Function
        
        Public Function EndsearchSimple(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Takes a single string and returns a single string through the same Invoke path, so the
        ''' array holds just that one value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("extractPosition", RequestNamespace:="http://tempuri.org/Blast", ResponseNamespace:="http://tempuri.org/Blast")>  _
        Public Function extractPosition(ByVal result As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("extractPosition", New Object() {result})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginextractPosition(ByVal result As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("extractPosition", New Object() {result}, callback, asyncState)
        End Function
        
        Public Function EndextractPosition(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Despite the name, this method blocks like the others: Async is part of the remote
        ''' operation name, and the .NET asynchronous form is the Begin and End pair below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("searchParamAsync", RequestNamespace:="http://tempuri.org/Blast", ResponseNamespace:="http://tempuri.org/Blast")>  _
        Public Function searchParamAsync(ByVal program As String, ByVal database As String, ByVal query As String, ByVal param As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("searchParamAsync", New Object() {program, database, query, param})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginsearchParamAsync(ByVal program As String, ByVal database As String, ByVal query As String, ByVal param As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("searchParamAsync", New Object() {program, database, query, param}, callback, asyncState)
        End Function
        
        Public Function EndsearchParamAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Follows the same naming as searchParamAsync: a blocking call whose arguments match
        ''' searchSimple.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("searchSimpleAsync", RequestNamespace:="http://tempuri.org/Blast", ResponseNamespace:="http://tempuri.org/Blast")>  _
        Public Function searchSimpleAsync(ByVal program As String, ByVal database As String, ByVal query As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("searchSimpleAsync", New Object() {program, database, query})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginsearchSimpleAsync(ByVal program As String, ByVal database As String, ByVal query As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("searchSimpleAsync", New Object() {program, database, query}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Unwraps the first element of the reply array just as the blocking form does.
        ''' </summary>
        Public Function EndsearchSimpleAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
    End Class
    
End Namespace
