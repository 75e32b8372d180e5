' Sends SOAP remote procedure calls over HTTP to one fixed endpoint and returns each reply as a
' string, by extending SoapHttpClientProtocol. Each remote operation is exposed in three forms: a
' blocking function that calls Invoke, a Begin function that starts the same request through
' BeginInvoke and returns an IAsyncResult, and an End function that hands that IAsyncResult to
' EndInvoke. The operation name passed as a string literal to Invoke or BeginInvoke links each
' form to the SOAP attributes on the blocking function, so all three forms of one operation share
' its action, namespaces and argument order. No method keeps state of its own between calls. The
' only shared state is the inherited connection settings, such as Url, which the constructor sets.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ddbj.getentry

    ''' <summary>
    ''' The debugger steps over every method of this class, and the designer opens the file as code.
    ''' The binding attribute names the WSDL binding that the class implements and gives that
    ''' binding's namespace.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="GetEntry", Namespace:="http://www.themindelectric.com/wsdl/GetEntry/")> _
    Public Class GetEntry
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Every new instance starts at the same endpoint. Callers that need another host can
        ''' assign Url after construction, because each request uses whatever Url holds when it is
        ''' sent.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs first, so the inherited protocol settings exist before Url
            ' is assigned.
            MyBase.New()
            ' Url is inherited from the web client base class. It is the HTTP address that every
            ' Invoke and BeginInvoke on this instance posts to.
            Me.Url = "http://xml.nig.ac.jp/xddbj/GetEntry"
        End Sub

        ''' <summary>
        ''' The first attribute argument is the SOAPAction value sent with the request, and the two
        ''' namespaces qualify the request and response wrapper elements. In RPC style each
        ''' parameter travels as a child element named after the VB parameter, so renaming database,
        ''' var, param1 or param2 changes the message the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getEntry(ByVal database As String, ByVal var As String, ByVal param1 As String, ByVal param2 As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' Invoke serializes the array in parameter order, posts it, waits for the reply and
            ' returns the decoded return values as an object array. A SOAP fault from the server
            ' comes out of this line as an exception, not as a returned string.
            Dim results() As Object = Me.Invoke("getEntry", New Object() {database, var, param1, param2})
            ' Element 0 holds the value of the Result element declared on the return type. CType
            ' leaves Nothing as Nothing, so a nil Result reaches the caller as Nothing rather than
            ' raising an error.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Starts the same four-argument call without blocking. BeginInvoke finds the serialization
        ''' details through the literal getEntry, so the array must list the values in the same
        ''' order as the blocking overload's parameters. callback runs once the reply arrives, and
        ''' asyncState comes back unchanged through the returned IAsyncResult.
        ''' </summary>
        Public Function BegingetEntry(ByVal database As String, ByVal var As String, ByVal param1 As String, ByVal param2 As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getEntry", New Object() {database, var, param1, param2}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Expects the IAsyncResult that BegingetEntry returned. EndInvoke waits if the response
        ''' has not arrived yet and rethrows any fault or transport error raised during the call.
        ''' </summary>
        Public Function EndgetEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Decodes the reply with the same index-0 read as the blocking form, so both paths
            ' turn a reply into a string the same way.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' This overload takes only database and var. VB allows two functions named getEntry, but
        ''' the proxy needs a distinct message name for each, so MessageName getEntry1 identifies
        ''' this one while the SOAPAction sent stays getEntry.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry"), _
         System.Web.Services.WebMethodAttribute(MessageName:="getEntry1")> _
        Public Function getEntry(ByVal database As String, ByVal var As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' The literal here is the MessageName, not the VB name. Invoke looks up this
            ' overload's metadata by that string, so it must stay equal to the MessageName in the
            ' attribute above.
            Dim results() As Object = Me.Invoke("getEntry1", New Object() {database, var})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The 1 suffix is needed because the four-argument form already uses the name
        ''' BegingetEntry. Passing getEntry1 makes BeginInvoke use the two-parameter metadata.
        ''' </summary>
        Public Function BegingetEntry1(ByVal database As String, ByVal var As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getEntry1", New Object() {database, var}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Pass the IAsyncResult from BegingetEntry1. The value is read from index 0 of the decoded
        ''' reply, just as in the other End functions.
        ''' </summary>
        Public Function EndgetEntry1(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The single accession string is sent unchanged, with no trimming or format check in the
        ''' proxy. An empty string is posted as an empty element, and the server's Result decides
        ''' what comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getDDBJEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getDDBJEntry(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' The array has one element because the remote operation takes one part, named
            ' accession on the wire.
            Dim results() As Object = Me.Invoke("getDDBJEntry", New Object() {accession})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Starts getDDBJEntry without blocking. The returned IAsyncResult is the only handle to
        ''' the pending request, so the caller must keep it to call EndgetDDBJEntry.
        ''' </summary>
        Public Function BegingetDDBJEntry(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getDDBJEntry", New Object() {accession}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Calling this before the request has finished blocks the calling thread until the reply
        ''' is decoded.
        ''' </summary>
        Public Function EndgetDDBJEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Same shape as getDDBJEntry, but bound to the getDDBJCONEntry action. The proxy does not
        ''' check that an accession suits this operation, so a mismatch shows up only in the
        ''' server's reply or fault.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getDDBJCONEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getDDBJCONEntry(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getDDBJCONEntry", New Object() {accession})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Shares the action literal getDDBJCONEntry with the blocking form. Changing one literal
        ''' without the other would send the two forms to different operations.
        ''' </summary>
        Public Function BegingetDDBJCONEntry(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getDDBJCONEntry", New Object() {accession}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Returns Nothing if the server's Result was nil, the same as the blocking
        ''' getDDBJCONEntry.
        ''' </summary>
        Public Function EndgetDDBJCONEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The accession travels as a string, so the letter case and leading zeros the caller
        ''' supplies are kept exactly. The proxy adds no normalization that could change which
        ''' record the server looks up.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getEMBLEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getEMBLEntry(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getEMBLEntry", New Object() {accession})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Each Begin call builds its own argument array and its own request, so two overlapping
        ''' calls for different accessions share no data inside the proxy.
        ''' </summary>
        Public Function BegingetEMBLEntry(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getEMBLEntry", New Object() {accession}, callback, asyncState)
        End Function

        ''' <summary>
        ''' EndInvoke returns the same kind of object array as Invoke, which is why every End
        ''' function repeats the index-0 read.
        ''' </summary>
        Public Function EndgetEMBLEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Transport failures, such as an unreachable host or an HTTP error status, come out of
        ''' Invoke as exceptions. A caller therefore gets either the decoded Result or an exception.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getDADEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getDADEntry(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getDADEntry", New Object() {accession})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' asyncState is not sent to the server. It is stored in the returned IAsyncResult so the
        ''' callback can tell which request finished.
        ''' </summary>
        Public Function BegingetDADEntry(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getDADEntry", New Object() {accession}, callback, asyncState)
        End Function

        ''' <summary>
        ''' If the request failed, the exception is thrown here, on the thread that calls this End
        ''' function, rather than at the earlier Begin call.
        ''' </summary>
        Public Function EndgetDADEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' This call blocks the calling thread for the whole HTTP round trip, bounded by the
        ''' inherited Timeout property. On a UI thread the interface freezes until the reply arrives
        ''' or the timeout fires.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getPIREntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getPIREntry(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getPIREntry", New Object() {accession})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' callback may be Nothing. The caller can then wait on the returned IAsyncResult or call
        ''' EndgetPIREntry directly.
        ''' </summary>
        Public Function BegingetPIREntry(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getPIREntry", New Object() {accession}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Once the request has completed, this returns at once with the already decoded string.
        ''' </summary>
        Public Function EndgetPIREntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The reply comes back as one raw string. The proxy does not parse or check the server's
        ''' record layout, so callers must split lines or fields themselves.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getSWISSEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getSWISSEntry(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getSWISSEntry", New Object() {accession})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The literal getSWISSEntry must match the blocking function's name, because BeginInvoke
        ''' finds the request's serialization rules by that string.
        ''' </summary>
        Public Function BegingetSWISSEntry(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getSWISSEntry", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetSWISSEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The VB function name, the literal given to Invoke and BeginInvoke, and the action in the
        ''' attribute all read getPDBEntry. Invoke finds this function's metadata by that literal,
        ''' so renaming the function without updating both literals breaks the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getPDBEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getPDBEntry(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getPDBEntry", New Object() {accession})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' BegingetPDBEntry has no SOAP attribute of its own. The literal getPDBEntry makes
        ''' BeginInvoke use the metadata of the blocking function.
        ''' </summary>
        Public Function BegingetPDBEntry(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getPDBEntry", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetPDBEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The proxy caches nothing, so each call sends a new request. Asking twice for the same
        ''' accession costs two round trips and can return different text if the server's data
        ''' changes in between.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getPRFEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getPRFEntry(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getPRFEntry", New Object() {accession})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Returns immediately after queuing the request. Neither the accession nor the reply is
        ''' checked until EndgetPRFEntry runs.
        ''' </summary>
        Public Function BegingetPRFEntry(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getPRFEntry", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetPRFEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Follows the single-accession pattern under the getQVEntry action. An empty accession is
        ''' still posted, and whatever Result the server sends is returned, including Nothing for a
        ''' nil Result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getQVEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getQVEntry(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getQVEntry", New Object() {accession})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Like every Begin function here, the callback arguments go to BeginInvoke alone and are
        ''' never placed in the request array.
        ''' </summary>
        Public Function BegingetQVEntry(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getQVEntry", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetQVEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Takes the same single accession as the flat-file operations but uses a different
        ''' SOAPAction. The reply is returned as one string, and any splitting into header and
        ''' sequence lines is left to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getFASTA_DDBJEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getFASTA_DDBJEntry(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getFASTA_DDBJEntry", New Object() {accession})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Starts getFASTA_DDBJEntry in the background, so a long reply does not hold up the
        ''' caller. The text is available only after EndgetFASTA_DDBJEntry is called.
        ''' </summary>
        Public Function BegingetFASTA_DDBJEntry(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getFASTA_DDBJEntry", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetFASTA_DDBJEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Differs from getDDBJCONEntry only in the action string and operation literal. Changing
        ''' this literal would change which operation the server runs, with no error raised on the
        ''' client.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getFASTA_DDBJCONEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getFASTA_DDBJCONEntry(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getFASTA_DDBJCONEntry", New Object() {accession})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The request array carries only the accession, matched by position to the blocking
        ''' function's single parameter.
        ''' </summary>
        Public Function BegingetFASTA_DDBJCONEntry(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getFASTA_DDBJCONEntry", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetFASTA_DDBJCONEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Calls through one proxy instance share its Url, Timeout and Credentials. Changing any of
        ''' them affects this request and every later request from the same instance.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getFASTA_DADEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getFASTA_DADEntry(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getFASTA_DADEntry", New Object() {accession})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Multiple Begin calls on one instance can be pending at once, and each still needs its
        ''' own End call with its own IAsyncResult.
        ''' </summary>
        Public Function BegingetFASTA_DADEntry(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getFASTA_DADEntry", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetFASTA_DADEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The response declares only the Result part, so index 0 is the only entry read. No other
        ''' values come back from this operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getFASTA_PIREntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getFASTA_PIREntry(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getFASTA_PIREntry", New Object() {accession})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The IAsyncResult this returns is what EndgetFASTA_PIREntry expects. Passing one from a
        ''' different Begin function would decode that other call's reply instead.
        ''' </summary>
        Public Function BegingetFASTA_PIREntry(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getFASTA_PIREntry", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetFASTA_PIREntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Abort, inherited from the base class, cancels a request still in progress. A pending
        ''' BegingetFASTA_SWISSEntry then completes with an exception, which EndgetFASTA_SWISSEntry
        ''' rethrows.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getFASTA_SWISSEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getFASTA_SWISSEntry(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getFASTA_SWISSEntry", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetFASTA_SWISSEntry(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getFASTA_SWISSEntry", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetFASTA_SWISSEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' A SOAP fault reply surfaces from Invoke as a SoapException carrying the server's fault
        ''' code and message. A network failure arrives as a WebException instead, so catching each
        ''' type separately tells the two apart.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getFASTA_PDBEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getFASTA_PDBEntry(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getFASTA_PDBEntry", New Object() {accession})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The same two exception types appear only at EndgetFASTA_PDBEntry, not at this Begin
        ''' call.
        ''' </summary>
        Public Function BegingetFASTA_PDBEntry(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getFASTA_PDBEntry", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetFASTA_PDBEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Single accession in, single string out. The string is returned exactly as deserialized,
        ''' with no trimming of trailing newlines or whitespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getFASTA_PRFEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getFASTA_PRFEntry(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getFASTA_PRFEntry", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetFASTA_PRFEntry(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getFASTA_PRFEntry", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetFASTA_PRFEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Same input shape as the other FASTA operations. The proxy sets no limit on reply size,
        ''' so a large result is held fully in memory as one string before this function returns.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getFASTA_CDSEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getFASTA_CDSEntry(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getFASTA_CDSEntry", New Object() {accession})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The asynchronous form does not stream either. The whole reply is decoded before
        ''' EndgetFASTA_CDSEntry can return it.
        ''' </summary>
        Public Function BegingetFASTA_CDSEntry(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getFASTA_CDSEntry", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetFASTA_CDSEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The parameter is named locus, and RPC encoding turns that name into the element the
        ''' server reads. The value is therefore sent as a locus element, not as an accession.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getLocus_DDBJEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getLocus_DDBJEntry(ByVal locus As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getLocus_DDBJEntry", New Object() {locus})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The array holds only the locus. BeginInvoke pairs it with the locus parameter of
        ''' getLocus_DDBJEntry by position.
        ''' </summary>
        Public Function BegingetLocus_DDBJEntry(ByVal locus As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getLocus_DDBJEntry", New Object() {locus}, callback, asyncState)
        End Function

        Public Function EndgetLocus_DDBJEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The value is sent as an element named gene. The proxy does not split multi-word values,
        ''' so a space-separated string reaches the server as one value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getGene_DDBJEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getGene_DDBJEntry(ByVal gene As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getGene_DDBJEntry", New Object() {gene})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Takes a gene string plus callback and state; only the gene is serialized.
        ''' </summary>
        Public Function BegingetGene_DDBJEntry(ByVal gene As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getGene_DDBJEntry", New Object() {gene}, callback, asyncState)
        End Function

        Public Function EndgetGene_DDBJEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The parameter name products is plural, yet it is a single String. Any list the caller
        ''' wants to send must already be joined into that string before the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getProd_DDBJEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getProd_DDBJEntry(ByVal products As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getProd_DDBJEntry", New Object() {products})
            Return CType(results(0), String)
        End Function

        Public Function BegingetProd_DDBJEntry(ByVal products As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getProd_DDBJEntry", New Object() {products}, callback, asyncState)
        End Function

        Public Function EndgetProd_DDBJEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Takes pid in place of an accession. getPID_DADEntry further down sends an element with
        ''' the same name under another action, so only the action and operation literal tell the
        ''' server which lookup to run.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getPID_DDBJEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getPID_DDBJEntry(ByVal pid As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getPID_DDBJEntry", New Object() {pid})
            Return CType(results(0), String)
        End Function

        Public Function BegingetPID_DDBJEntry(ByVal pid As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getPID_DDBJEntry", New Object() {pid}, callback, asyncState)
        End Function

        Public Function EndgetPID_DDBJEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Sends clone as its single element. The Begin and End functions below follow the same
        ''' three-step pattern, and the End call returns Nothing if the Result element was nil.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getClone_DDBJEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getClone_DDBJEntry(ByVal clone As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getClone_DDBJEntry", New Object() {clone})
            Return CType(results(0), String)
        End Function

        Public Function BegingetClone_DDBJEntry(ByVal clone As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getClone_DDBJEntry", New Object() {clone}, callback, asyncState)
        End Function

        Public Function EndgetClone_DDBJEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Bound to getPID_DADEntry and otherwise encoded exactly like getPID_DDBJEntry. A value
        ''' accepted by one is sent unchanged to the other.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getPID_DADEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getPID_DADEntry(ByVal pid As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getPID_DADEntry", New Object() {pid})
            Return CType(results(0), String)
        End Function

        Public Function BegingetPID_DADEntry(ByVal pid As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getPID_DADEntry", New Object() {pid}, callback, asyncState)
        End Function

        Public Function EndgetPID_DADEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The return type is String, so any XML markup in Result arrives as string content. It is
        ''' escaped inside the SOAP envelope and unescaped by deserialization, and callers must load
        ''' it into an XML reader themselves.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getXML_DDBJEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getXML_DDBJEntry(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getXML_DDBJEntry", New Object() {accession})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The asynchronous form returns the same unparsed string, through EndgetXML_DDBJEntry.
        ''' </summary>
        Public Function BegingetXML_DDBJEntry(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getXML_DDBJEntry", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetXML_DDBJEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Bound to getDDBJVerEntry. The accession is sent whole, so any punctuation the caller
        ''' includes, such as a dot, reaches the server unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getDDBJVerEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getDDBJVerEntry(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getDDBJVerEntry", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetDDBJVerEntry(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getDDBJVerEntry", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetDDBJVerEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Uses the FASTA action name but the same element name as getDDBJVerEntry, accession, so
        ''' one input string can be sent to either operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getFASTA_DDBJVerEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getFASTA_DDBJVerEntry(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getFASTA_DDBJVerEntry", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetFASTA_DDBJVerEntry(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getFASTA_DDBJVerEntry", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetFASTA_DDBJVerEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Takes three parameters, all strings. start and end are not parsed as numbers: start "1"
        ''' and end "100" go out as the text "1" and "100", and "abc" would be sent just the same,
        ''' so any range check happens on the server. end is bracketed because End is a VB keyword,
        ''' but the element on the wire is still named end.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getFASTA_DDBJSeqEntry", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getFASTA_DDBJSeqEntry(ByVal accession As String, ByVal start As String, ByVal [end] As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' The order accession, start, end must match the parameter order, because RPC encoding
            ' writes the parts in sequence.
            Dim results() As Object = Me.Invoke("getFASTA_DDBJSeqEntry", New Object() {accession, start, [end]})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Only the first three arguments go into the request array. callback and asyncState go to
        ''' BeginInvoke alone.
        ''' </summary>
        Public Function BegingetFASTA_DDBJSeqEntry(ByVal accession As String, ByVal start As String, ByVal [end] As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getFASTA_DDBJSeqEntry", New Object() {accession, start, [end]}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Returns whatever the server sent for the requested range. The proxy never compares the
        ''' reply with start or end.
        ''' </summary>
        Public Function EndgetFASTA_DDBJSeqEntry(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The Async ending is part of the remote operation name, not a .NET asynchronous pattern.
        ''' This function goes through Invoke and blocks exactly like getEntry, and non-blocking use
        ''' still needs the Begin and End pair.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getEntryAsync(ByVal database As String, ByVal var As String, ByVal param1 As String, ByVal param2 As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' The four values are sent under the same element names as getEntry, database, var,
            ' param1 and param2, but to the getEntryAsync operation.
            Dim results() As Object = Me.Invoke("getEntryAsync", New Object() {database, var, param1, param2})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Starts the remote getEntryAsync operation without blocking on the client side. The Async
        ''' in the operation name and the asynchronous client call are independent of each other.
        ''' </summary>
        Public Function BegingetEntryAsync(ByVal database As String, ByVal var As String, ByVal param1 As String, ByVal param2 As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getEntryAsync", New Object() {database, var, param1, param2}, callback, asyncState)
        End Function

        Public Function EndgetEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The two-argument overload of getEntryAsync. MessageName getEntryAsync1 separates it from
        ''' the four-argument form in the proxy's metadata, while the SOAPAction sent stays
        ''' getEntryAsync.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry"), _
         System.Web.Services.WebMethodAttribute(MessageName:="getEntryAsync1")> _
        Public Function getEntryAsync(ByVal database As String, ByVal var As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' The literal getEntryAsync1 matches the MessageName, and BegingetEntryAsync1 below
            ' relies on the same literal.
            Dim results() As Object = Me.Invoke("getEntryAsync1", New Object() {database, var})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The 1 suffix follows the MessageName, for the same reason as BegingetEntry1.
        ''' </summary>
        Public Function BegingetEntryAsync1(ByVal database As String, ByVal var As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getEntryAsync1", New Object() {database, var}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Expects the IAsyncResult from BegingetEntryAsync1.
        ''' </summary>
        Public Function EndgetEntryAsync1(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Takes the same accession as getDDBJEntry but targets a separate remote operation. The
        ''' client code is identical, yet the server treats the two as different operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getDDBJEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getDDBJEntryAsync(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getDDBJEntryAsync", New Object() {accession})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' A non-blocking client call to the getDDBJEntryAsync operation; the result comes from
        ''' EndgetDDBJEntryAsync.
        ''' </summary>
        Public Function BegingetDDBJEntryAsync(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getDDBJEntryAsync", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetDDBJEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Counterpart of getDDBJCONEntry under the getDDBJCONEntryAsync action, sending the same
        ''' single accession element and reading the same Result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getDDBJCONEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getDDBJCONEntryAsync(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getDDBJCONEntryAsync", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetDDBJCONEntryAsync(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getDDBJCONEntryAsync", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetDDBJCONEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Mirrors getEMBLEntry under the getEMBLEntryAsync action. Despite its name, the calling
        ''' thread blocks until the reply or a fault arrives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getEMBLEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getEMBLEntryAsync(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getEMBLEntryAsync", New Object() {accession})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The literal must read getEMBLEntryAsync, the blocking function's name, so that
        ''' BeginInvoke uses its metadata.
        ''' </summary>
        Public Function BegingetEMBLEntryAsync(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getEMBLEntryAsync", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetEMBLEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Mirrors getDADEntry under the getDADEntryAsync action. Nothing here waits for any later
        ''' completion by the server: the function returns once the SOAP reply for this request is
        ''' decoded.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getDADEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getDADEntryAsync(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getDADEntryAsync", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetDADEntryAsync(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getDADEntryAsync", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetDADEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Mirrors getPIREntry under the getPIREntryAsync action. The inherited Timeout also bounds
        ''' this blocking call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getPIREntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getPIREntryAsync(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getPIREntryAsync", New Object() {accession})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The asyncState passed here can be read back through IAsyncResult.AsyncState inside the
        ''' callback.
        ''' </summary>
        Public Function BegingetPIREntryAsync(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getPIREntryAsync", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetPIREntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Mirrors getSWISSEntry under the getSWISSEntryAsync action, with the reply returned as
        ''' one unparsed string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getSWISSEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getSWISSEntryAsync(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getSWISSEntryAsync", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetSWISSEntryAsync(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getSWISSEntryAsync", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetSWISSEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Mirrors getPDBEntry under the getPDBEntryAsync action. A fault still surfaces as a
        ''' SoapException from Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getPDBEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getPDBEntryAsync(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getPDBEntryAsync", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetPDBEntryAsync(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getPDBEntryAsync", New Object() {accession}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Rethrows any exception from the request started by BegingetPDBEntryAsync.
        ''' </summary>
        Public Function EndgetPDBEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Mirrors getPRFEntry under the getPRFEntryAsync action. Each call is a new request with
        ''' nothing cached.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getPRFEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getPRFEntryAsync(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getPRFEntryAsync", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetPRFEntryAsync(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getPRFEntryAsync", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetPRFEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Mirrors getQVEntry under the getQVEntryAsync action. A nil Result reaches the caller as
        ''' Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getQVEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getQVEntryAsync(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getQVEntryAsync", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetQVEntryAsync(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getQVEntryAsync", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetQVEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' FASTA counterpart of getDDBJEntryAsync, taking the same accession element and returning
        ''' the text unparsed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getFASTA_DDBJEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getFASTA_DDBJEntryAsync(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getFASTA_DDBJEntryAsync", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetFASTA_DDBJEntryAsync(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getFASTA_DDBJEntryAsync", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetFASTA_DDBJEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Mirrors getFASTA_DDBJCONEntry under its Async-named action. Only the literal and the
        ''' SOAPAction differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getFASTA_DDBJCONEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getFASTA_DDBJCONEntryAsync(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getFASTA_DDBJCONEntryAsync", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetFASTA_DDBJCONEntryAsync(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getFASTA_DDBJCONEntryAsync", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetFASTA_DDBJCONEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Mirrors getFASTA_DADEntry under the getFASTA_DADEntryAsync action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getFASTA_DADEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getFASTA_DADEntryAsync(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getFASTA_DADEntryAsync", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetFASTA_DADEntryAsync(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getFASTA_DADEntryAsync", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetFASTA_DADEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Mirrors getFASTA_PIREntry under the getFASTA_PIREntryAsync action. The whole reply is
        ''' buffered as one string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getFASTA_PIREntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getFASTA_PIREntryAsync(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getFASTA_PIREntryAsync", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetFASTA_PIREntryAsync(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getFASTA_PIREntryAsync", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetFASTA_PIREntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Mirrors getFASTA_SWISSEntry under its Async-named action. Abort on the instance also
        ''' cancels this request if it is still running.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getFASTA_SWISSEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getFASTA_SWISSEntryAsync(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getFASTA_SWISSEntryAsync", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetFASTA_SWISSEntryAsync(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getFASTA_SWISSEntryAsync", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetFASTA_SWISSEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Mirrors getFASTA_PDBEntry under the getFASTA_PDBEntryAsync action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getFASTA_PDBEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getFASTA_PDBEntryAsync(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getFASTA_PDBEntryAsync", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetFASTA_PDBEntryAsync(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getFASTA_PDBEntryAsync", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetFASTA_PDBEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Mirrors getFASTA_PRFEntry under the getFASTA_PRFEntryAsync action. The string comes back
        ''' with no trimming.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getFASTA_PRFEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getFASTA_PRFEntryAsync(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getFASTA_PRFEntryAsync", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetFASTA_PRFEntryAsync(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getFASTA_PRFEntryAsync", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetFASTA_PRFEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Mirrors getFASTA_CDSEntry under its Async-named action. The reply size has no limit in
        ''' the proxy.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getFASTA_CDSEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getFASTA_CDSEntryAsync(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getFASTA_CDSEntryAsync", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetFASTA_CDSEntryAsync(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getFASTA_CDSEntryAsync", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetFASTA_CDSEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Sends the same locus element as getLocus_DDBJEntry, but to the getLocus_DDBJEntryAsync
        ''' operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getLocus_DDBJEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getLocus_DDBJEntryAsync(ByVal locus As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getLocus_DDBJEntryAsync", New Object() {locus})
            Return CType(results(0), String)
        End Function

        Public Function BegingetLocus_DDBJEntryAsync(ByVal locus As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getLocus_DDBJEntryAsync", New Object() {locus}, callback, asyncState)
        End Function

        Public Function EndgetLocus_DDBJEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Sends gene as one unsplit value to the getGene_DDBJEntryAsync operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getGene_DDBJEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getGene_DDBJEntryAsync(ByVal gene As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getGene_DDBJEntryAsync", New Object() {gene})
            Return CType(results(0), String)
        End Function

        Public Function BegingetGene_DDBJEntryAsync(ByVal gene As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getGene_DDBJEntryAsync", New Object() {gene}, callback, asyncState)
        End Function

        Public Function EndgetGene_DDBJEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' products is one String here as well, so lists must be joined before the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getProd_DDBJEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getProd_DDBJEntryAsync(ByVal products As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getProd_DDBJEntryAsync", New Object() {products})
            Return CType(results(0), String)
        End Function

        Public Function BegingetProd_DDBJEntryAsync(ByVal products As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getProd_DDBJEntryAsync", New Object() {products}, callback, asyncState)
        End Function

        Public Function EndgetProd_DDBJEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Sends pid to getPID_DDBJEntryAsync. The element name alone does not separate it from the
        ''' other pid operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getPID_DDBJEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getPID_DDBJEntryAsync(ByVal pid As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getPID_DDBJEntryAsync", New Object() {pid})
            Return CType(results(0), String)
        End Function

        Public Function BegingetPID_DDBJEntryAsync(ByVal pid As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getPID_DDBJEntryAsync", New Object() {pid}, callback, asyncState)
        End Function

        Public Function EndgetPID_DDBJEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Sends clone to the getClone_DDBJEntryAsync operation, using the same encoding as
        ''' getClone_DDBJEntry.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getClone_DDBJEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getClone_DDBJEntryAsync(ByVal clone As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getClone_DDBJEntryAsync", New Object() {clone})
            Return CType(results(0), String)
        End Function

        Public Function BegingetClone_DDBJEntryAsync(ByVal clone As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getClone_DDBJEntryAsync", New Object() {clone}, callback, asyncState)
        End Function

        Public Function EndgetClone_DDBJEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Sends pid under the getPID_DADEntryAsync action, encoded the same as its blocking-named
        ''' twin.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getPID_DADEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getPID_DADEntryAsync(ByVal pid As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getPID_DADEntryAsync", New Object() {pid})
            Return CType(results(0), String)
        End Function

        Public Function BegingetPID_DADEntryAsync(ByVal pid As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getPID_DADEntryAsync", New Object() {pid}, callback, asyncState)
        End Function

        Public Function EndgetPID_DADEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Returns the XML text as a String, exactly as getXML_DDBJEntry does. Parsing it is left
        ''' to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getXML_DDBJEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getXML_DDBJEntryAsync(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getXML_DDBJEntryAsync", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetXML_DDBJEntryAsync(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getXML_DDBJEntryAsync", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetXML_DDBJEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Sends the accession whole to getDDBJVerEntryAsync, with any punctuation kept.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getDDBJVerEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getDDBJVerEntryAsync(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getDDBJVerEntryAsync", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetDDBJVerEntryAsync(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getDDBJVerEntryAsync", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetDDBJVerEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' FASTA counterpart of getDDBJVerEntryAsync, using the same accession element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getFASTA_DDBJVerEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getFASTA_DDBJVerEntryAsync(ByVal accession As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getFASTA_DDBJVerEntryAsync", New Object() {accession})
            Return CType(results(0), String)
        End Function

        Public Function BegingetFASTA_DDBJVerEntryAsync(ByVal accession As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getFASTA_DDBJVerEntryAsync", New Object() {accession}, callback, asyncState)
        End Function

        Public Function EndgetFASTA_DDBJVerEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Takes the same three text parameters as getFASTA_DDBJSeqEntry, neither parsed nor
        ''' range-checked here. The order accession, start, end must match the array on the next
        ''' call line.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getFASTA_DDBJSeqEntryAsync", RequestNamespace:="http://tempuri.org/GetEntry", ResponseNamespace:="http://tempuri.org/GetEntry")> _
        Public Function getFASTA_DDBJSeqEntryAsync(ByVal accession As String, ByVal start As String, ByVal [end] As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("getFASTA_DDBJSeqEntryAsync", New Object() {accession, start, [end]})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Only accession, start and end are serialized. callback and asyncState stay on the
        ''' client.
        ''' </summary>
        Public Function BegingetFASTA_DDBJSeqEntryAsync(ByVal accession As String, ByVal start As String, ByVal [end] As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getFASTA_DDBJSeqEntryAsync", New Object() {accession, start, [end]}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes the request started by BegingetFASTA_DDBJSeqEntryAsync and returns the Result
        ''' text, or Nothing if it was nil.
        ''' </summary>
        Public Function EndgetFASTA_DDBJSeqEntryAsync(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

    End Class

End Namespace
