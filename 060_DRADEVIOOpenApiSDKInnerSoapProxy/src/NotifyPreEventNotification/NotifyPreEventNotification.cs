/*
 * Client proxy for the pre-event-notification message. It attaches DevRptHeader to the outgoing
 * request and copies the reply's DevRptHeader2 header into the field of that name. A caller uses
 * either the synchronous DevRptNotifyPreEventNotification or the Begin/End pair, and the pair
 * depends on the synchronous method's attributes through the shared operation name. Request and
 * reply bodies are member-less types, so the headers carry the exchanged values.
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyPreEventNotification {
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="OpenApiBinding", Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public partial class NotifyPreEventNotification : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public TypeHeaderReq DevRptHeader;
        
        /// <remarks/>
        public TypeHeaderRes DevRptHeader2;
        
        /// <remarks/>
        public NotifyPreEventNotification() {
            // Only the local host is set here, so a caller must assign the real service address to
            // Url first.
            this.Url = "http://localhost";
        }
        
        /// <remarks/>
        protected override System.Net.WebRequest GetWebRequest(System.Uri uri)
        {
            System.Net.HttpWebRequest request = (System.Net.HttpWebRequest)base.GetWebRequest(uri);
            // Keep-alive is off, so every call, synchronous or asynchronous, opens a fresh
            // connection.
            request.KeepAlive=false;
            return request;
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("DevRptHeader")]
        [System.Web.Services.Protocols.SoapHeaderAttribute("DevRptHeader2", Direction=System.Web.Services.Protocols.SoapHeaderDirection.Out)]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.dradevio.com/service/OpenAPI-3-2#DevRptNotifyPreEventNotification" +
            "", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("DevRptNotifyPreEventNotification2", Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
        public TypeDevRptNotifyPreEventNotification2 DevRptNotifyPreEventNotification([System.Xml.Serialization.XmlElementAttribute("DevRptNotifyPreEventNotification", Namespace="http://www.dradevio.com/service/OpenAPI-3-2")] TypeDevRptNotifyPreEventNotification DevRptNotifyPreEventNotification1) {
            // The argument is written bare as the DevRptNotifyPreEventNotification body element.
            // Invoke throws if the service returns a fault or the transport fails.
            object[] results = this.Invoke("DevRptNotifyPreEventNotification", new object[] {
                        DevRptNotifyPreEventNotification1});
            // The result comes from the DevRptNotifyPreEventNotification2 element named by the
            // return attribute and is the single entry in the results array.
            return ((TypeDevRptNotifyPreEventNotification2)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginDevRptNotifyPreEventNotification(TypeDevRptNotifyPreEventNotification DevRptNotifyPreEventNotification1, System.AsyncCallback callback, object asyncState) {
            // This method has no header or action attributes of its own, so it relies on the
            // synchronous method of the same name for them, and renaming either side breaks the
            // lookup.
            return this.BeginInvoke("DevRptNotifyPreEventNotification", new object[] {
                        DevRptNotifyPreEventNotification1}, callback, asyncState);
        }
        
        /// <remarks/>
        public TypeDevRptNotifyPreEventNotification2 EndDevRptNotifyPreEventNotification(System.IAsyncResult asyncResult) {
            // Blocks until the asynchronous call finishes, then returns its result or rethrows its
            // failure.
            object[] results = this.EndInvoke(asyncResult);
            return ((TypeDevRptNotifyPreEventNotification2)(results[0]));
        }
    }
}
