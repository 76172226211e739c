' Wraps a SOAP web service as a typed client: Service1 extends SoapHttpClientProtocol and exposes
' six remote operations, each as a blocking call plus a Begin/End pair for asynchronous use. Every
' call passes its arguments and the operation's name to the base class, which builds a wrapped
' document-literal request from the matching method's attribute, posts it to Url and returns the
' decoded reply as the first element of an object array. The remaining classes only hold fields,
' which XmlSerializer maps to and from elements in the service namespace. Url is set once per
' instance in the constructor, from configuration or a built-in default.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WebReference
    
    ''' <summary>
    ''' The binding name and namespace tie this proxy to the service description. The base class
    ''' finds each operation's SOAP settings by looking up the method whose name is passed to Invoke
    ''' or BeginInvoke, so renaming a method without changing that string breaks the call.
    ''' </summary>
    <System.Web.Services.WebServiceBindingAttribute(Name:="Service1Soap", [Namespace]:="http://hospital.example/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' urlSetting is shared and read-only, so configuration is read once for the whole program;
        ''' editing the config file afterwards does not change the address of proxies created later.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' The address set in the program's config file, where there is one, takes the place of
            ' the default endpoint. Callers can still assign Url after construction.
            If (Not (urlSetting) Is Nothing) Then
                Me.Url = urlSetting
            Else
                Me.Url = "http://203.0.113.10/LorbeNix_SVC/Service1.asmx"
            End If
        End Sub

        ' Read before the first proxy is made: under Mono, the base class's setup hides the
        ' program's appSettings from later reads.
        Private Shared ReadOnly urlSetting As String = System.Configuration.ConfigurationManager.AppSettings("LorbeNix.WebReference.Service1")
        
        ''' <summary>
        ''' The action URI is sent as the SOAPAction header. Wrapped style puts the parameters
        ''' inside an element named after the operation in RequestNamespace, and Literal use
        ''' serializes them by schema, without SOAP encoding.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hospital.example/GET_ACCOUNT_BY_w08", RequestNamespace:="http://hospital.example/", ResponseNamespace:="http://hospital.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GET_ACCOUNT_BY_w08(ByVal DSN As String) As ACCOUNT_w08()
            ' Invoke blocks until the reply arrives. The array's order must match the declared
            ' parameters, because the serializer pairs values with parameters by position.
            Dim results() As Object = Me.Invoke("GET_ACCOUNT_BY_w08", New Object() {DSN})
            ' Only the return value comes back, so it sits at index 0. If the reply carries no
            ' result, CType passes Nothing through instead of failing.
            Return CType(results(0),ACCOUNT_w08())
        End Function
        
        ''' <summary>
        ''' BeginInvoke sends the request without waiting. The callback runs when the reply arrives,
        ''' and asyncState comes back unchanged as the result's AsyncState.
        ''' </summary>
        Public Function BeginGET_ACCOUNT_BY_w08(ByVal DSN As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GET_ACCOUNT_BY_w08", New Object() {DSN}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Pass the IAsyncResult from the matching Begin call. EndInvoke waits if the reply has not
        ''' arrived yet, and it raises any error from the call here, not in Begin.
        ''' </summary>
        Public Function EndGET_ACCOUNT_BY_w08(ByVal asyncResult As System.IAsyncResult) As ACCOUNT_w08()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),ACCOUNT_w08())
        End Function
        
        ''' <summary>
        ''' Follows the same pattern as GET_ACCOUNT_BY_w08, but the reply is deserialized into
        ''' ACCOUNT_u12 elements, so that class's field names must match what the service sends.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hospital.example/GET_ACCOUNT_BY_u12", RequestNamespace:="http://hospital.example/", ResponseNamespace:="http://hospital.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GET_ACCOUNT_BY_u12(ByVal DSN As String) As ACCOUNT_u12()
            Dim results() As Object = Me.Invoke("GET_ACCOUNT_BY_u12", New Object() {DSN})
            Return CType(results(0),ACCOUNT_u12())
        End Function
        
        Public Function BeginGET_ACCOUNT_BY_u12(ByVal DSN As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GET_ACCOUNT_BY_u12", New Object() {DSN}, callback, asyncState)
        End Function
        
        Public Function EndGET_ACCOUNT_BY_u12(ByVal asyncResult As System.IAsyncResult) As ACCOUNT_u12()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),ACCOUNT_u12())
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hospital.example/GET_TIME", RequestNamespace:="http://hospital.example/", ResponseNamespace:="http://hospital.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GET_TIME(ByVal DSN As String) As String
            Dim results() As Object = Me.Invoke("GET_TIME", New Object() {DSN})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginGET_TIME(ByVal DSN As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GET_TIME", New Object() {DSN}, callback, asyncState)
        End Function
        
        Public Function EndGET_TIME(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hospital.example/SAVE_r51", RequestNamespace:="http://hospital.example/", ResponseNamespace:="http://hospital.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SAVE_r51(ByVal DSN As String, ByVal Table_r51_LIST() As Table_r51) As String
            Dim results() As Object = Me.Invoke("SAVE_r51", New Object() {DSN, Table_r51_LIST})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginSAVE_r51(ByVal DSN As String, ByVal Table_r51_LIST() As Table_r51, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SAVE_r51", New Object() {DSN, Table_r51_LIST}, callback, asyncState)
        End Function
        
        Public Function EndSAVE_r51(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hospital.example/SAVE_u27", RequestNamespace:="http://hospital.example/", ResponseNamespace:="http://hospital.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SAVE_u27(ByVal DSN As String, ByVal Table_u27_LIST() As Table_u27) As String
            Dim results() As Object = Me.Invoke("SAVE_u27", New Object() {DSN, Table_u27_LIST})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginSAVE_u27(ByVal DSN As String, ByVal Table_u27_LIST() As Table_u27, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SAVE_u27", New Object() {DSN, Table_u27_LIST}, callback, asyncState)
        End Function
        
        Public Function EndSAVE_u27(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hospital.example/SAVE_i27", RequestNamespace:="http://hospital.example/", ResponseNamespace:="http://hospital.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SAVE_i27(ByVal DSN As String, ByVal Table_i27_LIST() As Table_i27) As String
            Dim results() As Object = Me.Invoke("SAVE_i27", New Object() {DSN, Table_i27_LIST})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginSAVE_i27(ByVal DSN As String, ByVal Table_i27_LIST() As Table_i27, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SAVE_i27", New Object() {DSN, Table_i27_LIST}, callback, asyncState)
        End Function
        
        Public Function EndSAVE_i27(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://hospital.example/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ACCOUNT_w08
        
        Public w08_01_NO As String
        
        Public w08_02_NO As String
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://hospital.example/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Table_i27
        
        Public i27_01_NO As String
        
        Public i27_03_NO As String
        
        Public i27_02_NO As String
        
        Public i27_05_NO As String
        
        Public i27_16_NO As String
        
        Public i27_17_NO As String
        
        Public i27_51_NO As String
        
        Public i27_89_NO As String
        
        Public i27_90_NO As String
    End Class
    
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://hospital.example/")>  _
    Public Class Table_u27
        
        Public u27_01_NO As String
        
        Public u27_03_NO As String
        
        Public u27_21_NO As String
        
        Public u27_02_NO As String
        
        Public u27_04_NO As String
        
        Public u27_05_NO As String
        
        Public u27_16_NO As String
        
        Public u27_22_NO As String
        
        Public u27_50_NO As String
        
        Public u27_51_NO As String
        
        Public u27_52_NO As String
        
        Public u27_81_NO As String
        
        Public u27_82_NO As String
        
        Public u27_83_NO As String
        
        Public u27_89_NO As String
        
        Public u27_90_NO As String
    End Class
    
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://hospital.example/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class Table_r51
        
        ''' <summary>
        ''' r51_00_NO is declared first, so its element is written first in each serialized row.
        ''' </summary>
        Public r51_00_NO As String
        
        Public r51_01_NO As String
        
        Public r51_03_NO As String
        
        Public r51_21_NO As String
        
        Public r51_02_NO As String
        
        Public r51_05_NO As String
        
        Public r51_14_NO As String
        
        Public r51_35_NO As String
        
        Public r51_36_NO As String
        
        Public r51_37_NO As String
        
        Public r51_38_NO As String
        
        Public r51_51_NO As String
        
        Public r51_55_NO As String
        
        Public r51_56_NO As String
        
        Public r51_81_NO As String
        
        Public r51_82_NO As String
        
        Public r51_83_NO As String
        
        Public r51_89_NO As String
        
        Public r51_90_NO As String
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://hospital.example/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ACCOUNT_u12
        
        Public u12_01_NO As String
        
        Public u12_02_NO As String
        
        Public u12_04_NO As String
        
        Public u12_22_NO As String
        
        Public u12_50_NO As String
        
        ''' <summary>
        ''' From here on, the fields carry prefixes other than u12, and each one still has to match
        ''' the name of an element in the reply.
        ''' </summary>
        Public b01_02_NO As String
        
        Public i01_52_NO As String
        
        Public u01_02_NO As String
        
        Public u01_03_NO As String
    End Class
End Namespace
