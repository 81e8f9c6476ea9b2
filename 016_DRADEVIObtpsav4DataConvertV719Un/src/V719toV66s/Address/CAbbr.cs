/*
 * Converts CAbbr entries of DataObjectV719 into DataObjectV66s entries along two paths.
 * CreateCollection and MoveCollection both use ConvertItem, which copies every send, fax and
 * address setting field by field, and both drop entries that IsEnableSendMode rejects.
 * CreateCollection builds new items, while MoveCollection overwrites existing destination items
 * flagged Appended or Modified from a start index onward. Convert, for one item or a list, starts
 * instead from SetDefault(true), copies by reflection and filters nothing. Each path ends by
 * setting EditFlag through Common.CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.Parameter;

using DataObject719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DataObject719Common = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using DataObject666SP = DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address;
using Common                   = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV66s.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV66s.Address
{
    /// <summary>
    /// Abbr型の作成・変換
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// Abbr型コレクションを作成する。
        /// </summary>
public static DataObject666SP.CAbbrCollection CreateCollection(DataObject719.CAbbrCollection sourceList)
{
    // 必ず、空のコレクションを返すようにする。
    DataObject666SP.CAbbrCollection collection = new DataObject666SP.CAbbrCollection();

    // sourceList must be non-null. An empty source yields the empty collection created above.
    foreach (DataObject719.CAbbr source in sourceList)
    {
        // dest is reset to null for each item, so ConvertItem builds a fresh object rather than
        // overwriting the one added on the previous pass.
        DataObject666SP.CAbbr dest = null;

        // Items whose send mode is Box or NotRegistered are left out. For example, three sources
        // of which one is Box give a collection of two.
        if(IsEnableSendMode(source))
        {
            // ConvertItem fills dest by ref and also returns it, and the return value is what gets
            // added.
            collection.Add(ConvertItem(source, ref dest));
        }

    }
    return collection;
}

        /// <summary>
        /// Abbr型コレクションをマージする。
        /// </summary>
        /// <param name="sourceList">コピー元のコレクション</param>
        /// <param name="destList">コピー先のコレクション</param>
        /// <param name="intStartIndex">コピー先の開始位置</param>
        /// <returns>コピーした件数</returns>
        public static int MoveCollection(DataObject719.CAbbrCollection sourceList, ref DataObject666SP.CAbbrCollection destList, int intStartIndex)
        {
            // Holds the indexes of destination slots that may be overwritten, in ascending order.
            // It grows by one element for each qualifying slot.
            int[] intArrDestIndex = null;

            // Serves as the position of the next slot to fill and, at the end, as the number of
            // items copied.
            int intInArray = 0;
            int intArrDestIndexCnt = 0;

            // Nothing is moved unless at least one destination slot lies at or after the start
            // index; for example with Count 5, a start index of 5 or more returns 0.
            if (intStartIndex < destList.Count)
            {
                // Create custom Index-Array
                DataObject666SP.CAbbrCollection iAbbrCreateDest = destList;
                // Only slots from intStartIndex to the last index are scanned, so earlier slots
                // are never touched.
                for (int j = intStartIndex; j <= (iAbbrCreateDest.Count -1); j++)
                {
                    // Destination slots with any other flag, Registered included, are kept out, so
                    // only Appended or Modified entries get overwritten.
                    if (iAbbrCreateDest[j].EditFlag == CEnumDefine.EEditFlag.Appended ||
                        iAbbrCreateDest[j].EditFlag == CEnumDefine.EEditFlag.Modified)
                    {
                        // Grows the array by one: the old array is kept, one longer is allocated
                        // and the old entries are copied back. With intArrDestIndexCnt 2 the old
                        // array has length 2, Math.Min(3, 2) copies both entries, and j goes into
                        // position 2.
                        int[] intArrTempDestIndex = intArrDestIndex;
                        intArrDestIndex = new int[intArrDestIndexCnt + 1];
                        if (intArrTempDestIndex != null)
                        {
                            Array.Copy(intArrTempDestIndex, intArrDestIndex,
                                       Math.Min(intArrDestIndexCnt + 1, intArrTempDestIndex.Length));
                        }
                        intArrDestIndex[intArrDestIndexCnt] = j;
                        intArrDestIndexCnt++;
                    }
                }

                // Copy Data
                if (intArrDestIndexCnt > 0)
                {
                    foreach (DataObject719.CAbbr source in sourceList)
                    {
                        // The source side also accepts Registered, unlike the destination scan, so
                        // a Registered source can overwrite a Modified or Appended slot.
                        if (source.EditFlag == DataObject719Common.CEnumDefine.EEditFlag.Appended ||
                            source.EditFlag == DataObject719Common.CEnumDefine.EEditFlag.Modified ||
                            source.EditFlag == DataObject719Common.CEnumDefine.EEditFlag.Registered)
                        {
                            // Example: destList.Count 5, start index 2, and slots 2 and 4 flagged
                            // Modified give {2, 4}. With three accepted sources, the first two go
                            // into destList[2] and destList[4] and the third is dropped, so 2 is
                            // returned.
                            if(IsEnableSendMode(source) && intInArray < intArrDestIndexCnt)
                            { 
                                // Once every collected slot has been filled, further accepted
                                // source items are not copied.
                                DataObject666SP.CAbbr dest = destList[intArrDestIndex[intInArray]];
                                // dest is non-null here, so ConvertItem writes into the existing
                                // destination object in place, and the collection keeps the same
                                // instance.
                                ConvertItem(source, ref dest);
                                intInArray++;
                            }
                        }
                    }
                }
            }

            // Returns 0 when the start index is out of range, when no slot qualifies, or when no
            // source passes both the flag and send-mode checks.
            return intInArray;
        }




        /// <summary>
        /// コレクション内に存在するアイテムのSendModeをチェックする。
        /// </summary>
        /// <param name="source">チェック対象</param>
        /// <returns>true : 有効 / false : 無効</returns>
        private static bool IsEnableSendMode(DataObject719.CAbbr source)
        {
            // Only Box and NotRegistered return false; any other send mode counts as enabled.
            switch(source.WhatIsMySendMode())
            {
                case DataObject719Common.CEnumDefine.SendModeType.Box:
                case DataObject719Common.CEnumDefine.SendModeType.NotRegistered:
                    return false;
                default:
                    return true;
             }
        }

        /// <summary>
        /// アイテム変換を行う。
        /// </summary>
        /// <param name="source">移動元アイテム</param>
        /// <param name="dest">移動先アイテム</param>
        /// <returns>移動先アイテム</returns>
        public static DataObject666SP.CAbbr ConvertItem(DataObject719.CAbbr source, ref DataObject666SP.CAbbr dest)
        {
            // Creating dest only when it is null lets one method serve both CreateCollection,
            // which needs fresh objects, and MoveCollection, which refills existing slots.
            if (dest == null)
            {
                dest = new DataObject666SP.CAbbr();
            }

            // Top-level values are assigned directly. The nested objects further down are not
            // replaced but written into in place.
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence
            dest.ReferLicence = new CReferLicence();
            // ReferLicence is replaced with a new object on every call. UseReferLicence and
            // ReferGroupNo get the fixed values "Level" and "0", and only ReferPossibleLevel comes
            // from the source.
            dest.ReferLicence.UseReferLicence       = "Level";
            dest.ReferLicence.ReferPossibleLevel    = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo          = "0";
            
            // SendConfiguration
            CSendConfiguration destSendConfig = dest.SendConfiguration;
            // From here on, dest.SendConfiguration and its nested parts are read from dest and
            // modified, so they must already exist on dest. The matching source parts must be
            // non-null too.
            destSendConfig.SendGroup = source.SendConfiguration.SendGroup;

            // SendConfiguration.NotificationMode
            CNotificationMode destNotifiMode = destSendConfig.NotificationMode;
            destNotifiMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destNotifiMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            // SendConfiguration.EmailInfo
            CEmailInfo destEmailInfo = destSendConfig.EmailInfo;
            destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            // SendConfiguration.AddressInfo
            destSendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;
            CAddressInfo destAddressInfo = destSendConfig.AddressInfo;
            destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // SendConfiguration.AddressInfo.FtpServerMode
            CFtpServerMode destFtpServerMode = destAddressInfo.FtpServerMode;
            // The settings of every transport mode are copied whatever the item's SendMode is, so
            // values for modes the item does not use carry over as well.
            destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // SendConfiguration.AddressInfo.SmbMode
            CSmbMode destSmbMode = destAddressInfo.SmbMode;
            destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            // SendConfiguration.AddressInfo.BoxMode
            CBoxMode destBoxMode = destAddressInfo.BoxMode;
            destBoxMode.Name   = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destBoxMode.BoxID  = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            // SendConfiguration.AddressInfo.FaxMode
            destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            // SendConfiguration.AddressInfo.IfaxMode
            destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            // SendConfiguration.AddressInfo.SipFaxMode
            destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            // SendConfiguration.AddressInfo.IPAddressFaxMode
            CIPAddressFaxMode destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;
            destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // SendConfiguration.AddressInfo.WebDavMode
            CWebDavMode destWebDavMode = destAddressInfo.WebDavMode;
            destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // SendConfiguration.AddressInfo.AbbrNo
            destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;            

            // SendConfiguration.AddressInfo.SmimeSetting
            destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            // SmimeData is assigned directly from the source rather than field by field like
            // SmimeSetting above.
            destAddressInfo.SmimeData             = source.SendConfiguration.AddressInfo.SmimeData;


            // FaxConfiguration
            CFaxConfiguration destFaxConfig = dest.FaxConfiguration;
            // The fax settings follow the same pattern: each nested dest part is fetched and its
            // fields are overwritten from the matching source part.
            destFaxConfig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            // FaxConfiguration.FaxCommonMode
            CFaxCommonMode destFaxComMode = destFaxConfig.FaxCommonMode;
            destFaxComMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            // FaxConfiguration.FaxCommonMode.CommLine
            CCommLine destCommLine = destFaxComMode.CommLine;
            destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            destFaxComMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destFaxComMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destFaxComMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            // FaxConfiguration.FaxCommonMode.InOutSide
            CInOutSide destInOutSide = destFaxComMode.InOutSide;
            destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            destFaxComMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            destFaxComMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            // FaxConfiguration.FaxSendMode
            CFaxSendMode destFaxSendMode = destFaxConfig.FaxSendMode;
            destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            // FaxConfiguration.FaxSendMode.Timer
            CTimer destFaxTime = destFaxSendMode.Timer;
            destFaxTime.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            // FaxConfiguration.FaxSendMode.Timer.TimeAccessValue
            CTimeAccessValue destTimeAccessValue = destFaxTime.TimeAccessValue;
            destTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // FaxConfiguration.IfaxMode
            CCapability destCapability = destFaxConfig.IfaxMode.Capability;
            destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            // FaxConfiguration.IfaxMode.ResolutionCapability
            CResolutionCapability destResolutionCapability = destCapability.ResolutionCapability;
            // The source holds these resolution values as strings. ChengeBoolean turns "" into
            // false and parses anything else, so "True" becomes true.
            destResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            // FaxConfiguration.IfaxMode.ResolutionCapability.PaperCapability
            CPaperCapability destPaperCapability = destCapability.PaperCapability;
            // Unlike the resolution values, the paper and compression flags are assigned directly
            // without going through ChengeBoolean.
            destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            // FaxConfiguration.IfaxMode.ResolutionCapability.Compression
            CCompression destCompression = destCapability.Compression;
            destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // 差分フラグの装飾を解除する
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);  

            // Returns the same instance dest now refers to, so callers may use either the return
            // value or the ref argument.
            return dest;
        }


        /// <summary>
        /// 引数の文字列をbool型に変換する
        /// </summary>
        /// <param name="strParam">変換文字列</param>
        /// <returns>変更後の値</returns>
        /// <remarks>引数が空の場合はfalseを返す</remarks>
        private static bool ChengeBoolean(string strParam)
        {
            // Only the empty string is special-cased. Anything else goes to
            // System.Convert.ToBoolean, which accepts "True" or "False" in any letter case and
            // throws FormatException for other text.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                return (System.Convert.ToBoolean(strParam));
            }

        }


        /// <summary>
        /// バリデーションを考慮したアドレス帳初期化を行うConvert
        /// </summary>
        /// <param name="sourceList">変換対象Ｖ4アドレス帳</param>
        /// <returns>変換後アドレス帳</returns>
        public static DataObject666SP.CAbbrCollection Convert(DataObject719.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every source item is converted here. No send-mode check
            // drops entries, so the result has as many items as the source, in the same order.
            DataObject666SP.CAbbrCollection destList = new DataObject666SP.CAbbrCollection();
            foreach (DataObject719.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }


        /// <summary>
        /// バリデーションを考慮したアドレス帳初期化を行うConvert
        /// </summary>
        /// <param name="source">変換対象Ｖ4アドレス帳</param>
        /// <returns>変換後アドレス帳</returns>
        public static DataObject666SP.CAbbr Convert(DataObject719.CAbbr source)
        {
            DataObject666SP.CAbbr dest = new DataObject666SP.CAbbr();
            // SetDefault(true) fills dest with defaults first, so any property the reflection copy
            // does not set keeps its default.
            dest.SetDefault(true);
            // Transfer takes its destination as a ref object, so dest is passed through an object
            // variable.
            object destAsObject = dest;
            CTransferByReflection.Transfer(source, ref destAsObject, CTransferByReflection.CopyMethod.FieldToProp);
            // EditFlag is set after the transfer, so the value from GetEditFlag replaces whatever
            // the copy wrote there.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
