/*
 * Declares three XML shapes for device flags. Each value field has a boolean partner that decides
 * whether XmlSerializer writes it. The classes hold no logic: a caller fills the values, sets the
 * matching Specified flags, and serializes the object. On deserialization the serializer fills the
 * fields and sets a Specified flag to true only when its element was present, so a false flag
 * separates an absent element from a false or default value.
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyDeviceStatus2
{
    using System.Xml.Serialization;

    /// <summary>
    /// Groups six mode and lock flags. The XML type is placed in the service namespace, so this
    /// type name and namespace must match what the peer's schema expects for the elements to bind.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.dradevio.com/service/OpenAPI-3-2")]
    public class SystemStatus
    {
        /// <summary>
        /// Unqualified form writes the child element under its bare local name, without the
        /// namespace of the enclosing type. Every element in these classes uses this form.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public bool ServiceMode;
        /// <summary>
        /// XmlSerializer pairs a public bool named after a field plus Specified with that field,
        /// and writes ServiceMode only when the flag is true. For example, ServiceMode = true with
        /// ServiceModeSpecified left false sends nothing, while ServiceMode = false with the flag
        /// true sends a false element. XmlIgnore keeps the flag itself out of the XML.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool ServiceModeSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public bool AdminMode;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool AdminModeSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public bool DeviceLock;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool DeviceLockSpecified;
        /// <summary>
        /// Renaming a value field means renaming its Specified partner the same way. Otherwise the
        /// serializer loses the pairing and writes the value on every call.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public bool TwainLock;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool TwainLockSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public bool ProgramUpdate;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool ProgramUpdateSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public bool Interrupt;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool InterruptSpecified;
    }

    /// <summary>
    /// Holds three power-state flags using the same value-plus-Specified pairing as SystemStatus,
    /// so a flag left unset is omitted rather than sent as false.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.dradevio.com/service/OpenAPI-3-2")]
    public class PowerStatus
    {
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public bool SubPower;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool SubPowerSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public bool Sleep;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool SleepSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public bool LowPower;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool LowPowerSpecified;
    }

    /// <summary>
    /// Holds one on/off setting for each of eighteen named units, each an EnumOnOff with its own
    /// Specified flag. A caller can therefore report any subset of units and leave the rest out of
    /// the message.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.dradevio.com/service/OpenAPI-3-2")]
    public class TemporaryRescue
    {
        /// <summary>
        /// An enum field is written as text naming its member, not as a number, and appears only
        /// when Tray1Specified is true.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumOnOff Tray1;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool Tray1Specified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumOnOff Tray2;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool Tray2Specified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumOnOff Tray3;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool Tray3Specified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumOnOff Tray4;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool Tray4Specified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumOnOff Lct;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool LctSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumOnOff IrEdh;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool IrEdhSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumOnOff ManualTray;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool ManualTraySpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumOnOff YMCUnit;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool YMCUnitSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumOnOff Adf;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool AdfSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumOnOff Hdd;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool HddSpecified;
        /// <summary>
        /// Elements come out in the order the fields are declared here, so moving a field changes
        /// where its element sits in the XML.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumOnOff PaperInputTray;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool PaperInputTraySpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumOnOff Punch;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool PunchSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumOnOff PZFolder;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool PZFolderSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumOnOff Folder;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool FolderSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumOnOff Fax;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool FaxSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumOnOff Network;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool NetworkSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumOnOff Parallel;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool ParallelSpecified;
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public EnumOnOff Usb;
        /// <summary>
        /// As with every other pair in this class, leaving UsbSpecified false drops the element
        /// entirely, even when Usb holds a non-default value.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool UsbSpecified;
    }
}
