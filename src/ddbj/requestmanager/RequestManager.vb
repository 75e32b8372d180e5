Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ddbj.requestmanager
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="RequestManager", [Namespace]:="http://www.themindelectric.com/wsdl/RequestManager/")>  _
    Public Class RequestManager
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Public Sub New()
            MyBase.New
            Me.Url = "http://xml.nig.ac.jp/xddbj/RequestManager"
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getAsyncResult", RequestNamespace:="http://tempuri.org/RequestManager", ResponseNamespace:="http://tempuri.org/RequestManager")>  _
        Public Function getAsyncResult(ByVal requestID As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getAsyncResult", New Object() {requestID})
            Return CType(results(0),String)
        End Function
        
        Public Function BegingetAsyncResult(ByVal requestID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getAsyncResult", New Object() {requestID}, callback, asyncState)
        End Function
        
        Public Function EndgetAsyncResult(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
    End Class
End Namespace
