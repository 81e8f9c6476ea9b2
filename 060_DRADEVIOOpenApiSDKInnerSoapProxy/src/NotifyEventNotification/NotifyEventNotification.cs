/*
 * A client proxy for the DevRptNotifyEventNotification SOAP operation and the types it puts on the
 * wire. The caller points Url at the service and fills DevRptHeader, then calls either the
 * blocking method or the Begin/End pair. The base class serializes that header with an empty
 * request element, posts them over HTTP, and copies the reply's DevRptHeader2 header into the
 * field of the same name. The request and response bodies have no fields, so everything exchanged
 * travels in the headers.
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyEventNotification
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
    public class NotifyEventNotification : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Bound to the call by the string in the method's In header attribute. The field name and
        /// that string must change together.
        /// </summary>
        public TypeHeaderReq DevRptHeader;
        /// <summary>
        /// Written by the base class from the reply header after the call. Since it is an Out
        /// header, setting it beforehand has no effect on the request.
        /// </summary>
        public TypeHeaderRes DevRptHeader2;

        public NotifyEventNotification() {
            // This default points at the local host; the real service address has to be assigned
            // to Url before any call.
            this.Url = "http://localhost";
        }

        protected override WebRequest GetWebRequest(Uri uri)
        {
            // The cast to HttpWebRequest succeeds only for an http or https Url. Other schemes
            // give a different request type, and the cast throws.
            var webRequest = (HttpWebRequest)base.GetWebRequest(uri);
            // Disabling keep-alive makes each call close its connection after the reply, so no
            // connection is reused between calls.
            webRequest.KeepAlive = false;
            return webRequest;
        }

        /// <summary>
        /// Pairs an Out header, read into DevRptHeader2, with an In header sent from DevRptHeader.
        /// Bare, literal style writes the argument as the DevRptNotifyEventNotification body
        /// element with no wrapper, and the DevRptNotifyEventNotification2 reply element is
        /// deserialized as the result.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("DevRptHeader2", Direction=System.Web.Services.Protocols.SoapHeaderDirection.Out)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("DevRptHeader")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.dradevio.com/service/OpenAPI-3-2#DevRptNotifyEventNotification", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("DevRptNotifyEventNotification2", Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
        public TypeDevRptNotifyEventNotification2 DevRptNotifyEventNotification([System.Xml.Serialization.XmlElementAttribute("DevRptNotifyEventNotification", Namespace="http://www.dradevio.com/service/OpenAPI-3-2")] TypeDevRptNotifyEventNotification DevRptNotifyEventNotification1) {
            // The operation name passed to Invoke must match this method's name, because the base
            // reads the SOAP settings from that method. The deserialized reply is element 0, and a
            // SOAP fault is thrown as SoapException.
            object[] results = this.Invoke("DevRptNotifyEventNotification", new object[] {
                        DevRptNotifyEventNotification1});
            return ((TypeDevRptNotifyEventNotification2)(results[0]));
        }

        /// <summary>
        /// Begins the call asynchronously. The callback fires on completion, and
        /// EndDevRptNotifyEventNotification, given this IAsyncResult, yields the reply or throws
        /// the call's error.
        /// </summary>
        public System.IAsyncResult BeginDevRptNotifyEventNotification(TypeDevRptNotifyEventNotification DevRptNotifyEventNotification1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("DevRptNotifyEventNotification", new object[] {
                        DevRptNotifyEventNotification1}, callback, asyncState);
        }

        public TypeDevRptNotifyEventNotification2 EndDevRptNotifyEventNotification(System.IAsyncResult asyncResult) {
            // Waits for completion if needed and rethrows any failure from the exchange.
            object[] results = this.EndInvoke(asyncResult);
            return ((TypeDevRptNotifyEventNotification2)(results[0]));
        }
    }

    /// <summary>
    /// The reply header. Its root name here is DevRptHeader2 and must equal the element the service
    /// sends back for the base to populate DevRptHeader2.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/Header/OpenAPI-3-2")]
    [System.Xml.Serialization.XmlRootAttribute("DevRptHeader2", Namespace="http://www.dradevio.com/Header/OpenAPI-3-2", IsNullable=false)]
    public class TypeHeaderRes : System.Web.Services.Protocols.SoapHeader {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public long ApplicationID;

        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public Version Version;

        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public long AppManagementID;
    }

    /// <summary>
    /// A separate Version type in the header XML namespace. It is not interchangeable with the
    /// same-named classes in the sibling namespaces.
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
    /// The reply body is empty; the operation's result lies in the reply header and in whether a
    /// fault is raised.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public class TypeDevRptNotifyEventNotification2 {
    }

    /// <summary>
    /// The request body is empty; it serializes as a bare element.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public class TypeDevRptNotifyEventNotification {
    }

    /// <summary>
    /// The request header written into each call. ResendTime appears only when ResendTimeSpecified
    /// is true. The two long identifiers are written on every call, as 0 when unset. Null strings
    /// for UserName or Password drop those elements.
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
