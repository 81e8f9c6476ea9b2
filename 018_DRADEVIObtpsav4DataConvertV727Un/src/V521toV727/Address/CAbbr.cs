/*
 * Converts V521 abbreviated-address entries into V727 entries. CreateCollection builds a new list
 * from only those sources whose send mode is registered. MoveCollection writes converted sources
 * into existing destination entries marked Modified or Deleted, pairing them in order. Both rely
 * on ConvertItem, which copies the send, fax and I-fax settings field by field into a given or new
 * destination and maps the edit flag last. The Old region offers a reflection-based copy that
 * converts every entry without the send-mode filter.
 */
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;
using V521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V521toV727.Address
{
    /// <summary>
    /// a class that converts a V521 CAbbr to a V72 CAbbr
    /// </summary>

    public class CAbbr
    {
        #region Public methods

        /// <summary>
        /// Function to convert a list
        /// </summary>
        /// <param name="sourceList">the source list to convert</param>
        /// <returns></returns>
        public static CAbbrCollection CreateCollection(V521.Address.CAbbrCollection sourceList)
        {

            // Entries whose send mode is NotRegistered are dropped, so the result can be shorter
            // than sourceList. Its positions therefore need not match the source positions.
            CAbbrCollection cAbbrList = new CAbbrCollection();

            foreach (V521.Address.CAbbr V521_CAbbr in sourceList)
            {
                // This is reset to null on each pass, so ConvertItem allocates a fresh object for
                // each entry instead of overwriting the previous one.
                DataObjectV727.Device.Address.CAbbr V727_CAbbr = null;

                if (IsEnableSendMode(V521_CAbbr))
                {
                    cAbbrList.Add(ConvertItem(V521_CAbbr, ref V727_CAbbr));
                }
            }
                     
            return cAbbrList;
        }
        /// <summary>
        /// Function to convert data with a changed list edit flag
        /// </summary>
        /// <param name="sourceList">the source list to convert</param>
        /// <param name="destList">the destination to put convert data</param>
        /// <param name="intStartIndex">the start index point of list</param>
        /// <returns></returns>
        public static int MoveCollection(V521.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            // Holds the indexes of destination slots that may be overwritten. On each hit the
            // array is rebuilt one element larger and the earlier indexes are copied across, so it
            // always holds exactly listEditFlagChangedCount entries.
            int[] listEditFlagChangedIndex = null;
            int listEditFlagChangedCount = 0;
            int convertCount = 0;

            // Nothing is written and 0 is returned unless intStartIndex is below
            // destList.Count. For example, with Count 5 a start of 4 proceeds and a start of 5
            // does not. An empty destination always returns 0.
            if (intStartIndex < destList.Count)
            {
                // Collects, in ascending order, every destination position from intStartIndex
                // onward. For example, with Count 6, a start of 2 and Modified or Deleted flags at
                // positions 3 and 5, the result is [3, 5].
                for (int index = intStartIndex; index < destList.Count; index++)
                {
                    // Only Modified and Deleted slots are candidates. A slot with any other flag
                    // is never overwritten.
                    if (destList[index].EditFlag == CEnumDefine.EEditFlag.Modified
                        || destList[index].EditFlag == CEnumDefine.EEditFlag.Deleted)
                    {
                        int[] temp = listEditFlagChangedIndex;
                        listEditFlagChangedIndex = new int[listEditFlagChangedCount + 1];
                        if (temp != null) System.Array.Copy(temp, listEditFlagChangedIndex, System.Math.Min(listEditFlagChangedCount + 1, temp.Length));
                        listEditFlagChangedIndex[listEditFlagChangedCount] = index;
                        listEditFlagChangedCount++;
                    }
                }

                if (listEditFlagChangedCount > 0)
                {
                    // Walks the source in order and pairs the k-th eligible source with the k-th
                    // collected slot. A source is eligible if its flag is Registered or Deleted
                    // and its send mode is registered. With slots [3, 5], the first two eligible
                    // sources overwrite destList[3] and then destList[5].
                    foreach (V521.Address.CAbbr V521_CAbbr in sourceList)
                    {
                        // Stops once every collected slot is filled, leaving any extra eligible
                        // sources unconverted. If too few sources qualify, the remaining slots
                        // keep their old contents.
                        if (convertCount >= listEditFlagChangedCount) break;
                        if (V521_CAbbr.EditFlag == V521.Common.CEnumDefine.EEditFlag.Registered
                            || V521_CAbbr.EditFlag == V521.Common.CEnumDefine.EEditFlag.Registered
                            || V521_CAbbr.EditFlag == V521.Common.CEnumDefine.EEditFlag.Deleted)
                        {
                            // A source that passes the flag test but has a NotRegistered send mode
                            // is skipped without using up a slot.
                            if (IsEnableSendMode(V521_CAbbr) == true)
                            {
                                // The existing destination object is passed by ref, so ConvertItem
                                // updates it in place and the list entry itself is not replaced.
                                DataObjectV727.Device.Address.CAbbr V727_CAbbr = destList[listEditFlagChangedIndex[convertCount]];
                                ConvertItem(V521_CAbbr, ref V727_CAbbr);

                                convertCount++;
                            }
                        }
                    }
                }
            }


            // Returns the number of destination slots overwritten. This ranges from 0 up to the
            // number of Modified or Deleted slots found.
            return convertCount;
        }
        #endregion

        #region Private methods

        /// <summary>
        /// Check whether the send mode of the source item can be converted
        /// </summary>
        /// <returns></returns>
        private static bool IsEnableSendMode(V521.Address.CAbbr source)
        {
            V521.Common.CEnumDefine.SendModeType iSendModeTypeRtn;
            // Asks the entry for its send mode. Any value other than NotRegistered counts as
            // convertible.
            iSendModeTypeRtn = source.WhatIsMySendMode();
            if ((iSendModeTypeRtn != DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered)
                && (iSendModeTypeRtn != DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered)
                && (iSendModeTypeRtn != DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered))
            {
                return true;
            }
            return false;
        }
        /// <summary>
        /// Function to convert a single item
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DataObjectV727.Device.Address.CAbbr ConvertItem(V521.Address.CAbbr source, ref DataObjectV727.Device.Address.CAbbr dest)
        {
            // A null dest gets a new object, which is also handed back through the ref parameter.
            // A non-null dest is filled in place and returned as the same reference.
            if (dest == null)
            {
                dest = new DataObjectV727.Device.Address.CAbbr();
            }




            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is replaced rather than filled. The usage mode is fixed to "Level" and
            // the group number to "0"; only the permitted level comes from the source.
            dest.ReferLicence = new CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            // From here on, the nested V727 objects already held by dest are written through local
            // aliases rather than replaced, so they must exist before the call. Only the values
            // beneath them come from the source.
            DataObjectV727.Device.Address.Parameter.CSendConfiguration destCSendConfiguration = dest.SendConfiguration;




            // 1
            destCSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            DataObjectV727.Device.Address.Parameter.CNotificationMode destCNotificationMode = destCSendConfiguration.NotificationMode;


            // 2
            destCNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destCNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;



            // 3
            DataObjectV727.Device.Address.Parameter.CEmailInfo destCEmailInfo = destCSendConfiguration.EmailInfo;
            destCEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destCEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            destCSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            DataObjectV727.Device.Address.Parameter.CAddressInfo destCAddressInfo = destCSendConfiguration.AddressInfo;


            // 4
            destCAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            destCAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;



          
            // 5
            DataObjectV727.Device.Address.Parameter.CFtpServerMode destCFtpServerMode = destCAddressInfo.FtpServerMode;
            // The FTP, SMB, box, fax, I-fax, SIP fax, IP-address fax and WebDAV destination
            // settings are all copied unconditionally, whatever SendMode holds. As a result, the
            // settings for modes that are not selected are carried over too.
            destCFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destCFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destCFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destCFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destCFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destCFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destCFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destCFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            // 6
            DataObjectV727.Device.Address.Parameter.CSmbMode destCSmbMode = destCAddressInfo.SmbMode;
            destCSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destCSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destCSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destCSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            // 7
            DataObjectV727.Device.Address.Parameter.CBoxMode destCBoxMode = destCAddressInfo.BoxMode;
            destCBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destCBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            // 8
            destCAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            destCAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;



            // 9
            destCAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            DataObjectV727.Device.Address.Parameter.CIPAddressFaxMode destCIPAddressFaxMode = destCAddressInfo.IPAddressFaxMode;


            // 10
            destCIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destCIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            // 11
            DataObjectV727.Device.Address.Parameter.CWebDavMode destCWebDavMode = destCAddressInfo.WebDavMode;
            destCWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destCWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destCWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destCWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destCWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destCWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destCWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // The linked abbreviation number and group number are copied as they are. They are not
            // checked against any destination list.
            destCAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            destCAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;


            // 12
            destCAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destCAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destCAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            // The certificate data and its size are copied as separate values. Nothing here
            // recomputes CertSize from CertData.
            destCAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            destCAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;



            // Fax configuration follows the same pattern: the nested objects of dest are kept and
            // only their values are overwritten.
            DataObjectV727.Device.Address.Parameter.CFaxConfiguration destCFaxConfiguration = dest.FaxConfiguration;

            // 13
            destCFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;


            DataObjectV727.Device.Address.Parameter.CFaxCommonMode destCFaxCommonMode = destCFaxConfiguration.FaxCommonMode;


            // 14
            destCFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;


            DataObjectV727.Device.Address.Parameter.CCommLine destCCommLine = destCFaxCommonMode.CommLine;


            // 15
            destCCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destCCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            // 16
            destCFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destCFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destCFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;



            DataObjectV727.Device.Address.Parameter.CInOutSide destCInOutSide = destCFaxCommonMode.InOutSide;


            // 17
            destCInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destCInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            destCFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            destCFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;


            DataObjectV727.Device.Address.Parameter.CFaxSendMode destCFaxSendMode = destCFaxConfiguration.FaxSendMode;


            // 18
            destCFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destCFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destCFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destCFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destCFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;



            DataObjectV727.Device.Address.Parameter.CTimer destCTimer = destCFaxSendMode.Timer;


            // 19
            destCTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;


            DataObjectV727.Device.Address.Parameter.CTimeAccessValue destCTimeAccessValue = destCTimer.TimeAccessValue;



            // 20
            destCTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destCTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            destCFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destCFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;



            // The I-fax capability object is reached through IfaxMode. Its resolution, paper and
            // compression sub-objects are filled next.
            DataObjectV727.Device.Address.Parameter.CCapability destCCapability = destCFaxConfiguration.IfaxMode.Capability;


            // 21
            destCCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;


            DataObjectV727.Device.Address.Parameter.CResolutionCapability destCResolutionCapability = destCCapability.ResolutionCapability;



            // 22
            destCResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destCResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destCResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destCResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destCResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);


            DataObjectV727.Device.Address.Parameter.CPaperCapability destCPaperCapability = destCCapability.PaperCapability;



            // 23
            destCPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destCPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destCPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;


            DataObjectV727.Device.Address.Parameter.CCompression destCCompression = destCCapability.Compression;



            // 24
            destCCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destCCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destCCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destCCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;





            // EditFlag
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // The result is dest itself, with EditFlag already mapped from the V521 flag.
            // CreateCollection adds this same reference to its list.
            return dest;
        }

        /// <summary>
        /// Convert comparative value
        /// </summary>
        /// <param name="strParam">compared string</param>
        /// <returns></returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string yields false without parsing. Any other value goes to
            // Convert.ToBoolean, which accepts True or False in any letter case with surrounding
            // whitespace, returns false for null, and throws FormatException for anything else.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                return System.Convert.ToBoolean(strParam);
            }
        }
        #endregion

        #region Old

        /// <summary>
        /// Function to convert a V521 CAbbrCollection to a V72 CAbbrCollection
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static CAbbrCollection Convert(V521.Address.CAbbrCollection sourceList)
        {

            // Unlike CreateCollection, this converts every source entry regardless of send mode.
            // The result has one entry per source entry, in the same order.
            CAbbrCollection cAbbrList = new CAbbrCollection();

            foreach (V521.Address.CAbbr V521_CAbbr in sourceList)
            {
                cAbbrList.Add(Convert(V521_CAbbr));
            }

            return cAbbrList;
        }

        /// <summary>
        /// Function to convert a V521 CAbbr to a V72 CAbbr
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV727.Device.Address.CAbbr Convert(V521.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr V727_cAbbr = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr();
            // Defaults are applied first, so any field the reflection copy does not write keeps
            // its default value.
            V727_cAbbr.SetDefault(true);

            // The instance is held in an object variable because the ref parameter of Transfer is
            // typed object. The typed reference V727_cAbbr is what gets returned.
            object objV727 = V727_cAbbr;
            // Copies the source properties into the destination fields using the PropToField mode.
            // The explicit field-by-field mapping of ConvertItem, including its fixed ReferLicence
            // values, is not used here.
            CTransferByReflection.Transfer(source, ref objV727, CTransferByReflection.CopyMethod.PropToField);



            // This is set after the transfer, so the mapped edit flag overrides whatever the
            // reflection copy wrote.
            V727_cAbbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return V727_cAbbr;
        }
        #endregion
    }
}
