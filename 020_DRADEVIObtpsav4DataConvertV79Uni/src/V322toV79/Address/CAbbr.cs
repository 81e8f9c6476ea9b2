/*
 * Converts V322 address-book abbreviation entries into V79 entries. CreateCollection builds a new
 * V79 collection from the source entries that have a registered send mode. MoveCollection instead
 * overwrites, in place, the dest entries flagged Appended from a start index onward, filling them
 * with eligible source entries. Both rely on IsEnableSendMode as the shared filter and on
 * ConvertItem, which copies field by field into an existing or new V79 entry and maps the edit
 * flag last through CCommon.GetEditFlag.
 */
using System;
using System.Linq;

using V322Comomon = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine;
using V322CommonMode = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CFaxCommonMode;
using V322Resocapacity = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CResolutionCapability;
using V322PaperCapacity = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CPaperCapability;
using V322TimeAccessValue = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CTimeAccessValue;

using DevCAbbrCollect322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection;
using DevCAbbr322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr;
using DevCAddressInfo322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CAddressInfo;
using DevCBoxMode322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CBoxMode;
using DevCEmailInfo322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CEmailInfo;
using DevCEmailMode322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CEmailMode;
using DevCFaxConfiguration322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CFaxConfiguration;
using DevCFaxMode322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CFaxMode;
using DevCFaxSendMode322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CFaxSendMode;
using DevCFtpServerMode322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CFtpServerMode;
using DevCIfaxMode322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CIfaxMode;
using DevCIPAddressFaxMode322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CIPAddressFaxMode;
using DevCNetworkFaxMode322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CNetworkFaxMode;
using DevCNotificationMode322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CNotificationMode;
using DevCSipFaxMode322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CSipFaxMode;
using DevCSmbMode322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CSmbMode;
using DevCTimer322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CTimer;
using DevCWebDavMode322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CWebDavMode;

using V79Comomon = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine;
using V79CommonMode = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CFaxCommonMode;
using V79Resocapacity = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CResolutionCapability;
using V79PaperCapacity = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CPaperCapability;
using V79TimeAccessValue = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CTimeAccessValue;

using V79Address = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;

using DevCAbbrCollect79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection;
using DevCAbbr79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr;
using DevCAddressInfo79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CAddressInfo;
using DevCBoxMode79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CBoxMode;
using DevCEmailInfo79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CEmailInfo;
using DevCEmailMode79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CEmailMode;
using DevCFaxConfiguration79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CFaxConfiguration;
using DevCFaxMode79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CFaxMode;
using DevCFaxSendMode79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CFaxSendMode;
using DevCFtpServerMode79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CFtpServerMode;
using DevCIfaxMode79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CIfaxMode;
using DevCIPAddressFaxMode79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CIPAddressFaxMode;
using DevCNetworkFaxMode79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CNetworkFaxMode;
using DevCNotificationMode79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CNotificationMode;
using DevCSipFaxMode79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CSipFaxMode;
using DevCSmbMode79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CSmbMode;
using DevCSmimeSetting79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CSmimeSetting;
using DevCTimer79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CTimer;
using DevCWebDavMode79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CWebDavMode;














namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V322toV79.Address
{
    public class CAbbr
    {
        /// <summary>
        /// Entries keep source order, and any entry whose send mode is NotRegistered is dropped, so
        /// the result can be shorter than the source; AbbrNo values are copied, not renumbered.
        /// Example: three source entries where the second has no send mode give a two-entry result
        /// holding the first and third.
        /// </summary>
        public static DevCAbbrCollect79 CreateCollection(DevCAbbrCollect322 sourceList)
        {
            DevCAbbrCollect79 objResult = new DevCAbbrCollect79();

            foreach (DevCAbbr322 objAbbr in sourceList)
            {
                // A fresh null holder on each pass makes ConvertItem allocate a new V79 entry, so
                // no object is shared between two positions of the result.
                DevCAbbr79 flag = null;
                if (IsEnableSendMode(objAbbr))
                {
                    objResult.Add(ConvertItem(objAbbr,ref flag));
                }
            }
            return objResult;
        }
        /// <summary>
        /// Returns how many dest entries were overwritten. The dest list reference is never
        /// reassigned; its existing entries are changed in place. The k-th eligible source entry
        /// goes into the k-th Appended slot. Example: dest flags Registered, Appended, Appended,
        /// Registered, Appended with start index 1 give slots 1, 2 and 4. With two eligible source
        /// entries A and B, slot 1 gets A, slot 2 gets B, slot 4 is left as it was, and 2 is
        /// returned.
        /// </summary>
        public static int MoveCollection(
            DevCAbbrCollect322 sourceList,
            ref DevCAbbrCollect79 destList,
            int intStartIndex)
        {
            int[] addIndexes = null;
            int addCount = 0;
            int moveCount = 0;
            DevCAbbrCollect79 input = destList;
            // Nothing is moved, and 0 is returned, when the start index is past the last position,
            // or when dest is empty.
            if (intStartIndex <= (input.Count - 1))
            {
                // The scan runs from the start index through the last dest entry inclusive.
                int lastIndex = input.Count - 1;
                for (int i = intStartIndex; i <= lastIndex; i++)
                {
                    V79Comomon.EEditFlag editFlag = input[i].EditFlag;
                    // Only dest entries flagged Appended are collected as target slots.
                    if ((editFlag == V79Comomon.EEditFlag.Appended) || (editFlag == V79Comomon.EEditFlag.Appended))
                    {
                        // The index array grows by one element per match, and the earlier indexes
                        // are copied over, so addIndexes holds exactly addCount positions in
                        // ascending order.
                        int[] oldIndexes = addIndexes;
                        addIndexes = new int[addCount + 1];
                        if (oldIndexes != null)
                        {
                            Array.Copy(oldIndexes, addIndexes, Math.Min((addCount + 1), oldIndexes.Length));
                        }
                        addIndexes[addCount] = i;
                        addCount++;
                    }
                }
                // The source is scanned only when at least one target slot exists.
                if (addCount > 0)
                {
                    foreach (DevCAbbr322 objAbbr in sourceList)
                    {
                        // Scanning stops once every slot is filled; any further eligible source
                        // entries are ignored.
                        if (moveCount >= addCount)
                        {
                            break;
                        }
                        V322Comomon.EEditFlag editflag2 = objAbbr.EditFlag;
                        // Source entries flagged Registered or Modified qualify, while Appended
                        // and Deleted entries are passed over.
                        if (((editflag2 == V322Comomon.EEditFlag.Registered) || (editflag2 == V322Comomon.EEditFlag.Modified)) || (editflag2 == V322Comomon.EEditFlag.Registered))
                        {
                            // A qualifying entry must also have a registered send mode before it
                            // is given a slot.
                            if (IsEnableSendMode(objAbbr))
                            {
                                // ConvertItem receives the existing slot object, so it writes into
                                // that object and allocates nothing. Its return value can be
                                // ignored. The slot's EditFlag becomes the mapped source flag, so
                                // a slot that was Appended ends up Registered or Modified.
                                DevCAbbr79 flag3 = input[addIndexes[moveCount]];
                                ConvertItem(objAbbr, ref flag3);
                                moveCount++;
                            }
                        }
                    }
                }
            }
            return moveCount;
        }
        /// <summary>
        /// Returns false only when WhatIsMySendMode reports NotRegistered; every other send mode
        /// counts as usable.
        /// </summary>
        private static Boolean IsEnableSendMode(DevCAbbr322 source)
        {
            V322Comomon.SendModeType sendMode = source.WhatIsMySendMode();
            if ((sendMode == V322Comomon.SendModeType.NotRegistered) || (sendMode == V322Comomon.SendModeType.NotRegistered) || (sendMode == V322Comomon.SendModeType.NotRegistered))
            {
                return false;
            }
            return true;
        }
        /// <summary>
        /// When dest is null, a new entry is created and handed back through ref; otherwise the
        /// caller's object is overwritten and returned. Nested objects such as SendConfiguration,
        /// AddressInfo and FaxConfiguration are read from dest and written into. They must
        /// therefore already exist on dest, and the matching parts of source must be non-null, or a
        /// NullReferenceException is thrown partway through, leaving dest half filled.
        /// </summary>
        public static DevCAbbr79 ConvertItem(DevCAbbr322 source, ref DevCAbbr79 dest)
        {
            if (dest == null)
            {
                dest = new DevCAbbr79();
            }

            DevCAbbr79 input = dest;
            input.AbbrNo = source.AbbrNo;
            input.Name = source.Name;
            input.SearchKey = source.SearchKey;
            input.IsWellUse = source.IsWellUse;
            input.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is the one sub-object replaced with a new instance; the others are
            // reused from dest.
            input.ReferLicence = new V79Address.Parameter.CReferLicence();

            // UseReferLicence is set to "Level" and ReferGroupNo to "0" whatever the source holds;
            // only ReferPossibleLevel comes from the source.
            input.ReferLicence.UseReferLicence = "Level";
            input.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            input.ReferLicence.ReferGroupNo = "0";
            // From here on, existing sub-objects are filled in rather than replaced. Any dest
            // field not assigned below keeps its earlier value, which matters when MoveCollection
            // reuses an appended slot.
            V79Address.Parameter.CSendConfiguration input2 = input.SendConfiguration;
            input2.SendGroup = source.SendConfiguration.SendGroup;
            V79Address.Parameter.CNotificationMode input3 = input2.NotificationMode;
            input3.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            // Only ToInfo is taken from the notification e-mail mode.
            input3.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            V79Address.Parameter.CEmailInfo input4 = input2.EmailInfo;
            input4.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            input4.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            input2.TargetAddressType = source.SendConfiguration.TargetAddressType;
            V79Address.Parameter.CAddressInfo input5 = input2.AddressInfo;
            input5.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            // The address e-mail mode likewise copies just ToInfo; then each per-protocol mode
            // (FTP, SMB, box, fax, Ifax, SIP fax, IP address fax, WebDAV) is copied field for
            // field.
            input5.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            V79Address.Parameter.CFtpServerMode input6 = input5.FtpServerMode;
            input6.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            // FTP, SMB and WebDAV passwords are copied as plain values, unchanged.
            input6.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            input6.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            input6.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            input6.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            input6.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            input6.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            input6.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            V79Address.Parameter.CSmbMode input7 = input5.SmbMode;
            input7.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            input7.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            input7.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            input7.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            V79Address.Parameter.CBoxMode input8 = input5.BoxMode;
            input8.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            input8.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            input5.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            input5.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            input5.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            V79Address.Parameter.CIPAddressFaxMode input9 = input5.IPAddressFaxMode;
            input9.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            input9.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            V79Address.Parameter.CWebDavMode input10 = input5.WebDavMode;
            input10.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            input10.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            input10.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            input10.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            input10.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            input10.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            input10.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            input5.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            input5.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            // The S/MIME setting fields are copied one by one, and SmimeData is copied on its own
            // after them.
            input5.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            input5.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            input5.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            input5.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            input5.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            V79Address.Parameter.CFaxConfiguration input12 = input.FaxConfiguration;
            // Only Model is taken from the network fax mode.
            input12.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            V79Address.Parameter.CFaxCommonMode input14 = input12.FaxCommonMode;
            input14.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            V79Address.Parameter.CCommLine input15 = input14.CommLine;
            input15.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            input15.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            input14.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            input14.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            input14.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            V79Address.Parameter.CInOutSide input16 = input14.InOutSide;
            input16.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            input16.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            input14.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            input14.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            V79Address.Parameter.CFaxSendMode input17 = input12.FaxSendMode;
            input17.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            input17.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            input17.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            input17.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            input17.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            V79Address.Parameter.CTimer input18 = input17.Timer;
            input18.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            V79Address.Parameter.CTimeAccessValue input19 = input18.TimeAccessValue;
            input19.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            input19.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            input17.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            input17.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            V79Address.Parameter.CCapability input20 = input12.IfaxMode.Capability;
            // The Ifax capability flags are strings in V322 and booleans in V79. ChengeBoolean
            // turns "" into false and parses any other value with Convert.ToBoolean. A value other
            // than true or false in any letter case therefore throws FormatException and stops the
            // conversion.
            input20.IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability);
            V79Address.Parameter.CResolutionCapability input21 = input20.ResolutionCapability;
            input21.IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            input21.IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            input21.IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            input21.IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            input21.IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            V79Address.Parameter.CPaperCapability input22 = input20.PaperCapability;
            // Paper width and compression flags are already booleans on both sides, so they are
            // copied directly.
            input22.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            input22.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            input22.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            V79Address.Parameter.CCompression input23 = input20.Compression;
            input23.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            input23.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            input23.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            input23.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            // The edit flag is mapped last. An unrecognised source flag becomes Registered.
            input.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
