/*
 * A client proxy for the DevRptNotifyJobStatus SOAP operation, plus its response header, version
 * and body types. The request header type is declared separately in this same namespace. A caller
 * sets Url and DevRptHeader, builds a TypeDevRptNotifyJobStatus from KindOfJob, JobCommonMode and
 * JobStatus, and calls the blocking method or the Begin/End pair. The base class serializes the
 * header and body, posts them over HTTP, and fills DevRptHeader2 from the reply.
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyJobStatus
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
    public class NotifyJobStatus : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <summary>
        /// Sent as the request header on each call. The name must match the string in the method's
        /// In header attribute.
        /// </summary>
        public TypeHeaderReq DevRptHeader;

        /// <summary>
        /// Populated by the base class from the reply's DevRptHeader2 header. Because it is Out
        /// only, nothing assigned here is sent.
        /// </summary>
        public TypeHeaderRes DevRptHeader2;

        public NotifyJobStatus() {
            // Url starts at the local host and must be replaced with the service address before
            // calling.
            this.Url = "http://localhost";
        }

        protected override WebRequest GetWebRequest(Uri uri)
        {
            // This cast requires an http or https Url. Another scheme produces a request type that
            // is not an HttpWebRequest, and the cast throws.
            var webRequest = (HttpWebRequest)base.GetWebRequest(uri);
            // Keep-alive is off, so each call closes its connection when the reply arrives.
            webRequest.KeepAlive = false;
            return webRequest;
        }

        /// <summary>
        /// The order of these attributes does not matter. The Out header fills DevRptHeader2, the
        /// In header sends DevRptHeader, and Bare, literal style writes the argument as the
        /// DevRptNotifyJobStatus body element, returning the DevRptNotifyJobStatus2 reply element.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("DevRptHeader2", Direction=System.Web.Services.Protocols.SoapHeaderDirection.Out)]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.dradevio.com/service/OpenAPI-3-2#DevRptNotifyJobStatus", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("DevRptHeader")]
        [return: System.Xml.Serialization.XmlElementAttribute("DevRptNotifyJobStatus2", Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
        public TypeDevRptNotifyJobStatus2 DevRptNotifyJobStatus([System.Xml.Serialization.XmlElementAttribute("DevRptNotifyJobStatus", Namespace="http://www.dradevio.com/service/OpenAPI-3-2")] TypeDevRptNotifyJobStatus DevRptNotifyJobStatus1) {
            // The name must equal this method's name for the base to find its SOAP settings. The
            // reply is element 0, and a fault surfaces as SoapException.
            object[] results = this.Invoke("DevRptNotifyJobStatus", new object[] {
                        DevRptNotifyJobStatus1});
            return ((TypeDevRptNotifyJobStatus2)(results[0]));
        }

        /// <summary>
        /// Asynchronous start of the same call. The matching End method must later receive this
        /// IAsyncResult to obtain the reply or the call's error.
        /// </summary>
        public System.IAsyncResult BeginDevRptNotifyJobStatus(TypeDevRptNotifyJobStatus DevRptNotifyJobStatus1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("DevRptNotifyJobStatus", new object[] {
                        DevRptNotifyJobStatus1}, callback, asyncState);
        }

        public TypeDevRptNotifyJobStatus2 EndDevRptNotifyJobStatus(System.IAsyncResult asyncResult) {
            // Blocks until the exchange completes and rethrows any error it hit.
            object[] results = this.EndInvoke(asyncResult);
            return ((TypeDevRptNotifyJobStatus2)(results[0]));
        }
    }

    /// <summary>
    /// The reply header type. Its root name DevRptHeader2 and header namespace must match the
    /// returned element for DevRptHeader2 to be filled.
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
    /// Version for this namespace, in the header XML namespace, distinct from the same-named
    /// classes elsewhere.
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
    /// An empty reply body; only its presence is read.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public class TypeDevRptNotifyJobStatus2 {
    }

    /// <summary>
    /// The request body. This root name and namespace agree with the parameter's element attribute
    /// in DevRptNotifyJobStatus, and the two must be kept in step.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    [System.Xml.Serialization.XmlRootAttribute("DevRptNotifyJobStatus", Namespace="http://www.dradevio.com/service/OpenAPI-3-2", IsNullable=false)]
    public class TypeDevRptNotifyJobStatus {
        
        /// <summary>
        /// JobID has no Specified partner, so it is written on every call, as 0 when unset. The
        /// three nested objects that follow are each omitted when null.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public ulong JobID;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public KindOfJob KindOfJob;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public JobCommonMode JobCommonMode;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public JobStatus JobStatus;
    }
}
