Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


Namespace WebReference

    ''' <summary>
    ''' Client proxy for a SOAP web service, built on SoapHttpClientProtocol. The binding attribute
    ''' names the binding and the XML namespace that every operation below repeats.
    ''' DebuggerStepThrough makes the debugger step over these members, and the designer category
    ''' opens the class in code view.
    ''' </summary>
    <System.Web.Services.WebServiceBindingAttribute(Name:="MidetorNetServiceSoap", [Namespace]:="http://192.168.0.1/MidetorNetService/MidetorNetService"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class MidetorNetService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Only the endpoint address is set here. Callers that need another server must assign Url
        ''' after construction and before the first call, because every Invoke and BeginInvoke posts
        ''' to whatever Url holds at that moment.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This default applies to every instance. Timeouts, credentials and proxy settings
            ' keep the base-class defaults, since nothing else is configured.
            Me.Url = "http://203.0.113.10/wfpnetservice/wfpnetservice.asmx"
        End Sub

        ''' <summary>
        ''' The attribute supplies the SOAPAction header and the request and response namespaces.
        ''' Wrapped style places the parameters as child elements of one element named after the
        ''' operation. Literal use sends them without SOAP-encoding type annotations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://192.168.0.1/MidetorNetService/MidetorNetService/SelectSQL", RequestNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", ResponseNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SelectSQL(ByVal strSQL As String) As System.Data.DataSet
            ' Invoke finds this method's attribute by the name string, so the string must equal
            ' the method name exactly. The array order must also match the declared parameter
            ' order. A SOAP fault surfaces as a SoapException rather than a return value.
            Dim results() As Object = Me.Invoke("SelectSQL", New Object() {strSQL})
            Return CType(results(0),System.Data.DataSet)
        End Function

        ''' <summary>
        ''' This asynchronous twin reuses the attribute of SelectSQL through the same operation
        ''' name, so the synchronous method must stay in place even if only this pair is called.
        ''' Every call must be finished by EndSelectSQL with the returned IAsyncResult.
        ''' </summary>
        Public Function BeginSelectSQL(ByVal strSQL As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SelectSQL", New Object() {strSQL}, callback, asyncState)
        End Function

        ''' <summary>
        ''' EndInvoke blocks until the response arrives and rethrows any transport or fault error
        ''' from the call. The first array element is the deserialized return value.
        ''' </summary>
        Public Function EndSelectSQL(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function

        ''' <summary>
        ''' GetDate takes no arguments and returns the server's answer as a string, not as a
        ''' DateTime, so any parsing is left to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://192.168.0.1/MidetorNetService/MidetorNetService/GetDate", RequestNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", ResponseNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDate() As String
            ' New Object(-1) {} is an empty array, meaning the request wrapper element carries no
            ' child elements.
            Dim results() As Object = Me.Invoke("GetDate", New Object(-1) {})
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' This call uses the same empty argument array as GetDate, and the result is collected
        ''' with EndGetDate.
        ''' </summary>
        Public Function BeginGetDate(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetDate", New Object(-1) {}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The CType to String passes Nothing through unchanged if the response element is empty or
        ''' absent.
        ''' </summary>
        Public Function EndGetDate(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' The seven string arguments are serialized as separate elements in the request body.
        ''' UserName and Password travel as ordinary parameters here; the class sets no HTTP
        ''' credentials.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://192.168.0.1/MidetorNetService/MidetorNetService/GetAuftrag", RequestNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", ResponseNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAuftrag(ByVal UserName As String, ByVal Password As String, ByVal version As String, ByVal Auftrag As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String) As System.Data.DataSet
            ' The seven-element array mirrors the parameter list one-to-one. Reordering the
            ' parameters without reordering this array would send values under the wrong element
            ' names.
            Dim results() As Object = Me.Invoke("GetAuftrag", New Object() {UserName, Password, version, Auftrag, p1, p2, p3})
            Return CType(results(0),System.Data.DataSet)
        End Function

        ''' <summary>
        ''' The callback and asyncState are not serialized. They are handed to BeginInvoke for
        ''' completion notification only.
        ''' </summary>
        Public Function BeginGetAuftrag(ByVal UserName As String, ByVal Password As String, ByVal version As String, ByVal Auftrag As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetAuftrag", New Object() {UserName, Password, version, Auftrag, p1, p2, p3}, callback, asyncState)
        End Function

        ''' <summary>
        ''' A DataSet response is deserialized from the returned XML before the cast. A response of
        ''' another type raises InvalidCastException at this cast.
        ''' </summary>
        Public Function EndGetAuftrag(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function

        ''' <summary>
        ''' PutSW, Tabellen and Transport share an identical parameter list and differ only in
        ''' operation name and SOAPAction. A wrong method choice therefore compiles silently and
        ''' reaches a different server operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://192.168.0.1/MidetorNetService/MidetorNetService/PutSW", RequestNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", ResponseNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PutSW(ByVal UserName As String, ByVal Password As String, ByVal version As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal ds As System.Data.DataSet) As System.Data.DataSet
            ' The DataSet argument is serialized into the request like the strings. The caller
            ' receives a separately deserialized DataSet in return, not the instance it passed in.
            Dim results() As Object = Me.Invoke("PutSW", New Object() {UserName, Password, version, p1, p2, p3, ds})
            Return CType(results(0),System.Data.DataSet)
        End Function

        ''' <summary>
        ''' The argument order here must match PutSW, because BeginInvoke takes the parameter
        ''' metadata from that method.
        ''' </summary>
        Public Function BeginPutSW(ByVal UserName As String, ByVal Password As String, ByVal version As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal ds As System.Data.DataSet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PutSW", New Object() {UserName, Password, version, p1, p2, p3, ds}, callback, asyncState)
        End Function

        ''' <summary>
        ''' This completes a BeginPutSW call. Calling it twice, or with an IAsyncResult from another
        ''' operation, is not supported by the base protocol.
        ''' </summary>
        Public Function EndPutSW(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function

        ''' <summary>
        ''' The signature matches PutSW; only the operation name routes the request differently on
        ''' the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://192.168.0.1/MidetorNetService/MidetorNetService/Tabellen", RequestNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", ResponseNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Tabellen(ByVal UserName As String, ByVal Password As String, ByVal version As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal ds As System.Data.DataSet) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("Tabellen", New Object() {UserName, Password, version, p1, p2, p3, ds})
            Return CType(results(0),System.Data.DataSet)
        End Function

        ''' <summary>
        ''' The argument array must stay in step with the parameter order of Tabellen.
        ''' </summary>
        Public Function BeginTabellen(ByVal UserName As String, ByVal Password As String, ByVal version As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal ds As System.Data.DataSet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Tabellen", New Object() {UserName, Password, version, p1, p2, p3, ds}, callback, asyncState)
        End Function

        ''' <summary>
        ''' This returns the DataSet produced by the server for the Tabellen request started with
        ''' BeginTabellen.
        ''' </summary>
        Public Function EndTabellen(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function

        ''' <summary>
        ''' test10 is a Sub, so the response carries no return value, but the call still blocks
        ''' until the server answers and still throws on a fault.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://192.168.0.1/MidetorNetService/MidetorNetService/test10", RequestNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", ResponseNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub test10()
            ' The result array from Invoke is discarded because no return element is expected.
            Me.Invoke("test10", New Object(-1) {})
        End Sub

        ''' <summary>
        ''' This starts test10 without arguments, and it must be completed with Endtest10.
        ''' </summary>
        Public Function Begintest10(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("test10", New Object(-1) {}, callback, asyncState)
        End Function

        ''' <summary>
        ''' EndInvoke is still required here even with no result, so that errors from the call
        ''' surface and the asynchronous operation is finished.
        ''' </summary>
        Public Sub Endtest10(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        ''' <summary>
        ''' The parameter shape is the same as PutSW and Tabellen; the operation name decides what
        ''' the server does.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://192.168.0.1/MidetorNetService/MidetorNetService/Transport", RequestNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", ResponseNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Transport(ByVal UserName As String, ByVal Password As String, ByVal version As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal ds As System.Data.DataSet) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("Transport", New Object() {UserName, Password, version, p1, p2, p3, ds})
            Return CType(results(0),System.Data.DataSet)
        End Function

        ''' <summary>
        ''' The argument array matches Transport's parameter order, which BeginInvoke reads by the
        ''' operation name.
        ''' </summary>
        Public Function BeginTransport(ByVal UserName As String, ByVal Password As String, ByVal version As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal ds As System.Data.DataSet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Transport", New Object() {UserName, Password, version, p1, p2, p3, ds}, callback, asyncState)
        End Function

        ''' <summary>
        ''' This returns the DataSet from a Transport call started with BeginTransport.
        ''' </summary>
        Public Function EndTransport(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Disp_Trans sends only a DataSet, with no user name or password parameters in the
        ''' message.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://192.168.0.1/MidetorNetService/MidetorNetService/Disp_Trans", RequestNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", ResponseNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Disp_Trans(ByVal ds As System.Data.DataSet) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("Disp_Trans", New Object() {ds})
            Return CType(results(0),System.Data.DataSet)
        End Function

        ''' <summary>
        ''' The single DataSet is the only serialized argument; callback and asyncState stay local.
        ''' </summary>
        Public Function BeginDisp_Trans(ByVal ds As System.Data.DataSet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Disp_Trans", New Object() {ds}, callback, asyncState)
        End Function

        ''' <summary>
        ''' This completes BeginDisp_Trans and casts the first result element to DataSet.
        ''' </summary>
        Public Function EndDisp_Trans(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function

        ''' <summary>
        ''' WebFirma comes before Version here, while SWNet takes version before WebFirma. Both are
        ''' strings, so swapping them at a call site compiles without error.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://192.168.0.1/MidetorNetService/MidetorNetService/ListenPool", RequestNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", ResponseNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ListenPool(ByVal UserName As String, ByVal Password As String, ByVal WebFirma As String, ByVal Version As String, ByVal ds As System.Data.DataSet) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("ListenPool", New Object() {UserName, Password, WebFirma, Version, ds})
            Return CType(results(0),System.Data.DataSet)
        End Function

        ''' <summary>
        ''' The array order UserName, Password, WebFirma, Version must match ListenPool's
        ''' declaration.
        ''' </summary>
        Public Function BeginListenPool(ByVal UserName As String, ByVal Password As String, ByVal WebFirma As String, ByVal Version As String, ByVal ds As System.Data.DataSet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ListenPool", New Object() {UserName, Password, WebFirma, Version, ds}, callback, asyncState)
        End Function

        ''' <summary>
        ''' This finishes a ListenPool request and returns the server's DataSet.
        ''' </summary>
        Public Function EndListenPool(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function

        ''' <summary>
        ''' The element order is version, then WebFirma, the reverse of ListenPool. The server
        ''' receives each value under its parameter's element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://192.168.0.1/MidetorNetService/MidetorNetService/SWNet", RequestNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", ResponseNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SWNet(ByVal UserName As String, ByVal Password As String, ByVal version As String, ByVal WebFirma As String, ByVal ds As System.Data.DataSet) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("SWNet", New Object() {UserName, Password, version, WebFirma, ds})
            Return CType(results(0),System.Data.DataSet)
        End Function

        ''' <summary>
        ''' The argument array follows SWNet's parameter order, not ListenPool's.
        ''' </summary>
        Public Function BeginSWNet(ByVal UserName As String, ByVal Password As String, ByVal version As String, ByVal WebFirma As String, ByVal ds As System.Data.DataSet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SWNet", New Object() {UserName, Password, version, WebFirma, ds}, callback, asyncState)
        End Function

        ''' <summary>
        ''' This completes BeginSWNet and rethrows any error raised during the call.
        ''' </summary>
        Public Function EndSWNet(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function

        ''' <summary>
        ''' The parameter named dsImport is serialized under that element name, so renaming it
        ''' changes the request XML the server reads.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://192.168.0.1/MidetorNetService/MidetorNetService/MidetorNetTransport", RequestNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", ResponseNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MidetorNetTransport(ByVal UserName As String, ByVal Password As String, ByVal dsImport As System.Data.DataSet) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("MidetorNetTransport", New Object() {UserName, Password, dsImport})
            Return CType(results(0),System.Data.DataSet)
        End Function

        ''' <summary>
        ''' The three arguments are sent in the same order as MidetorNetTransport declares them.
        ''' </summary>
        Public Function BeginMidetorNetTransport(ByVal UserName As String, ByVal Password As String, ByVal dsImport As System.Data.DataSet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MidetorNetTransport", New Object() {UserName, Password, dsImport}, callback, asyncState)
        End Function

        ''' <summary>
        ''' This returns the DataSet answer to a MidetorNetTransport request.
        ''' </summary>
        Public Function EndMidetorNetTransport(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Poltererfassung takes one DataSet, serialized under the element name dsService, and
        ''' returns the server's DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://192.168.0.1/MidetorNetService/MidetorNetService/Poltererfassung", RequestNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", ResponseNamespace:="http://192.168.0.1/MidetorNetService/MidetorNetService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Poltererfassung(ByVal dsService As System.Data.DataSet) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("Poltererfassung", New Object() {dsService})
            Return CType(results(0),System.Data.DataSet)
        End Function

        ''' <summary>
        ''' This starts the Poltererfassung operation asynchronously; the result is collected with
        ''' EndPoltererfassung.
        ''' </summary>
        Public Function BeginPoltererfassung(ByVal dsService As System.Data.DataSet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Poltererfassung", New Object() {dsService}, callback, asyncState)
        End Function

        ''' <summary>
        ''' EndInvoke waits for the response, and the first element is cast to DataSet, yielding
        ''' Nothing if the server returned no value.
        ''' </summary>
        Public Function EndPoltererfassung(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
    End Class
End Namespace
