/*
 * Declares the nested XML shapes that make up a job-status report. KindOfJob holds a job type and
 * a JobDetail, JobCommonMode holds who and where, and JobStatus holds a set of status enums.
 * Value-type fields come with Specified flags, so each is sent only when its flag is set. String
 * fields are sent whenever they are not null.
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyJobStatus
{
    using System.Xml.Serialization;

    /// <summary>
    /// Holds seven status enums, each paired with a Specified flag, so a report can carry any
    /// subset of them and omit the rest.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.dradevio.com/service/OpenAPI-3-2")]
    public class JobStatus
    {
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumStatus Status;
        /// <summary>
        /// XmlSerializer writes Status only when this is true. When reading, it sets the flag to
        /// true only if the element was present.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool StatusSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumJobDetail JobDetail;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool JobDetailSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumInputStatus InputStatus;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool InputStatusSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumOutputStatus OutputStatus;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool OutputStatusSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumRipStatus RipStatus;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool RipStatusSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumFaxStatus FaxStatus;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool FaxStatusSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumFaxJobStatus FaxJobStatus;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool FaxJobStatusSpecified;
    }

    /// <summary>
    /// Identifies the job's user, server and transaction. The two strings are omitted when null,
    /// and TransactionNo is omitted unless TransactionNoSpecified is true.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.dradevio.com/service/OpenAPI-3-2")]
    public class JobCommonMode
    {
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string UserName;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ServerName;
        /// <summary>
        /// An unsigned 64-bit number. Without its Specified flag set, even a real value of 0 is
        /// left out rather than sent.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public ulong TransactionNo;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool TransactionNoSpecified;
    }

    /// <summary>
    /// Describes how a job was sent. SendMode, SubSendMode and LockJob are each written only when
    /// their flags are set, while DriverJobID depends only on being non-null.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.dradevio.com/service/OpenAPI-3-2")]
    public class JobDetail
    {
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumSendMode SendMode;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool SendModeSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumSubSendMode SubSendMode;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool SubSendModeSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public bool LockJob;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool LockJobSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DriverJobID;
    }

    /// <summary>
    /// Pairs the job type with a nested JobDetail. The nested object is written as a child element
    /// when not null and is omitted when null.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.dradevio.com/service/OpenAPI-3-2")]
    public class KindOfJob
    {
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumJobType JobType;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool JobTypeSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public JobDetail JobDetail;
    }
}
