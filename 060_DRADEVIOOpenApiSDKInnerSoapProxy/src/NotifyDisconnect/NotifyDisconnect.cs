/*
 * A client proxy for one SOAP operation, DevRptNotifyDisconnect, together with the header and body
 * types it serializes. A caller sets Url and fills DevRptHeader, then calls either the blocking
 * method or the Begin/End pair. The SoapHttpClientProtocol base writes the header and the empty
 * request element, posts them over HTTP, and fills DevRptHeader1 from the response header. Both
 * body types are empty, so the exchange carries its data only in the headers.
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyDisconnect
{
    using System;
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Xml.Serialization;
    using System.Net;
    using System.Web.Services.Protocols;
    using System.Web.Services.Description;

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="OpenApiBinding", Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public class NotifyDisconnect : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Sent as a SOAP header because the method's header attribute names this field by string.
        /// Renaming the field without changing that string breaks the binding.
        /// </summary>
        public TypeHeaderReq DevRptHeader;
        /// <summary>
        /// Filled by the base class from the response's DevRptHeader1 header once a call returns.
        /// Because its direction is Out, any value assigned before the call is not sent.
        /// </summary>
        public TypeHeaderRes DevRptHeader1;

        public NotifyDisconnect() {
            // The default endpoint is the local host, so callers assign Url to the real service
            // before invoking.
            this.Url = "http://localhost";
        }

        protected override WebRequest GetWebRequest(Uri uri)
        {
            // The base builds the request from Url. The cast assumes an http or https Url; any
            // other scheme yields a request that is not an HttpWebRequest, and the cast throws
            // InvalidCastException.
            var webRequest = (HttpWebRequest)base.GetWebRequest(uri);
            // With keep-alive off, the connection is closed after each response instead of being
            // pooled, so every call opens a fresh connection.
            webRequest.KeepAlive = false;
            return webRequest;
        }

        /// <summary>
        /// The Out attribute maps the response header into DevRptHeader1, and the next attribute,
        /// with its default In direction, sends DevRptHeader. Literal use with Bare style places
        /// the parameter directly in the body as the DevRptNotifyDisconnect element, with no
        /// wrapper. The response element DevRptNotifyDisconnect2 becomes the return value.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("DevRptHeader1", Direction=System.Web.Services.Protocols.SoapHeaderDirection.Out)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("DevRptHeader")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.dradevio.com/service/OpenAPI-3-2#DevRptNotifyDisconnect", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("DevRptNotifyDisconnect2", Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
        public TypeDevRptNotifyDisconnect2 DevRptNotifyDisconnect([System.Xml.Serialization.XmlElementAttribute("DevRptNotifyDisconnect", Namespace="http://www.dradevio.com/service/OpenAPI-3-2")] TypeDevRptNotifyDisconnect DevRptNotifyDisconnect1) {
            // Invoke finds this method's attributes by the name given, so the string must equal
            // the method name. The return value comes back at index 0, and a fault from the
            // service surfaces as a SoapException.
            object[] results = this.Invoke("DevRptNotifyDisconnect", new object[] {
                        DevRptNotifyDisconnect1});
            return ((TypeDevRptNotifyDisconnect2)(results[0]));
        }

        /// <summary>
        /// Starts the same exchange without blocking. When it finishes, the callback runs, and the
        /// matching End method must be called with the returned IAsyncResult to collect the result
        /// or any exception.
        /// </summary>
        public System.IAsyncResult BeginDevRptNotifyDisconnect(TypeDevRptNotifyDisconnect DevRptNotifyDisconnect1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("DevRptNotifyDisconnect", new object[] {
                        DevRptNotifyDisconnect1}, callback, asyncState);
        }

        public TypeDevRptNotifyDisconnect2 EndDevRptNotifyDisconnect(System.IAsyncResult asyncResult) {
            // EndInvoke blocks until the call completes and rethrows any error it raised, so
            // exceptions surface here rather than in the Begin method.
            object[] results = this.EndInvoke(asyncResult);
            return ((TypeDevRptNotifyDisconnect2)(results[0]));
        }
    }

    /// <summary>
    /// The response header type. Its root name DevRptHeader1 and header namespace must match the
    /// element the service returns, or DevRptHeader1 is not filled.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/Header/OpenAPI-3-2")]
    [System.Xml.Serialization.XmlRootAttribute("DevRptHeader1", Namespace="http://www.dradevio.com/Header/OpenAPI-3-2", IsNullable=false)]
    public class TypeHeaderRes : System.Web.Services.Protocols.SoapHeader {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public long ApplicationID;

        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public Version Version;

        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public long AppManagementID;
    }

    /// <summary>
    /// This Version sits in the header XML namespace and is a separate C# type from the same-named
    /// classes in the other proxy namespaces, so an instance cannot be used across them.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/Header/OpenAPI-3-2")]
    public class Version {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public short Major;

        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public short Minor;
    }

    /// <summary>
    /// The response body has no fields, so only the element itself is read.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public class TypeDevRptNotifyDisconnect2 {
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public class TypeDevRptNotifyDisconnect {
    }

    /// <summary>
    /// The request header sent with each call. ResendTime is written only when ResendTimeSpecified
    /// is true. ApplicationID and AppManagementID have no such flag, so they are always written, as
    /// 0 when unset. UserName and Password are left out when null.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/Header/OpenAPI-3-2")]
    [System.Xml.Serialization.XmlRootAttribute("DevRptHeader", Namespace="http://www.dradevio.com/Header/OpenAPI-3-2", IsNullable=false)]
    public class TypeHeaderReq : System.Web.Services.Protocols.SoapHeader {
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public long ApplicationID;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string UserName;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Password;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public Version Version;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public long AppManagementID;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public short ResendTime;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool ResendTimeSpecified;
    }
}
