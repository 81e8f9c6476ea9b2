/*
 * Converts single-destination address book entries from the older object model to the newer one,
 * in three ways. CreateCollection builds a fresh list: it drops entries that IsEnableSendMode
 * rejects and maps each kept entry field by field through ConvertItem. MoveCollection writes
 * converted source entries into existing Appended or Modified slots of a destination list,
 * starting at a given index. Convert copies every entry, with no filtering, by reflection after
 * defaults are applied. Every path finishes by mapping the edit flag through CCommon.GetEditFlag.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V61toV727.Common;
using DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;


namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V61toV727.Address
{
    /// <summary>單件型宛先</summary>
    public class CAbbr
    {
        /// <summary>隨時型宛先的Collection轉換</summary>
        /// <param name="sourceList">轉換來源(V61.Device.Address)</param>
        /// <returns>轉換対象(V727.Device.Address)</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbrCollection list =
                new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbrCollection();
            // Kept entries are appended in source order, and rejected entries leave no gap. The
            // result can therefore be shorter than the source, and its indices need not match the
            // source positions.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbr item in sourceList)
            {
                // A null destination makes ConvertItem allocate a new object. ConvertItem returns
                // that object, and it is what gets added to the list.
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr destItem = null;
                // IFAX(Type:2)宛先かどうかの確認
                if (IsEnableSendMode(item))
                {
                    list.Add(ConvertItem(item, ref destItem));
                }
            }
            return list;
        }
        /// <summary>Collectionまとめて転送</summary>
        /// <param name="sourceList">転送元</param>
        /// <param name="destList">転送先(追加していく。)</param>
        /// <param name="intStartIndex">差分対象のIndex転送先の中検索開始番号(新規追加された場合、そのまま、オーバーだったら転送先の最大数）</param>
        /// <returns>転送数</returns>
        public static int MoveCollection(
            DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbrCollection sourceList
            , ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbrCollection destList
            , int intStartIndex)
        {
            // iSorData holds the destination indices that may be overwritten, in ascending order.
            // iS counts them, and iC counts the slots filled so far, which is also the return
            // value.
            int[] iSorData = null;
            int iS = 0;
            int iC = 0;
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbrCollection destItems = destList;
            // When intStartIndex is beyond the last index, nothing is scanned and the method
            // returns 0. For example, with Count 5 and a start of 5, no slot is scanned.
            if (intStartIndex <= destItems.Count - 1)
            {
                // Only Appended or Modified destination slots are collected; slots with any other
                // flag are left untouched. Example: with Count 6, a start of 2, and Appended items
                // at 3 and 5, iSorData becomes {3, 5} and iS is 2.
                for (int i = intStartIndex; i <= destItems.Count - 1; i++)
                {
                    switch (destItems[i].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // The array grows by one element per hit: the old contents are copied
                            // into a new array of length iS + 1. The Math.Min always yields iS,
                            // because the old array holds exactly iS elements.
                            int[] _iSorData = iSorData;
                            iSorData = new int[iS + 1];
                            if (_iSorData != null)
                            {
                                Array.Copy(_iSorData, iSorData, Math.Min((iS + 1), _iSorData.Length));
                            }
                            iSorData[iS] = (i);
                            iS++;
                            break;
                        default:
                            break;
                    }
                }
                // With no eligible slot, the source is never read and 0 is returned.
                if (iS > 0)
                {
                    // Accepted source entries fill the slots in order, so the nth accepted entry
                    // goes to the nth collected index. Continuing the example, take four source
                    // entries: Registered, one with another flag, an IFAX entry flagged Appended,
                    // and Modified. The first goes to index 3, the second is skipped by the
                    // switch, the third is skipped by IsEnableSendMode, the fourth goes to index
                    // 5, and 2 is returned.
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbr item in sourceList)
                    {
                        // Reading stops as soon as every collected slot is filled. Any further
                        // accepted source entries are not written anywhere.
                        if (iC >= iS) break;
                        // Unlike the destination scan, Registered entries are accepted here as
                        // well.
                        switch (item.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified:
                                if (IsEnableSendMode(item))
                                {
                                    // The loop stops once every collected slot is filled, so iC
                                    // stays within iSorData.
                                    DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr destItem = destList[iSorData[iC]];
                                    // destItem is not null, so ConvertItem writes into the
                                    // existing object held by the list rather than replacing it.
                                    // The list keeps the same references.
                                    ConvertItem(item, ref destItem);
                                    iC++;
                                }
                                break;
                            default:
                                break;
                        }
                    }
                }
            }

            // The count is at most the number of collected slots. It is smaller when the source
            // runs out of accepted entries first.
            return iC;
        }
        /// <summary>
        /// IFAX(Type2)・WebDAV宛先かどうかの確認
        /// </summary>
        /// <param name="source">
        /// チェック対象
        /// </param>
        /// <returns>
        /// 送信可能な場合 true
        /// IFAX(Type2)・WebDAV宛先の場合 false
        /// </returns>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbr source)
        {
            // The send mode is computed by the source object itself. Only the IFAX and WebDAV
            // modes are rejected; every other mode counts as sendable.
            DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.SendModeType sendModeType
                = source.WhatIsMySendMode();

            if(sendModeType == CEnumDefine.SendModeType.Ifax
                || sendModeType == CEnumDefine.SendModeType.WebDav
                || sendModeType == CEnumDefine.SendModeType.WebDav)
            {
                return false;
            }
            else
            {
                return true;
            }

        }
        /// <summary>単品型宛先一件の転送</summary>
        /// <param name="source">転送元</param>
        /// <param name="dest">転送先(参照)</param>
        /// <returns>転送先(参照)</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr dest)
        {
            // When the caller passes null, the new object is stored back through ref. The caller's
            // variable and the return value then refer to the same new object.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr();
            }
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr v727Dest = dest;
            v727Dest.AbbrNo = source.AbbrNo;
            v727Dest.Name = source.Name;
            v727Dest.SearchKey = source.SearchKey;
            v727Dest.IsWellUse = source.IsWellUse;

            // 通信設定からの情報変換
            v727Dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is replaced by a new object rather than filled in, so any values a
            // reused destination already held are dropped. Only the level comes from the source,
            // and the group number gets a fixed value.
            v727Dest.ReferLicence = new CReferLicence();
            //V61は旧ドキュメント設定依存、V727はLevel依存、Level依存に切り替える
            v727Dest.ReferLicence.UseReferLicence = CReferLicence.ComUseReferLicenceLevel;
            v727Dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            v727Dest.ReferLicence.ReferGroupNo = "0";

            // SendConfiguration
            CSendConfiguration SendConfVeo = v727Dest.SendConfiguration;

            // From here on, nested parts such as SendConfiguration, AddressInfo and
            // FaxConfiguration are not created. Values are written into the objects the
            // destination already holds, so those parts must be non-null in every destination
            // passed in.
            SendConfVeo.SendGroup = source.SendConfiguration.SendGroup;

            // WellKnones通知
            CNotificationMode NotificationsVeo = SendConfVeo.NotificationMode;
            NotificationsVeo.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            NotificationsVeo.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            // Email
            CEmailInfo EmailInfo = SendConfVeo.EmailInfo;
            EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            // 送信先の種類
            SendConfVeo.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // 送信情報
            CAddressInfo AddressInfoV727 = SendConfVeo.AddressInfo;
            // 送信モード
            AddressInfoV727.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            // Email
            AddressInfoV727.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // FTP
            CFtpServerMode v727FtpServerMode = AddressInfoV727.FtpServerMode;
            v727FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            v727FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            v727FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            v727FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            v727FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            v727FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            v727FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            v727FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // SMB
            CSmbMode v727SmbMode = AddressInfoV727.SmbMode;
            v727SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            v727SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            v727SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            v727SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            // Box
            CBoxMode v727BoxMode = AddressInfoV727.BoxMode;
            v727BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            v727BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            // FAX
            AddressInfoV727.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            // IFAX
            AddressInfoV727.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            // SIP FAX
            AddressInfoV727.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            // IP Address FAX
            CIPAddressFaxMode v727IpAddressFaxMode = AddressInfoV727.IPAddressFaxMode;
            v727IpAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            v727IpAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // WebDAV
            CWebDavMode v727WebDavMode = AddressInfoV727.WebDavMode;
            v727WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            v727WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            v727WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            v727WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            v727WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            v727WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            v727WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // アドレス帳
            // 情報共通
            AddressInfoV727.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            // Address and group numbers inside AddressInfo are copied as they are. ConvertItem
            // does not renumber them to match any position in a destination list.
            AddressInfoV727.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            AddressInfoV727.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            AddressInfoV727.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            AddressInfoV727.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            AddressInfoV727.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            // S/MIME暗号化用公開鍵証明書送信情報
            AddressInfoV727.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // FAXConfig
            // NetworkFaxMode
            CFaxConfiguration FaxConfigurationV727 = v727Dest.FaxConfiguration;
            // The FAX configuration is copied into existing nested objects in the same way. The
            // timer's hour and minute are copied as separate values, with no range check.
            FaxConfigurationV727.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            // FaxCommonMode
            CFaxCommonMode FaxConCommonModeV727 = FaxConfigurationV727.FaxCommonMode;
            FaxConCommonModeV727.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            // CommLine
            CCommLine Commln = FaxConCommonModeV727.CommLine;
            Commln.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            Commln.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            FaxConCommonModeV727.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            FaxConCommonModeV727.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            FaxConCommonModeV727.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            // InOutSide
            CInOutSide InOut = FaxConCommonModeV727.InOutSide;
            InOut.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            InOut.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            FaxConCommonModeV727.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            FaxConCommonModeV727.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            // FaxSend
            CFaxSendMode FaxConSendModeV727 = FaxConfigurationV727.FaxSendMode;
            FaxConSendModeV727.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            FaxConSendModeV727.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            FaxConSendModeV727.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            FaxConSendModeV727.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            FaxConSendModeV727.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            // Timer
            CTimer timer = FaxConSendModeV727.Timer;
            timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            // TimeAccessValue
            CTimeAccessValue FaxConSenTime = timer.TimeAccessValue;
            FaxConSenTime.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            FaxConSenTime.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            FaxConSendModeV727.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            FaxConSendModeV727.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // IFAXMode
            // Capability
            CCapability CapabilityFaxConIf = FaxConfigurationV727.IfaxMode.Capability;
            CapabilityFaxConIf.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            // ResolutionCapability
            CResolutionCapability ResolCapFaxConIf = CapabilityFaxConIf.ResolutionCapability;
            // Only the resolution flags pass through ChengeBoolean, because their source values
            // are text while the destination fields are bool. The paper and compression flags
            // below are copied as they stand.
            ResolCapFaxConIf.IsResol200_100 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            ResolCapFaxConIf.IsResol200_200 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            ResolCapFaxConIf.IsResol300_300 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            ResolCapFaxConIf.IsResol400_400 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            ResolCapFaxConIf.IsResol600_600 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            // PaperCapability
            CPaperCapability PaperCapFaxCon = CapabilityFaxConIf.PaperCapability;
            PaperCapFaxCon.IsFaxOriginalWidth1 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            PaperCapFaxCon.IsFaxOriginalWidth2 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            PaperCapFaxCon.IsFaxOriginalWidth3 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            // Compression
            CCompression CompressFaxCon = CapabilityFaxConIf.Compression;
            CompressFaxCon.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            CompressFaxCon.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            CompressFaxCon.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            CompressFaxCon.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // その他
            v727Dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // The returned object is the same instance as dest, so a caller may use either one.
            return dest;
        }
        /// <summary>
        /// trueが返されるのを防止（V61で・"False" ⇒ true）
        /// </summary>
        /// <param name="strParam">入力（"False"か空白）</param>
        /// <returns>true か　false（未入力時）</returns> 
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string yields false instead of reaching Convert.ToBoolean, which throws
            // FormatException for it. Other text is parsed, so "True" or "False" in any letter
            // case gives the matching value and any other text throws. A null string reaches
            // Convert.ToBoolean, which returns false for null.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                return System.Convert.ToBoolean(strParam);
            }
        }
        /// <summary>単品型宛先のコレクションでの変換</summary>
        /// <param name="sourceList">変換元のコレクション</param>
        /// <returns>変換先のコレクション</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbrCollection list =
                new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbrCollection();
            // Unlike CreateCollection, this filters out no entry. The result has one entry per
            // source entry, in the same order.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbr item in sourceList)
            {
                list.Add(Convert(item));
            }

            return list;
        }
        /// <summary>
        /// 単品型宛先のコンバート
        /// </summary>
        /// <param name="source">コンバート元</param>
        /// <returns>コンバート先</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr ret =
                new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr();
            // Defaults are applied first, so any field the reflection copy does not set keeps its
            // default value.
            ret.SetDefault(true);
            // The ref parameter needs a variable of type object, so the new entry is passed
            // through this object-typed local. The method then carries on with ret.
            object set = (object)ret;
            CTransferByReflection.Transfer(source, ref set, CTransferByReflection.CopyMethod.PropToField);
            // The edit flag is assigned after the copy, so the mapped value replaces anything the
            // copy wrote to that field.
            ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return ret;
        }
    }
}
