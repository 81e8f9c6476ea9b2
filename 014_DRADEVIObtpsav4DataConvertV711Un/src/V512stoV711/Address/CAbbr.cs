/*
 * Converts V512s address book entries into V711 ones, either as new objects or by overwriting
 * existing V711 entries in place. CreateCollection skips entries whose send mode is None, Email or
 * NotRegistered and builds a fresh object for each remaining one through ConvertItem.
 * MoveCollection reuses the destination: it collects the positions of Appended or Modified entries
 * from a start index, writes qualifying source entries into them in order, and returns how many it
 * wrote. ConvertItem copies field by field into an object created or supplied by the caller, while
 * the Convert overloads copy by reflection and apply no send mode filter; every path maps the edit
 * flag through CCommon.GetEditFlag.
 */
#region Using

using System;

using DV711                         = DRADEVIO.bt.psa.v4.DataObjectV711;
using DV512sAddressDevice           = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address;
using DV512sCommonDevice            = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common;
using DV711AddressDevice            = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
using DV711AddressDeviceParameter   = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter;
using DV711CommonDevice             = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;

#endregion

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V512stoV711.Address
{
    public class CAbbr
    {
        #region メソッド

        /// <summary>
        /// アドレス帳コレクションの作成を行います
        /// </summary>
        /// <param name="sourceList">アドレス帳コレクション</param>
        public static DV711AddressDevice.CAbbrCollection CreateCollection(DV512sAddressDevice.CAbbrCollection sourceList)
        {
            DV711AddressDevice.CAbbrCollection list = new DV711AddressDevice.CAbbrCollection();

            foreach (DV512sAddressDevice.CAbbr obj in sourceList)
            {
                // Reset to null on every pass so ConvertItem creates a new object for each entry;
                // if it were declared outside the loop, later entries would overwrite the first
                // entry's object and the list would hold the same instance repeatedly.
                DV711AddressDevice.CAbbr destObj = null;

                //送信モードが設定されていなかったら追加しない
                if (!IsEnableSendMode(obj)) continue;

                //変換処理
                list.Add(CAbbr.ConvertItem(obj, ref destObj));
            }

            // The result keeps the source order of the entries that pass the filter and can be
            // shorter than the source or empty; a null sourceList makes the foreach throw.
            return list;
        }

        /// <summary>
        /// 編集フラグがある要素のみ配列情報を更新
        /// </summary>
        /// <param name="sourceList">アドレス帳コレクション</param>
        public static int MoveCollection(DV512sAddressDevice.CAbbrCollection sourceList,
            ref DV711AddressDevice.CAbbrCollection destList, int intStartIndex)
        {
            //変換先コレクションの編集フラグがAdd/UpDataの要素を取得
            int[] indexs = null;
            // Number of destination slots collected in indexs, which is also the current length of
            // that array.
            int intTargetCount = 0;
            // Number of slots actually overwritten; this is the return value and never exceeds
            // intTargetCount.
            int intCount = 0;
            // Same object as destList, so converting into its items changes the caller's
            // collection; destList itself is never reassigned.
            DV711AddressDevice.CAbbrCollection coll = destList;
            // Returns 0 when the start index is past the last index of the destination,
            // before any entry is looked at.
            if (intStartIndex > coll.Count - 1)
                return 0;
            // Scans from intStartIndex to the end; for example, with a start of 1, entries 1, 2
            // and 4 flagged Appended or Modified and entry 3 flagged otherwise, indexs ends as {1,
            // 2, 4} and intTargetCount as 3.
            for (int i = intStartIndex; i <= coll.Count - 1; i++)
            {
                DV711CommonDevice.CEnumDefine.EEditFlag iEditFlag = coll[i].EditFlag;

                // Only Appended and Modified destination entries become targets; every other flag
                // falls through the switch and the entry is left untouched.
                switch (iEditFlag)
                {
                    case DV711CommonDevice.CEnumDefine.EEditFlag.Appended:
                    case DV711CommonDevice.CEnumDefine.EEditFlag.Modified:
                        {
                            int[] _index = indexs;
                            // The array is rebuilt one element longer for each hit and the earlier
                            // positions copied over; Math.Min always resolves to _index.Length
                            // here, because that length equals intTargetCount before the
                            // increment.
                            indexs = new int[intTargetCount + 1]; //タグの追加分つかまないとだめなので
                            if (_index != null)
                                Array.Copy(_index, indexs, Math.Min(intTargetCount + 1, _index.Length));
                            indexs[intTargetCount] = i;
                            intTargetCount++;
                        }
                        break;
                }
            }

            //編集フラグが設定されている場合、変換先リストの配列情報を更新する
            if (intTargetCount > 0)
            {
                // Source entries are paired with the collected slots in their own order, not by
                // any key, so the first qualifying source entry lands in the first collected slot.
                foreach (DV512sAddressDevice.CAbbr obj in sourceList)
                {
                    // Stops as soon as every collected slot has been written, so extra qualifying
                    // source entries are ignored.
                    if (intCount >= intTargetCount) break;
                    DV512sCommonDevice.CEnumDefine.EEditFlag iEditFlag = obj.EditFlag;

                    // On the source side Registered also qualifies, while on the destination side
                    // only Appended and Modified do; other source flags are skipped without using
                    // a slot.
                    switch (iEditFlag)
                    {
                        case DV512sCommonDevice.CEnumDefine.EEditFlag.Registered:
                        case DV512sCommonDevice.CEnumDefine.EEditFlag.Appended:
                        case DV512sCommonDevice.CEnumDefine.EEditFlag.Modified:
                            {
                                //送信モードが設定されていなかったら追加しない
                                if (!IsEnableSendMode(obj)) continue;

                                // Each qualifying source entry takes the next collected slot; entries
                                // beyond the collected slots are not written.
                                DV711AddressDevice.CAbbr dest = coll[indexs[intCount]];

                                //変換処理
                                CAbbr.ConvertItem(obj, ref dest);

                                // Counted only after a write, so a source entry rejected by its
                                // send mode does not consume a slot; with three slots but two
                                // qualifying sources it ends at 2, and slot 4 of the example keeps
                                // its old values.
                                intCount++;
                            }
                            break;
                        default:
                            break;
                    }
                }
            }

            //更新対象件数
            return intCount;
        }

        /// <summary>
        /// 送信モードの有無の確認
        /// </summary>
        /// <param name="source">データの保存クラス</param>
        private static Boolean IsEnableSendMode(DV512sAddressDevice.CAbbr source)
        {
            // Only these three send modes reject an entry; any other value returned by
            // WhatIsMySendMode counts as enabled.
            DV512sCommonDevice.CEnumDefine.SendModeType iSendMode = source.WhatIsMySendMode();
            if ((iSendMode == DV512sCommonDevice.CEnumDefine.SendModeType.None) ||
                (iSendMode == DV512sCommonDevice.CEnumDefine.SendModeType.Email) ||
                (iSendMode == DV512sCommonDevice.CEnumDefine.SendModeType.NotRegistered))
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// 変換処理を実行します
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DV711AddressDevice.CAbbr ConvertItem(DV512sAddressDevice.CAbbr source, ref DV711AddressDevice.CAbbr dest)
        {
            // With a null dest a new object is created and handed back through the ref parameter;
            // with an existing one, as MoveCollection passes, that object is overwritten in place,
            // so any member not assigned below keeps its previous value.
            if (dest == null)
                dest = new DV711AddressDevice.CAbbr();

            DV711AddressDevice.CAbbr ret = dest;

            ret.AbbrNo                  = source.AbbrNo;
            ret.Name                    = source.Name;
            ret.SearchKey               = source.SearchKey;
            ret.IsWellUse               = source.IsWellUse;
            ret.EnableCommunicationSetting = source.EnableCommunicationSetting;

            //参照利用権限
            ret.ReferLicence                    = new DV711AddressDeviceParameter.CReferLicence();
            // The V711 licence always uses the level mode with group number "0", whatever the
            // source's mode and group; only the possible level is taken from the source.
            ret.ReferLicence.UseReferLicence    = "Level";
            ret.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            ret.ReferLicence.ReferGroupNo       = "0";  // LicenceType.Groupは使用不可

            //送信用アドレス設定
            DV711AddressDeviceParameter.CSendConfiguration sendConfigurationWk = ret.SendConfiguration;

            // SendConfiguration and the nested objects read from ret below are written into rather
            // than replaced, so they must already exist on the destination object; a null one
            // would throw a NullReferenceException at its first use.
            sendConfigurationWk.SendGroup = source.SendConfiguration.SendGroup;

            //通知メール
            DV711AddressDeviceParameter.CNotificationMode notificationModeWk = sendConfigurationWk.NotificationMode;

            notificationModeWk.IsNotification       = source.SendConfiguration.NotificationMode.IsNotification;
            notificationModeWk.EmailMode.ToInfo     = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            //件名、本文
            DV711AddressDeviceParameter.CEmailInfo emailInfoWk = sendConfigurationWk.EmailInfo;

            emailInfoWk.SubjectNo               = source.SendConfiguration.EmailInfo.SubjectNo;
            emailInfoWk.ContentsNo              = source.SendConfiguration.EmailInfo.ContentsNo;
            sendConfigurationWk.TargetAddressType = source.SendConfiguration.TargetAddressType;

            //アドレス情報
            DV711AddressDeviceParameter.CAddressInfo addressInfoWk = sendConfigurationWk.AddressInfo;

            // Settings for every transport are copied regardless of which SendMode is selected, so
            // the destination keeps the data of inactive modes as well.
            addressInfoWk.SendMode              = source.SendConfiguration.AddressInfo.SendMode;
            addressInfoWk.EmailMode.ToInfo      = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            //--- FTPモード
            DV711AddressDeviceParameter.CFtpServerMode ftpServerModeWk = addressInfoWk.FtpServerMode;

            ftpServerModeWk.User                = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            ftpServerModeWk.Password            = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            ftpServerModeWk.Folder              = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            ftpServerModeWk.Address             = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            ftpServerModeWk.PortNo              = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            ftpServerModeWk.IsProxy             = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            ftpServerModeWk.IsAnonymous         = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            ftpServerModeWk.IsPassive           = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            //--- SMBモード
            DV711AddressDeviceParameter.CSmbMode smbModeWk = addressInfoWk.SmbMode;

            smbModeWk.Host                      = source.SendConfiguration.AddressInfo.SmbMode.Host;
            smbModeWk.User                      = source.SendConfiguration.AddressInfo.SmbMode.User;
            smbModeWk.Password                  = source.SendConfiguration.AddressInfo.SmbMode.Password;
            smbModeWk.Folder                    = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            //--- BOXモード
            DV711AddressDeviceParameter.CBoxMode boxModeWk = addressInfoWk.BoxMode;

            boxModeWk.Name                      = source.SendConfiguration.AddressInfo.BoxMode.Name;
            boxModeWk.BoxID                     = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            //--- FAXモード
            addressInfoWk.FaxMode.PhoneNumber   = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            //--- IFAXモード
            addressInfoWk.IfaxMode.ToInfo       = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            //--- SIP-FAXモード
            addressInfoWk.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            //--- IP-FAXモード
            DV711AddressDeviceParameter.CIPAddressFaxMode ipAddressFaxModeWk = addressInfoWk.IPAddressFaxMode;

            ipAddressFaxModeWk.Host             = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            ipAddressFaxModeWk.PortNo           = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            //--- WebDavモード
            DV711AddressDeviceParameter.CWebDavMode webDavModeWk = addressInfoWk.WebDavMode;

            webDavModeWk.Address                = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            webDavModeWk.Folder                 = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            webDavModeWk.Password               = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            webDavModeWk.PortNo                 = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            webDavModeWk.IsProxy                = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            webDavModeWk.IsSsl                  = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            webDavModeWk.User                   = source.SendConfiguration.AddressInfo.WebDavMode.User;

            addressInfoWk.AbbrNo                = source.SendConfiguration.AddressInfo.AbbrNo;
            addressInfoWk.GroupAbbrNo           = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            addressInfoWk.SmimeSetting.AddressNo= source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            addressInfoWk.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            addressInfoWk.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            // CertSize and CertData are assigned separately, so nothing here keeps the size in
            // step with the data.
            addressInfoWk.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            addressInfoWk.SmimeData             = source.SendConfiguration.AddressInfo.SmimeData;

            //FAX詳細設定
            DV711AddressDeviceParameter.CFaxConfiguration faxConfigurationWk = ret.FaxConfiguration;
            faxConfigurationWk.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            DV711AddressDeviceParameter.CFaxCommonMode faxCommonModeWk = faxConfigurationWk.FaxCommonMode;

            faxCommonModeWk.FaxCapability       = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            DV711AddressDeviceParameter.CCommLine commLineWk = faxCommonModeWk.CommLine;

            commLineWk.IsAutoInfo               = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            commLineWk.Line                     = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            faxCommonModeWk.IsOverseas          = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            faxCommonModeWk.IsEcmOFF            = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            // Copied as is and then corrected below: when the source has both ECM and V.34 off,
            // IsV34ModemOFF becomes false so V.34 ends on; every other pair is kept unchanged.
            faxCommonModeWk.IsV34ModemOFF       = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            //ECMをON、V.34をOFFの組合せは存在しない。よってECMがOFFだった場合のみ、V.34をONにする
            if (faxCommonModeWk.IsV34ModemOFF && faxCommonModeWk.IsEcmOFF)
                faxCommonModeWk.IsV34ModemOFF = false;

            DV711AddressDeviceParameter.CInOutSide inOutSideWk = faxCommonModeWk.InOutSide;

            inOutSideWk.Enable                  = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            inOutSideWk.Side                    = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            faxCommonModeWk.NumberOfOriginal    = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            faxCommonModeWk.IsCheck             = source.FaxConfiguration.FaxCommonMode.IsCheck;

            DV711AddressDeviceParameter.CFaxSendMode faxSendModeWk = faxConfigurationWk.FaxSendMode;

            faxSendModeWk.IsQuickSend           = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            faxSendModeWk.IsPasswordSend        = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            faxSendModeWk.IsPollingSend         = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            faxSendModeWk.IsFCode               = source.FaxConfiguration.FaxSendMode.IsFCode;
            faxSendModeWk.IdSend                = source.FaxConfiguration.FaxSendMode.IdSend;

            DV711AddressDeviceParameter.CTimer timerWk = faxSendModeWk.Timer;

            // The timer flag and its hour and minute are copied separately, with no range check on
            // the time values here.
            timerWk.IsEnable                    = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            DV711AddressDeviceParameter.CTimeAccessValue timeAccessValueWk = timerWk.TimeAccessValue;

            timeAccessValueWk.Hour              = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            timeAccessValueWk.Minute            = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            faxSendModeWk.TxSUB                 = source.FaxConfiguration.FaxSendMode.TxSUB;
            faxSendModeWk.TxPWD                 = source.FaxConfiguration.FaxSendMode.TxPWD;

            DV711AddressDeviceParameter.CCapability capabilityWk = faxConfigurationWk.IfaxMode.Capability;

            capabilityWk.IfaxCapability         = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            DV711AddressDeviceParameter.CResolutionCapability resolutionCapabilityWk = capabilityWk.ResolutionCapability;

            // The V512s resolution values are strings and go through ChengeBoolean, while the
            // paper and compression flags below are assigned directly.
            resolutionCapabilityWk.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            resolutionCapabilityWk.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            resolutionCapabilityWk.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            resolutionCapabilityWk.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            resolutionCapabilityWk.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            DV711AddressDeviceParameter.CPaperCapability paperCapabilityWk = capabilityWk.PaperCapability;

            paperCapabilityWk.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            paperCapabilityWk.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            paperCapabilityWk.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            DV711AddressDeviceParameter.CCompression compressionWk = capabilityWk.Compression;

            compressionWk.IsMh                  = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            compressionWk.IsMr                  = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            compressionWk.IsMmr                 = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            compressionWk.IsJbig                = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag is translated by CCommon.GetEditFlag rather than copied, since the
            // V512s and V711 flags are different enum types.
            ret.EditFlag                        = UnityToUnity.V512stoV711.Common.CCommon.GetEditFlag(source.EditFlag);
                        
            // Returns the same object that dest now refers to, so a caller may use either the
            // return value or the ref variable.
            return dest;
        }

        /// <summary>
        /// An empty string gives false; any other text goes to Convert.ToBoolean, which accepts
        /// True or False in any letter case, returns false for null and throws FormatException for
        /// anything else, so an unexpected value stops the whole item conversion.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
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
        /// アドレス帳コレクションの変換を行います
        /// </summary>
        /// <param name="sourceList">アドレス帳コレクション</param>
        public static DV711AddressDevice.CAbbrCollection Convert(DV512sAddressDevice.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every source entry is converted, including those whose send
            // mode is None, Email or NotRegistered.
            DV711AddressDevice.CAbbrCollection list = new DV711AddressDevice.CAbbrCollection();
            
            foreach (DV512sAddressDevice.CAbbr obj in sourceList)
            {
                list.Add(CAbbr.Convert(obj));
            }
            
            return list;
        }

        /// <summary>
        /// アドレス帳情報の変換を行います
        /// </summary>
        /// <param name="source">V512sアドレス帳情報</param>
        public static DV711AddressDevice.CAbbr Convert(DV512sAddressDevice.CAbbr source)
        {
            DV711AddressDevice.CAbbr dest = new DV711AddressDevice.CAbbr();

            // Defaults are applied first so that any member the reflection copy does not fill
            // still has a value.
            dest.SetDefault(true);
            // CAbbr is a class, so copy refers to the same object as dest and the transfer fills
            // dest itself.
            object copy = dest;
            CTransferByReflection.Transfer(source, ref copy, CTransferByReflection.CopyMethod.PropToField);

            // Set after the transfer so the mapped V711 flag replaces whatever the reflection copy
            // left in EditFlag.
            dest.EditFlag = UnityToUnity.V512stoV711.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

        #endregion
    }
}
