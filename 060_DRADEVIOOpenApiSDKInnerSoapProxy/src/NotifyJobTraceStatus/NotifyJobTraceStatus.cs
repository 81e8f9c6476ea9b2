/*
 * Client proxy that sends a job trace status report to a SOAP endpoint asynchronously and attaches
 * the DevRptHeader field as the request's SOAP header. Set DevRptHeader and Url before calling
 * BeginDevRptNotifyJobTraceStatus, because the constructor only points Url at the local host.
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyJobTraceStatus {
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="OpenApiBinding", Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public partial class NotifyJobTraceStatus : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public TypeHeaderReq DevRptHeader;
        
        /// <remarks/>
        public NotifyJobTraceStatus() {
            // The default endpoint is the local host, so assign Url to reach any other service
            // before calling.
            this.Url = "http://localhost";
        }
        
        /// <remarks/>
        protected override System.Net.WebRequest GetWebRequest(System.Uri uri)
        {
            System.Net.HttpWebRequest request = (System.Net.HttpWebRequest)base.GetWebRequest(uri);
            // Turns off persistent connections, so each request opens its own connection and no
            // socket is reused between calls.
            request.KeepAlive=false;
            return request;
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("DevRptHeader")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.dradevio.com/service/OpenAPI-3-2#DevRptNotifyJobTraceStatus", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        public System.IAsyncResult BeginDevRptNotifyJobTraceStatus(TypeDevRptNotifyJobTraceStatus DevRptNotifyJobTraceStatus1, System.AsyncCallback callback, object asyncState) {
            // The report is the only element of the argument array, and with Bare style it is
            // written directly as the SOAP body element.
            return this.BeginInvoke("DevRptNotifyJobTraceStatus", new object[] {
                        DevRptNotifyJobTraceStatus1}, callback, asyncState);
        }
    }
}
