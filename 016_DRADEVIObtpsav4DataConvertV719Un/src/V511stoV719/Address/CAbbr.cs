/*
 * Converts V511s abbreviated-address entries into the V719 model along two routes.
 * CreateCollection and MoveCollection pass each entry through IsEnableSendMode, which rejects Fax
 * and NotRegistered send modes, and then copy it field by field with ConvertItem. CreateCollection
 * appends the converted entries to a new list. MoveCollection instead overwrites existing Appended
 * or Modified slots of a destination list, starting from a given index, and stops when those slots
 * run out. The Convert overloads keep every entry and copy it by reflection over defaults. Every
 * route finishes by mapping EditFlag through Common.CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V511stoV719.Address
{
    /// <summary>
    /// 短縮先データ変換クラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 短縮先データを変換する
        /// </summary>
        /// <param name="sourceList">コンバート元</param>
        /// <returns>短縮先データ</returns>
        public static DataObjectV719.Device.Address.CAbbrCollection CreateCollection(DataObjectV511s.Device.Address.CAbbrCollection sourceList)
        {
            // The result holds only entries that pass IsEnableSendMode, so it can be shorter than
            // the source. For example, 10 entries of which 3 are Fax give 7.
            DataObjectV719.Device.Address.CAbbrCollection destList = new DataObjectV719.Device.Address.CAbbrCollection();

            foreach (DataObjectV511s.Device.Address.CAbbr source in sourceList)
            {
                // dest is reset to null on each pass, so ConvertItem allocates a new V719 object
                // for each entry instead of overwriting the previous one.
                DataObjectV719.Device.Address.CAbbr dest = null;
                if(IsEnableSendMode(source))
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }
            return destList;
        }

        /// <summary>
        /// 短縮先データ移行
        /// </summary>
        /// <param name="sourceList">コンバート元</param>
        /// <param name="destList">移行先</param>
        /// <param name="intStartIndex">コンバート開始index</param>
        /// <returns>処理件数</returns>
        public static int MoveCollection(DataObjectV511s.Device.Address.CAbbrCollection sourceList, ref DataObjectV719.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // [手順]：宛先リストのEditflag=Add、Updateのindexを取得(→targetIndex)
            int[] targetIndex = null;
            int targetCount = 0;
            int ret = 0;

            // addressList refers to the same list object as destList. Items are changed in place,
            // and the ref parameter itself is never reassigned.
            DataObjectV719.Device.Address.CAbbrCollection addressList = destList;
            // The scan runs only when the start index is within the list. For example, with
            // Count 5 and a start of 3, items 3 and 4 are checked.
            if (intStartIndex <= addressList.Count - 1)
            {
                for (int i = intStartIndex; i <= addressList.Count - 1; i++)
                {
                    var editFlag = addressList[i].EditFlag;
                    // Only Appended or Modified destination items count as writable slots; items
                    // with other flags are never overwritten.
                    if (editFlag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended || editFlag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        // The index array grows by one on each hit: the old array is kept, a new
                        // array one longer is made, the old indexes are copied, and the new one is
                        // stored last. For example, slots at 3 and 5 give {3}, then {3,5}.
                        int[] temp = targetIndex;
                        targetIndex = new int[targetCount + 1];
                        if (temp != null)
                        {
                            Array.Copy(temp, targetIndex, Math.Min(targetCount + 1, temp.Length));
                        }
                        targetIndex[targetCount] = i;
                        targetCount++;
                    }
                }
                // [手順]2：sourceリストで、Addの件数分、targetIndexのインデックスの場所にデータ移行
                if (targetCount > 0)
                {
                    foreach (DataObjectV511s.Device.Address.CAbbr source in sourceList)
                    {
                        var editFlag = source.EditFlag;
                        // A source entry fills a slot only if its flag is Registered, Appended or
                        // Modified and its send mode is enabled. Other entries use up no slot.
                        if (editFlag == DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered ||
                            editFlag == DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended ||
                            editFlag == DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified)
                        {
                            if(IsEnableSendMode(source))
                            {
                                // Filling stops once every slot is used, and further eligible
                                // sources are ignored. For example, 2 slots and 5 eligible sources
                                // write the first two and return 2.
                                if (ret >= targetCount)
                                {
                                    break;
                                }
                                // target is non-null, so ConvertItem writes into the existing list
                                // item instead of creating a new one. The list sees the changes
                                // without any reassignment.
                                var target = addressList[targetIndex[ret]];
                                ConvertItem(source, ref target);
                                // ret counts the entries written so far and also serves as the
                                // next position in targetIndex.
                                ret++;

                            }
                        }
                    }
                }
            }
            // Returns 0 when the start index is not within the list or no Add/Update slot
            // exists.
            return ret;
        }

        //送信先モード利用可能
        private static bool IsEnableSendMode(DataObjectV511s.Device.Address.CAbbr source)
        {
            // The mode is derived from the entry by WhatIsMySendMode. Only Fax and NotRegistered
            // are rejected, and every other mode is accepted.
            DataObjectV511s.Device.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();
            if (sendMode == DataObjectV511s.Device.Common.CEnumDefine.SendModeType.Fax ||
                sendMode == DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                sendMode == DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// 短縮先データをExternalに変換する
        /// </summary>
        /// <param name="source">コンバート元</param>
        /// <param name="dest">コンバート後（この型で処理中断することはない）</param>
        /// <returns>短縮先データ</returns>
        public static DataObjectV719.Device.Address.CAbbr ConvertItem(DataObjectV511s.Device.Address.CAbbr source, ref DataObjectV719.Device.Address.CAbbr dest)
        {
            // A null dest is replaced by a new object, which reaches the caller through the ref. A
            // non-null dest is overwritten in place, and MoveCollection relies on that.
            if (dest == null)
            {
                dest = new DataObjectV719.Device.Address.CAbbr();
            }
            #region [設定情報]
            DataObjectV719.Device.Address.CAbbr addr_V719 = dest;
            addr_V719.AbbrNo = source.AbbrNo;
            addr_V719.Name = source.Name;
            addr_V719.SearchKey = source.SearchKey;
            addr_V719.IsWellUse = source.IsWellUse;
            addr_V719.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is always replaced: UseReferLicence and ReferGroupNo get fixed values,
            // and only ReferPossibleLevel comes from the source.
            addr_V719.ReferLicence = new DataObjectV719.Device.Address.Parameter.CReferLicence();
            addr_V719.ReferLicence.UseReferLicence = "Level";
            addr_V719.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            addr_V719.ReferLicence.ReferGroupNo = "0";
            #endregion
            #region [SendConfiguration]
            // SendConfiguration and the nested objects below it are read from dest and written
            // through without being created, so they must already exist on dest.
            DataObjectV719.Device.Address.Parameter.CSendConfiguration sendCongif = addr_V719.SendConfiguration;
            sendCongif.SendGroup = source.SendConfiguration.SendGroup;
            #region [NotificationMode]
            var noti_V719 = sendCongif.NotificationMode;
            noti_V719.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            noti_V719.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            var emailinfo_V719 = sendCongif.EmailInfo;
            emailinfo_V719.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            emailinfo_V719.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            #endregion
            #region [AddressInfo]
            sendCongif.TargetAddressType = source.SendConfiguration.TargetAddressType;
            var add_info = sendCongif.AddressInfo;
            add_info.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            add_info.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            var ftp_V719 = add_info.FtpServerMode;
            ftp_V719.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            ftp_V719.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            ftp_V719.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            ftp_V719.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            ftp_V719.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            ftp_V719.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            ftp_V719.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            ftp_V719.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            var smb_V719 = add_info.SmbMode;
            smb_V719.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            smb_V719.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            smb_V719.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            smb_V719.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            var box_V719 = add_info.BoxMode;
            box_V719.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            box_V719.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            add_info.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            add_info.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            add_info.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            var ip_V719 = add_info.IPAddressFaxMode;
            ip_V719.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            ip_V719.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            var dav_V719 = add_info.WebDavMode;
            dav_V719.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            dav_V719.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dav_V719.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dav_V719.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dav_V719.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dav_V719.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dav_V719.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            add_info.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            add_info.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            #endregion
            #region [SingMimeSetting]
            var smime_V719 = add_info.SmimeSetting;
            smime_V719.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            smime_V719.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            smime_V719.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            smime_V719.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            #endregion
            add_info.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            #endregion
            #region [FaxConfiguration]
            DataObjectV719.Device.Address.Parameter.CFaxConfiguration faxConfig = addr_V719.FaxConfiguration;
            faxConfig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            #region [FaxCommonMode]
            var faxCommon = faxConfig.FaxCommonMode;
            faxCommon.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            #region CommLine
            var comLine = faxCommon.CommLine;
            comLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            comLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            #endregion
            faxCommon.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            faxCommon.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            faxCommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            //V719 で、DataObjectV77 以下は、ECM と V34 のどちらかを OFF にしていたとしても戻す必要はない。
            //よって、IsEcmOFF と IsV34ModemOFF のどちらもOFF になった場合（DataObjectV77 以下の問題）を防止する。
            if (faxCommon.IsV34ModemOFF && faxCommon.IsEcmOFF)
            {
                // When both flags were copied as true, only V34 is switched back on. ECM off with
                // V34 off becomes ECM off with V34 on, and a single true flag passes through
                // unchanged.
                faxCommon.IsV34ModemOFF = false;
            }


            #region InOutSide
            var inOut = faxCommon.InOutSide;
            inOut.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            inOut.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            #endregion
            faxCommon.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            faxCommon.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;


            #endregion
            #region [FaxSendMode]
            var faxSend = faxConfig.FaxSendMode;
            faxSend.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            faxSend.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            faxSend.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            faxSend.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            faxSend.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            #region Timer
            var time = faxSend.Timer;
            time.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            var hmTime_V719 = time.TimeAccessValue;
            hmTime_V719.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            hmTime_V719.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            #endregion
            faxSend.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            faxSend.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            #endregion
            #region [IfaxMode]

            #region Capability
            var cap_V719 = faxConfig.IfaxMode.Capability;
            cap_V719.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            #region ResolutionCapability
            var res_V719 = cap_V719.ResolutionCapability;
            // The source resolution values are strings, so each one goes through ChengeBoolean;
            // text that is neither empty nor a boolean makes the conversion throw.
            res_V719.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            res_V719.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            res_V719.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            res_V719.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            res_V719.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            #endregion
            #region PaperCapability
            var paper_V719 = cap_V719.PaperCapability;
            paper_V719.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            paper_V719.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            paper_V719.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            #endregion
            #region Compression
            var comp_V719 = cap_V719.Compression;
            comp_V719.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            comp_V719.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            comp_V719.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            comp_V719.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            #endregion
            #endregion

            #endregion
            #endregion

            // EditFlag is set last, mapped from the V511s enum by GetEditFlag.
            addr_V719.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
        /// <summary>
        /// 文字列を真偽値に変換する
        /// </summary>
        /// <param name="strParam">真偽値に変換する文字列</param>
        /// <returns>真偽値</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string gives false. Any other text goes to Convert.ToBoolean, which returns
            // false for null, accepts "True" or "False" in any letter case, and throws
            // FormatException for anything else.
            if (strParam == "") return false;

            return System.Convert.ToBoolean(strParam);
        }


        /// <summary>
        /// DataObjectV511s->DataObjectV719への変換を行う
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV719.Device.Address.CAbbrCollection Convert(DataObjectV511s.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this overload applies no send-mode filter, so the result
            // has one entry per source entry, Fax entries included.
            DataObjectV719.Device.Address.CAbbrCollection destList = new DataObjectV719.Device.Address.CAbbrCollection();

            foreach (DataObjectV511s.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// DataObjectV511stoV719のCAbbr用Convert
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV719.Device.Address.CAbbr Convert(DataObjectV511s.Device.Address.CAbbr source)
        {
            // Defaults are applied before the reflection copy, so any member the transfer leaves
            // alone keeps the value SetDefault gave it.
            var ret = new DataObjectV719.Device.Address.CAbbr();
            ret.SetDefault(true);
            // Transfer takes its target as a ref object, hence this object-typed alias of ret.
            object dest = ret;

            CTransferByReflection.Transfer(source, ref dest, CTransferByReflection.CopyMethod.PropToField);

            // EditFlag is reassigned after the reflection copy, so it always comes from the
            // GetEditFlag mapping and not from whatever the copy wrote.
            ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return ret;
        }
    }
}
