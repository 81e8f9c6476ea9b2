/*
 * Sends a device's usage counters to a SOAP service and gets back an acknowledgement that carries
 * no data. The caller builds a TypeDevRptNotifyCounterInfo around a UserCounterInfo made of four
 * counter lists, assigns the request header to DevRptHeader, points Url at the service, and then
 * calls DevRptNotifyCounterInfo or the Begin/End pair. XmlSerializer writes the request object as
 * the SOAP body and DevRptHeader as a SOAP header. When the reply arrives, its header is read into
 * DevRptHeader2 and its body becomes an empty TypeDevRptNotifyCounterInfo2. Both headers are
 * instance fields, so calls that overlap on one proxy instance share them.
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyCounterInfo {
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System;
    using System.Net;
    using System.Web.Services.Protocols;
    using System.Web.Services;
    using System.ComponentModel;

    /// <summary>
    /// DebuggerStepThrough makes the debugger step over these members. The binding attribute ties
    /// the class to the named binding whose operations its methods carry.
    /// </summary>
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="OpenApiBinding", Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public class NotifyCounterInfo : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <summary>
        /// The proxy serializes this field as an outgoing SOAP header on each call to the method
        /// marked with its name. Set it before calling; while it is null, no DevRptHeader element
        /// is sent.
        /// </summary>
        public TypeHeaderReq DevRptHeader;

        /// <summary>
        /// After each completed call, the proxy fills this field from the response's DevRptHeader2
        /// header, replacing the previous call's value. It stays null until a call finishes.
        /// </summary>
        public TypeHeaderRes DevRptHeader2;

        /// <summary>
        /// The base class posts to whatever Url holds, so the caller must assign the real endpoint
        /// before calling, or every request goes to this default.
        /// </summary>
        public NotifyCounterInfo() {
            this.Url = "http://localhost";
        }

        /// <summary>
        /// With KeepAlive off, each call opens its own connection and closes it after the response,
        /// so no connection is reused between calls. The cast succeeds only for http or https Urls;
        /// with any other scheme it throws InvalidCastException before anything is sent.
        /// </summary>
        protected override System.Net.WebRequest GetWebRequest(Uri uri) {
            HttpWebRequest request = ((HttpWebRequest)(base.GetWebRequest(uri)));
            request.KeepAlive = false;
            return request;
        }
        
        /// <summary>
        /// The first header is sent in the request and the second is read from the response only.
        /// Bare style puts the argument element directly in the SOAP body with no wrapper, and
        /// Literal writes it per its XML attributes without SOAP encoding.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("DevRptHeader")]
        [System.Web.Services.Protocols.SoapHeaderAttribute("DevRptHeader2", Direction=System.Web.Services.Protocols.SoapHeaderDirection.Out)]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.dradevio.com/service/OpenAPI-3-2#AppReqNotifyCounterInfo", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("DevRptNotifyCounterInfo2", Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
        public TypeDevRptNotifyCounterInfo2 DevRptNotifyCounterInfo([System.Xml.Serialization.XmlElementAttribute("DevRptNotifyCounterInfo", Namespace="http://www.dradevio.com/service/OpenAPI-3-2")] TypeDevRptNotifyCounterInfo DevRptNotifyCounterInfo1) {
            // The string must equal this method's name, because the base class uses it to find the
            // method's SOAP attributes; after renaming one, the lookup fails. SOAP faults come
            // back as SoapException and transport failures as WebException.
            object[] results = this.Invoke("DevRptNotifyCounterInfo", new object[] {
                        DevRptNotifyCounterInfo1});
            // Slot 0 holds the deserialized body element. Its type has no members, so a normal
            // return means only that the service replied without a fault.
            return ((TypeDevRptNotifyCounterInfo2)(results[0]));
        }
        
        /// <summary>
        /// Returns at once; the callback, if given, runs when the reply is in, possibly on another
        /// thread. Finish the call with EndDevRptNotifyCounterInfo.
        /// </summary>
        public System.IAsyncResult BeginDevRptNotifyCounterInfo(TypeDevRptNotifyCounterInfo DevRptNotifyCounterInfo1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("DevRptNotifyCounterInfo", new object[] {
                        DevRptNotifyCounterInfo1}, callback, asyncState);
        }
        
        /// <summary>
        /// Pass the IAsyncResult from the matching Begin call. Faults raised during the call are
        /// thrown here, and DevRptHeader2 is filled once this returns.
        /// </summary>
        public TypeDevRptNotifyCounterInfo2 EndDevRptNotifyCounterInfo(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((TypeDevRptNotifyCounterInfo2)(results[0]));
        }
    }

    /// <summary>
    /// Holds only the three header values the response carries. Because it derives from SoapHeader,
    /// the proxy can bind it to the DevRptHeader2 field.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/Header/OpenAPI-3-2")]
    [System.Xml.Serialization.XmlRootAttribute("DevRptHeader2", Namespace="http://www.dradevio.com/Header/OpenAPI-3-2", IsNullable=false)]
    [System.SerializableAttribute()]
    public class TypeHeaderRes : SoapHeader {
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public long ApplicationID;

        /// <summary>
        /// Inside this namespace, Version means the class declared below, not System.Version,
        /// because the namespace's own types are looked up before its using directives.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public Version Version;

        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public long AppManagementID;

        public TypeHeaderRes() {
        }
    }
    
    /// <summary>
    /// Both shorts have no Specified flag, so each is always written; an unset Version sends 0 and
    /// 0.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/Header/OpenAPI-3-2")]
    [System.SerializableAttribute()]
    public class Version {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public short Major;

        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public short Minor;
    }

    /// <summary>
    /// An empty class, so XmlSerializer skips any child elements in the reply body. The call's
    /// outcome is the absence of a fault, plus whatever DevRptHeader2 holds.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public class TypeDevRptNotifyCounterInfo2 {
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    [System.SerializableAttribute()]
    public class ScanFaxCounter {
        /// <summary>
        /// Neither field has a Specified flag, so both are always written, and an entry left unset
        /// sends its type's default value with Count 0.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public ScanFaxCounterType Type;

        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public long Count;
    }
    
    /// <summary>
    /// ArraySize is a separate field: the serializer writes whatever it holds, whatever the array's
    /// length. The array becomes repeated ScanFaxCounter elements with no wrapper, and a null array
    /// writes none.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    [System.SerializableAttribute()]
    public class ScanFaxCounterList {

        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public short ArraySize;

        [System.Xml.Serialization.XmlElementAttribute("ScanFaxCounter", Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public ScanFaxCounter[] ScanFaxCounter;
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    [System.SerializableAttribute()]
    public class PrintCounter {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public PrintCounterType Type;

        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public long Count;
    }
    
    /// <summary>
    /// Same shape as the other lists. For example, two PrintCounter entries with ArraySize left at
    /// 0 go out as ArraySize 0 followed by two PrintCounter elements.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    [System.SerializableAttribute()]
    public class PrintCounterList {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public short ArraySize;

        [System.Xml.Serialization.XmlElementAttribute("PrintCounter", Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public PrintCounter[] PrintCounter;
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    [System.SerializableAttribute()]
    public class CopyCounter {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public CopyCounterType Type;

        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public long Count;
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    [System.SerializableAttribute()]
    public class CopyCounterList {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public short ArraySize;

        [System.Xml.Serialization.XmlElementAttribute("CopyCounter", Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public CopyCounter[] CopyCounter;
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    [System.SerializableAttribute()]
    public class TotalCounter {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public TotalCounterType Type;

        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public long Count;
    }
    
    /// <summary>
    /// Same shape as the other lists: ArraySize is written as set, up to 32767, and each array item
    /// is written as its own TotalCounter element.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    [System.SerializableAttribute()]
    public class TotalCounterList {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public short ArraySize;

        [System.Xml.Serialization.XmlElementAttribute("TotalCounter", Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public TotalCounter[] TotalCounter;
    }

    /// <summary>
    /// Each list is written only when it is non-null. A list object with a null array still writes
    /// its element, holding only ArraySize.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    [System.SerializableAttribute()]
    public class UserCounterInfo {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public TotalCounterList TotalCounterList;

        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public CopyCounterList CopyCounterList;

        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public PrintCounterList PrintCounterList;

        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public ScanFaxCounterList ScanFaxCounterList;
    }

    /// <summary>
    /// The request body's root element. IsNullable=false means a null root is not written with
    /// xsi:nil.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    [System.Xml.Serialization.XmlRootAttribute("DevRptNotifyCounterInfo", Namespace="http://www.dradevio.com/service/OpenAPI-3-2", IsNullable=false)]
    [System.SerializableAttribute()]
    public class TypeDevRptNotifyCounterInfo {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public UserCounterInfo UserCounterInfo;
    }

    /// <summary>
    /// The request header sent through DevRptHeader. The string fields are omitted while null, and
    /// the numeric ones are always written, 0 if unset.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/Header/OpenAPI-3-2")]
    [System.Xml.Serialization.XmlRootAttribute("DevRptHeader", Namespace="http://www.dradevio.com/Header/OpenAPI-3-2", IsNullable=false)]
    [System.SerializableAttribute()]
    public class TypeHeaderReq : SoapHeader {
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

        /// <summary>
        /// While this stays false, ResendTime is left out; for example, ResendTime 3 with the flag
        /// false sends no ResendTime element.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool ResendTimeSpecified;

        public TypeHeaderReq() {
        }
    }
}
