/*
 * Converts V79 address-book abbreviation entries into V511s ones in three ways. CreateCollection
 * builds a new list holding only entries whose send mode is not NotRegistered. MoveCollection
 * writes qualifying entries over the edited slots of an existing V511s list. Convert copies every
 * entry by reflection over defaults. CreateCollection and MoveCollection both filter with
 * IsEnableSendMode and fill each target through ConvertItem, which copies send, fax and i-fax
 * settings member by member, while Convert relies on CTransferByReflection. Every path maps
 * EditFlag through CCommon.GetEditFlag, and all methods are static with no shared state.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV511s.Common;
using V79Common = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using V511sCommon = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using V511s = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV511s.Address
{
    /// <summary>
    /// 職責：Abbrオブジェクトを変換します。
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 指定されたデータオブジェクトを、指定されたCAbbrコレクションオブジェクトに変換します。
        /// </summary>
        /// <param name="sourceList">変換元のオブジェクト</param>
        public static V511s.CAbbrCollection CreateCollection(V79.CAbbrCollection sourceList)
        {
            // Each source entry gets a fresh V511s.CAbbr, because dest is reset to null on every
            // pass and ConvertItem creates the object when dest is null. Entries whose send mode
            // is NotRegistered are dropped, so the result can be shorter than the source. An empty
            // source gives an empty list, and a null source list throws when the foreach starts.
            V511s.CAbbrCollection retList = new V511s.CAbbrCollection();
            foreach (V79.CAbbr source in sourceList)
            {
                V511s.CAbbr dest = null;
                if (IsEnableSendMode(source))
                {
                    // 再利用対象に該当するか判定して、作成する対象の場合のみ、ソースのデータを変換して追加する
                    retList.Add(CAbbr.ConvertItem(source, ref dest));
                }
            }

            return retList;
        }

        /// <summary>
        /// コレクションのコピーを行う
        /// 再利用対象のオブジェクトのみ抽出してコピーする
        /// </summary>
        /// <param name="sourceList">変換元のオブジェクト</param>
        /// <param name="destList">変換先のオブジェクト</param>
        /// <param name="intStartIndex">変換先にコピーを実施開始するIndex</param>
        /// <returns>コピー出来た数</returns>
        public static int MoveCollection(V79.CAbbrCollection sourceList, ref V511s.CAbbrCollection destList, int intStartIndex)
        {
            // 変換先はデータが空でも処理を継続する
            int[] intDestEditCorrespond = null;
            // intDestEditCorrespond holds the destination indexes that may be overwritten, and
            // intDestEditCorrespondCount holds how many there are. intSourceOutIndex is both the
            // next slot to fill and, at the end, the count returned.
            int intDestEditCorrespondCount = 0;
            int intSourceOutIndex = 0;

            // 変換先リストの移動先の場所から、編集対象のフラグの情報を取得
            V511s.CAbbrCollection TempDestList = destList;
            // The destination is scanned only when the start index is within the list. A start
            // past the last index, or an empty list, skips the scan and nothing is
            // copied.
            if (intStartIndex <= TempDestList.Count - 1)
            {
                // Collect, in ascending order, the indexes from intStartIndex to the end whose
                // EditFlag is Modified or Appended. Array.Resize grows the array by one element
                // per hit and creates it on the first hit, since it starts as null. Example: with
                // Count 5, start 2, and flags at indexes 2, 3 and 4 being Modified, some other
                // value and Appended, the collected indexes are {2, 4}.
                for (int intDestIndex = intStartIndex; intDestIndex <= TempDestList.Count - 1; intDestIndex++)
                {
                    // 参照するデータ
                    // 変更していないデータはスキップ
                    switch (TempDestList[intDestIndex].EditFlag)
                    {
                        case V511sCommon.CEnumDefine.EEditFlag.Modified:
                        case V511sCommon.CEnumDefine.EEditFlag.Appended:
                            Array.Resize(ref intDestEditCorrespond, intDestEditCorrespondCount + 1);
                            intDestEditCorrespond[intDestEditCorrespondCount] = intDestIndex;

                            intDestEditCorrespondCount++;
                            break;
                        default:
                            break;
                    }
                }

                // インデックスがあった場合
                if (0 < intDestEditCorrespondCount)
                {

                    // The Nth qualifying source item is written into the Nth collected destination
                    // slot. If more sources qualify than slots were collected, the extra sources
                    // are not copied.
                    foreach (V79.CAbbr source in sourceList)
                    {
                        // 編集ステータスの判定
                        V79Common.CEnumDefine.EEditFlag editFlag = source.EditFlag;

                        // 未更新データはスキップ
                        if ((editFlag == V79Common.CEnumDefine.EEditFlag.Registered) ||
                            (editFlag == V79Common.CEnumDefine.EEditFlag.Registered) ||
                            (editFlag == V79Common.CEnumDefine.EEditFlag.Edited))
                        {
                            // A source is used only if its EditFlag is Registered or Edited, its
                            // send mode is not NotRegistered, and a collected slot remains.
                            // Continuing the example, take sources A, B, C and D, all Edited or
                            // Registered, where only B has a NotRegistered send mode. A overwrites
                            // index 2, B is skipped, C overwrites index 4, D finds no slot left,
                            // and 2 is returned.
                            if (IsEnableSendMode(source) && intSourceOutIndex < intDestEditCorrespondCount)
                            {
                                // 変換先リストのアイテム
                                V511s.CAbbr dest = TempDestList[intDestEditCorrespond[intSourceOutIndex]];

                                // コンバート
                                CAbbr.ConvertItem(source, ref dest);
                                intSourceOutIndex++;
                            }
                        }
                    }

                }
            }

            // destList is not reassigned; the existing items in it are overwritten in place. The
            // result is the number of slots overwritten, which is 0 when the start index is past
            // the end, the list is empty, or no slot qualifies.
            return intSourceOutIndex;
        }

        /// <summary>
        /// 再利用対象か判定
        /// </summary>
        /// <param name="source">共通情報</param>
        /// <returns>bool</returns>
        private static bool IsEnableSendMode(V79.CAbbr source)
        {
            // Returns false when WhatIsMySendMode reports NotRegistered, and true for every other
            // send mode.
            V79Common.CEnumDefine.SendModeType type = source.WhatIsMySendMode();
            if (V79Common.CEnumDefine.SendModeType.NotRegistered == type
                || ((type >= V79Common.CEnumDefine.SendModeType.NotRegistered) && (type <= V79Common.CEnumDefine.SendModeType.NotRegistered)))
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// 指定されたオブジェクトを、指定されたCAbbr9-17オブジェクトに変換します。
        /// </summary>
        /// <param name="source">変換元のオブジェクト</param>
        /// <param name="dest">変換後のオブジェクト</param>
        public static V511s.CAbbr ConvertItem(V79.CAbbr source, ref V511s.CAbbr dest)
        {
            // When the caller passes null, a new object is created, and because dest is by ref the
            // caller's variable then points to it. Otherwise the given object is filled in place.
            // Nested objects on dest, such as SendConfiguration and FaxConfiguration with their
            // sub-objects, are written into as they stand and are not created here, and every
            // nested object read from source must be non-null or a NullReferenceException is
            // thrown.
            if (dest == null)
            {
                dest = new V511s.CAbbr();
            }
            V511s.CAbbr returnObject = dest;

            returnObject.AbbrNo = source.AbbrNo;
            returnObject.Name = source.Name;
            returnObject.SearchKey = source.SearchKey;
            returnObject.IsWellUse = source.IsWellUse;
            returnObject.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence
            returnObject.ReferLicence = new V511s.Parameter.CReferLicence();
            // ReferLicence is always replaced by a new object, and only the level is taken from
            // source; UseReferLicence and ReferGroupNo get fixed values instead of copies.
            returnObject.ReferLicence.UseReferLicence = "Level";
            returnObject.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            returnObject.ReferLicence.ReferGroupNo = "0";

            // SendConfiguration
            V511s.Parameter.CSendConfiguration destSendConf = returnObject.SendConfiguration;
            destSendConf.SendGroup = source.SendConfiguration.SendGroup;

            // NotificationMode
            V511s.Parameter.CNotificationMode destNotificationMode = destSendConf.NotificationMode;
            destNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            // EmailInfo
            V511s.Parameter.CEmailInfo destEmailInfo = destSendConf.EmailInfo;
            destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            destSendConf.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // AddressInfo
            V511s.Parameter.CAddressInfo destAddressInfo = destSendConf.AddressInfo;

            destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // Each destination mode object (FTP, SMB, box, fax, i-fax, SIP fax, IP address fax and
            // WebDAV) receives its source counterpart's values. This happens whatever SendMode
            // says, so settings for modes not in use are carried over too.
            V511s.Parameter.CFtpServerMode destFtp = destAddressInfo.FtpServerMode;
            destFtp.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFtp.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFtp.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFtp.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFtp.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFtp.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFtp.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destFtp.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            V511s.Parameter.CSmbMode destSmb = destAddressInfo.SmbMode;
            destSmb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSmb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSmb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSmb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            V511s.Parameter.CBoxMode destBox = destAddressInfo.BoxMode;
            destBox.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destBox.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            V511s.Parameter.CIPAddressFaxMode destIPAddressFax = destAddressInfo.IPAddressFaxMode;
            destIPAddressFax.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIPAddressFax.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            V511s.Parameter.CWebDavMode destWebDav = destAddressInfo.WebDavMode;
            destWebDav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destWebDav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destWebDav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destWebDav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destWebDav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destWebDav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destWebDav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            V511s.Parameter.CFaxConfiguration destFaxConf = returnObject.FaxConfiguration;

            //FaxConfiguration
            destFaxConf.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            V511s.Parameter.CFaxCommonMode destFaxCommonMode = destFaxConf.FaxCommonMode;

            //FaxCommonMode
            destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            //FaxCommonMode.CommLine
            V511s.Parameter.CCommLine destCommLine = destFaxCommonMode.CommLine;
            destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            // ECM may stay off only when the V.34 modem is also off. With IsV34ModemOFF false and
            // IsEcmOFF true from the source, IsEcmOFF becomes false; when IsV34ModemOFF is true,
            // the source's IsEcmOFF is kept.
            if (!destFaxCommonMode.IsV34ModemOFF && destFaxCommonMode.IsEcmOFF)
            {
                destFaxCommonMode.IsEcmOFF = false;
            }

            V511s.Parameter.CInOutSide destInOutSide = destFaxCommonMode.InOutSide;
            destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;

            destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            V511s.Parameter.CFaxSendMode destFaxSendMode = destFaxConf.FaxSendMode;

            //FaxSendMode
            destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            //FaxSendMode.Timer
            V511s.Parameter.CTimer destTimer = destFaxSendMode.Timer;
            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            V511s.Parameter.CTimeAccessValue destTime = destTimer.TimeAccessValue;
            destTime.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destTime.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            V511s.Parameter.CCapability destFaxCapability = destFaxConf.IfaxMode.Capability;

            //Capability
            destFaxCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            // Capability.ResolutionCapability
            V511s.Parameter.CResolutionCapability destResolution = destFaxCapability.ResolutionCapability;
            // The V79 resolution flags are strings and are turned into bools by ChengeBoolean. A
            // value that Convert.ToBoolean cannot parse, such as "1", throws a FormatException and
            // stops the whole conversion.
            destResolution.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destResolution.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destResolution.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destResolution.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destResolution.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            // Capability.PaperCapability
            V511s.Parameter.CPaperCapability destPaper = destFaxCapability.PaperCapability;
            destPaper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destPaper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destPaper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            // Capability.Compression
            V511s.Parameter.CCompression destCompress = destFaxCapability.Compression;
            destCompress.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destCompress.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destCompress.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destCompress.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // 編集フラグの変換
            returnObject.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // dest and returnObject refer to the same object, so this returns the filled instance
            // whether it was passed in or created above, with EditFlag already mapped to the V511s
            // enum.
            return dest;
        }

        /// <summary>
        /// 変換する
        /// </summary>
        /// <param name="strParam">文字列</param>
        /// <returns>パラメータ</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string maps to false, and any other text goes to Convert.ToBoolean. That
            // call accepts "True" or "False" in any letter case, returns false for null, and
            // throws a FormatException for anything else.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                return System.Convert.ToBoolean(strParam);
            }
        }

        /// <summary>
        /// 指定されたデータオブジェクトを、指定されたCAbbr9-17オブジェクトに変換します。
        /// </summary>
        /// <param name="sourceList">変換元のオブジェクト</param>
        public static V511s.CAbbrCollection Convert(V79.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, no entry is filtered out: every source entry, whatever its
            // send mode or edit flag, yields one converted entry in the same order.
            V511s.CAbbrCollection retList = new V511s.CAbbrCollection();
            foreach (V79.CAbbr source in sourceList)
            {
                retList.Add(CAbbr.Convert(source));
            }

            return retList;
        }

        /// <summary>
        /// 指定されたデータオブジェクトを、指定されたCAbbr9-17オブジェクトに変換します。
        /// </summary>
        /// <param name="source">変換元のオブジェクト</param>
        /// <returns>変換後のオブジェクト</returns>
        public static V511s.CAbbr Convert(V79.CAbbr source)
        {
            // The new entry is first filled with defaults by SetDefault(true), so any member the
            // reflection copy does not set keeps its default value.
            V511s.CAbbr ret = new V511s.CAbbr();
            // Default設定
            ret.SetDefault(true);

            // 必要なコピー
            object objWork = ret;
            // objWork is an object-typed alias of ret, passed by ref to the reflection copy. ret
            // is what gets returned, so the result reflects only changes made to that same
            // instance.
            CTransferByReflection.Transfer(source, ref objWork, CTransferByReflection.CopyMethod.FieldToProp);

            // 編集フラグの変換
            ret.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // EditFlag was assigned after the reflection copy, so the V511s value mapped by
            // CCommon.GetEditFlag replaces whatever the copy left there.
            return ret;
        }
    }
}
