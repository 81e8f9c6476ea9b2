/*
 * Converts V41 address-book entries (abbreviations) into V719 entries. CreateCollection and
 * MoveCollection skip entries whose send mode is unregistered or fax. Both build through
 * ConvertItem, a field-by-field copy that fills a destination entry and its existing nested
 * parameter objects. MoveCollection does not append: it overwrites destination entries flagged
 * Appended or Modified, from a start index on, in order. The Convert overloads take a
 * reflection-based route, copying every entry with no send-mode filter.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;
using V41 = DRADEVIO.bt.psa.v4.DataObjectV41;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V41toV719.Address
{
    /// <summary>
    /// アドレス帳クラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// アドレス帳コレクション
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static V719.Device.Address.CAbbrCollection CreateCollection(V41.Device.Address.CAbbrCollection sourceList)
        {
            // A null sourceList throws in the foreach; an empty one yields an empty collection.
            V719.Device.Address.CAbbrCollection destList = new V719.Device.Address.CAbbrCollection();
            foreach (V41.Device.Address.CAbbr source in sourceList)
            {
                // The destination is reset to null for each entry so ConvertItem creates a
                // separate V719 object every time instead of reusing the last one.
                V719.Device.Address.CAbbr dest = null;
                if (IsEnableSendMode(source) == true)
                {
                    // Entries that fail the send-mode check are dropped, so the result can be
                    // shorter than the source and positions do not line up.
                    destList.Add(ConvertItem(source, ref dest));
                }
            }
            return destList;
        }
        #region ◆コレクション抽出
        /// <summary>
        /// moveCollection
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <returns></returns>
        public static int MoveCollection(V41.Device.Address.CAbbrCollection sourceList, ref V719.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            //配列を宣言
            int[] arrEditFlagIndex = null;
            //全件カウント
            int intEditFlagCnt = 0;
            // Counts the source entries actually written; this is also the method's return value.
            int intCnt = 0;

            //該当インデックス番号の抽出  
            V719.Device.Address.CAbbrCollection newDestlist = destList;
            // Nothing is transferred unless at least one destination entry lies at or after the
            // start index; for example, with 5 entries a start index of 5 fails the check and 0 is
            // returned.
            if (intStartIndex <= newDestlist.Count - 1)
            {

                //変更ステータスフラグが「新規」と「更新」の配列番号を格納する
                for (int intIndex = intStartIndex; intIndex <= newDestlist.Count - 1; intIndex++)
                {
                    // Only Appended and Modified destination slots are targets; slots with any
                    // other flag are never overwritten. For example, flags [Registered, Appended,
                    // Registered, Modified] with start index 1 collect the indexes {1, 3}.
                    switch (newDestlist[intIndex].EditFlag)
                    {
                        case V719.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case V719.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // The index array grows by one on each match. The old array is kept, a
                            // new one a slot longer is allocated, and the old contents are copied
                            // back. Math.Min always picks the old length, since it equals
                            // intEditFlagCnt.
                            int[] strBakCulInfo = arrEditFlagIndex;
                            arrEditFlagIndex = new int[intEditFlagCnt + 1];
                            //退避配列を現ステータスインデックスに戻す
                            if (strBakCulInfo != null)
                                Array.Copy(strBakCulInfo, arrEditFlagIndex, Math.Min(intEditFlagCnt + 1, strBakCulInfo.Length));
                            // The new destination index goes into the last slot, after which the
                            // count is advanced so it matches the array length again.
                            arrEditFlagIndex[intEditFlagCnt] = intIndex;
                            intEditFlagCnt++;
                            break;
                        default:
                            // 現在位置を処理する必要なし
                            break;
                    }
                }

                //変更ステータスフラグが「新規」と「更新」の配列番号を基準にし転送する
                if (intEditFlagCnt > 0)
                {
                    // The Nth source entry that is enabled and flagged None, New or Updated is
                    // written over the Nth collected destination index; entries beyond the
                    // collected indexes are not written.
                    foreach (V41.Device.Address.CAbbr source in sourceList)
                    {
                        // Source entries with an edit flag other than Registered, Appended or
                        // Modified are skipped and do not use up a destination slot.
                        switch (source.EditFlag)
                        {
                            case V41.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case V41.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case V41.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // The intCnt limit stops the loop from reading past the collected
                                // indexes when more source entries qualify than there are target
                                // slots. Disabled entries use up no slot either.
                                if (IsEnableSendMode(source) == true && intCnt < intEditFlagCnt)
                                {
                                    // The existing destination object is passed in, so ConvertItem
                                    // overwrites it in place rather than replacing the collection
                                    // element.
                                    V719.Device.Address.CAbbr dest = newDestlist[arrEditFlagIndex[intCnt]];
                                    ConvertItem(source, ref dest);
                                    intCnt++;
                                }
                                break;
                            default:
                                break;
                        }
                    }

                }

            }
            else
            {
                //処理無し
            }
            // Returns 0 when the start index is past the end or no slot matched; otherwise it is
            // at most the number of collected slots.
            return intCnt;
        }
        #endregion
        /// <summary>
        /// 機能対象外のアドレス帳は除外する
        /// </summary>
        /// <param name="source"></param>
        /// <returns>機能対象外のアドレス帳ならFalse</returns>
        private static bool IsEnableSendMode(V41.Device.Address.CAbbr source)
        {
            // The send mode comes from the source entry itself. Only NotRegistered and Fax are
            // rejected, and every other mode counts as enabled.
            V41.Device.Common.CEnumDefine.SendModeType checkSendMode = source.WhatIsMySendMode();
            if (checkSendMode == V41.Device.Common.CEnumDefine.SendModeType.NotRegistered)
                return false;
            else if (checkSendMode == V41.Device.Common.CEnumDefine.SendModeType.Fax)
                return false;
            else if (checkSendMode == V41.Device.Common.CEnumDefine.SendModeType.NotRegistered)
                return false;
            return true;
        }

        /// <summary>
        /// アドレス帳
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static V719.Device.Address.CAbbr ConvertItem(V41.Device.Address.CAbbr source, ref V719.Device.Address.CAbbr dest)
        {

            // With a null destination a new entry is created and handed back through the ref
            // argument. With an existing one, that object is filled in place, which MoveCollection
            // relies on.
            if (dest == null)
            {
                dest = new V719.Device.Address.CAbbr();
            }
            V719.Device.Address.CAbbr n = dest;

            // The top-level scalar values are copied as they stand, with no conversion.
            n.AbbrNo = source.AbbrNo;
            n.Name = source.Name;
            n.SearchKey = source.SearchKey;
            n.IsWellUse = source.IsWellUse;
            n.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // The refer-licence block is always replaced rather than copied. Usage is fixed to
            // "Level" and the group number to "0", and only the permitted level comes from the
            // source.
            n.ReferLicence = new V719.Device.Address.Parameter.CReferLicence();
            n.ReferLicence.UseReferLicence = "Level";
            n.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            n.ReferLicence.ReferGroupNo = "0";

            // From here on the values are written into nested objects already held by the
            // destination, none of which are created here. Each must exist on dest, and the
            // matching source path must be non-null, or a NullReferenceException is thrown.
            V719.Device.Address.Parameter.CSendConfiguration _sendconfiguration = n.SendConfiguration;
            _sendconfiguration.SendGroup
                = source.SendConfiguration.SendGroup;
            // The notification mode and email info are both reached through the same
            // send-configuration object taken above.
            V719.Device.Address.Parameter.CNotificationMode _notificationmode = _sendconfiguration.NotificationMode;
            _notificationmode.IsNotification
                = source.SendConfiguration.NotificationMode.IsNotification;
            _notificationmode.EmailMode.ToInfo
                = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            V719.Device.Address.Parameter.CEmailInfo _emailinfo = _sendconfiguration.EmailInfo;
            _emailinfo.SubjectNo
                = source.SendConfiguration.EmailInfo.SubjectNo;
            _emailinfo.ContentsNo
                = source.SendConfiguration.EmailInfo.ContentsNo;
            _sendconfiguration.TargetAddressType
                = source.SendConfiguration.TargetAddressType;
            // Each transport-specific block (FTP, SMB, box, fax, IP fax, WebDAV, S/MIME) is
            // copied, whatever the entry's send mode.
            V719.Device.Address.Parameter.CAddressInfo _addressinfo = _sendconfiguration.AddressInfo;
            _addressinfo.SendMode
                = source.SendConfiguration.AddressInfo.SendMode;
            _addressinfo.EmailMode.ToInfo
                = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            V719.Device.Address.Parameter.CFtpServerMode _ftpservermode = _addressinfo.FtpServerMode;
            _ftpservermode.User
                = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            _ftpservermode.Password
                = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            _ftpservermode.Folder
                = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            _ftpservermode.Address
                = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            _ftpservermode.PortNo
                = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            _ftpservermode.IsProxy
                = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            _ftpservermode.IsAnonymous
                = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            _ftpservermode.IsPassive
                = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            V719.Device.Address.Parameter.CSmbMode _smbmode = _addressinfo.SmbMode;
            _smbmode.Host
                = source.SendConfiguration.AddressInfo.SmbMode.Host;
            _smbmode.User
                = source.SendConfiguration.AddressInfo.SmbMode.User;
            _smbmode.Password
                = source.SendConfiguration.AddressInfo.SmbMode.Password;
            _smbmode.Folder
                = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            V719.Device.Address.Parameter.CBoxMode _boxmode = _addressinfo.BoxMode;
            _boxmode.Name
                = source.SendConfiguration.AddressInfo.BoxMode.Name;
            _boxmode.BoxID
                = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            _addressinfo.FaxMode.PhoneNumber
                = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            _addressinfo.IfaxMode.ToInfo
                = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            _addressinfo.SipFaxMode.PhoneNumber
                = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            V719.Device.Address.Parameter.CIPAddressFaxMode _ipaddressfaxmode = _addressinfo.IPAddressFaxMode;
            _ipaddressfaxmode.Host
                = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            _ipaddressfaxmode.PortNo
                = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            V719.Device.Address.Parameter.CWebDavMode _webdavmode = _addressinfo.WebDavMode;
            _webdavmode.Address
                = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            _webdavmode.Folder
                = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            _webdavmode.IsProxy
                = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            _webdavmode.IsSsl
                = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            _webdavmode.Password
                = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            _webdavmode.PortNo
                = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            _webdavmode.User
                = source.SendConfiguration.AddressInfo.WebDavMode.User;
            _addressinfo.AbbrNo
                = source.SendConfiguration.AddressInfo.AbbrNo;
            _addressinfo.GroupAbbrNo
                = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            _addressinfo.SmimeSetting.AddressNo
                = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            _addressinfo.SmimeSetting.AddressType
                = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            _addressinfo.SmimeSetting.CertSize
                = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            _addressinfo.SmimeSetting.CertData
                = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            _addressinfo.SmimeData
                = source.SendConfiguration.AddressInfo.SmimeData;

            // The fax configuration is filled the same way, through the destination's existing
            // nested objects.
            V719.Device.Address.Parameter.CFaxConfiguration _faxconfiguration = n.FaxConfiguration;
            _faxconfiguration.NetworkFaxMode.Model
                = source.FaxConfiguration.NetworkFaxMode.Model;
            V719.Device.Address.Parameter.CFaxCommonMode _faxcommonmode = _faxconfiguration.FaxCommonMode;
            _faxcommonmode.FaxCapability
                = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            V719.Device.Address.Parameter.CCommLine _commline = _faxcommonmode.CommLine;
            _commline.IsAutoInfo
                = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            _commline.Line
                = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            _faxcommonmode.IsOverseas
                = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            _faxcommonmode.IsEcmOFF
                = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            _faxcommonmode.IsV34ModemOFF
                = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            V719.Device.Address.Parameter.CInOutSide _inoutside = _faxcommonmode.InOutSide;
            _inoutside.Enable
                = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            _inoutside.Side
                = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            _faxcommonmode.NumberOfOriginal
                = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            _faxcommonmode.IsCheck
                = source.FaxConfiguration.FaxCommonMode.IsCheck;
            V719.Device.Address.Parameter.CFaxSendMode _faxsendmode = _faxconfiguration.FaxSendMode;
            _faxsendmode.IsQuickSend
                = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            _faxsendmode.IsPasswordSend
                = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            _faxsendmode.IsPollingSend
                = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            _faxsendmode.IsFCode
                = source.FaxConfiguration.FaxSendMode.IsFCode;
            _faxsendmode.IdSend
                = source.FaxConfiguration.FaxSendMode.IdSend;
            V719.Device.Address.Parameter.CTimer _timer = _faxsendmode.Timer;
            _timer.IsEnable
                = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            V719.Device.Address.Parameter.CTimeAccessValue _timeaccessvalue = _timer.TimeAccessValue;
            _timeaccessvalue.Hour
                = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            _timeaccessvalue.Minute
                = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            _faxsendmode.TxSUB
                = source.FaxConfiguration.FaxSendMode.TxSUB;
            _faxsendmode.TxPWD
                = source.FaxConfiguration.FaxSendMode.TxPWD;
            V719.Device.Address.Parameter.CCapability _ifaxcapability = _faxconfiguration.IfaxMode.Capability;
            _ifaxcapability.IfaxCapability
                = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            V719.Device.Address.Parameter.CResolutionCapability _resolutioncapability = _ifaxcapability.ResolutionCapability;
            // The V41 resolution flags are strings, while V719 expects booleans, so each goes
            // through ChengeBoolean. An unparsable value throws here and leaves dest partly
            // filled.
            _resolutioncapability.IsResol200_100
                = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            _resolutioncapability.IsResol200_200
                = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            _resolutioncapability.IsResol300_300
                = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            _resolutioncapability.IsResol400_400
                = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            _resolutioncapability.IsResol600_600
                = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            V719.Device.Address.Parameter.CPaperCapability _papercapability = _ifaxcapability.PaperCapability;
            _papercapability.IsFaxOriginalWidth1
                = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            _papercapability.IsFaxOriginalWidth2
                = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            _papercapability.IsFaxOriginalWidth3
                = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            V719.Device.Address.Parameter.CCompression _compression = _ifaxcapability.Compression;
            _compression.IsMh
                = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            _compression.IsMr
                = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            _compression.IsMmr
                = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            _compression.IsJbig
                = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            // The edit flag is set last and mapped to the V719 enumeration through the shared
            // helper rather than copied directly.
            n.EditFlag = V41toV719.Common.CCommon.GetEditFlag(source.EditFlag);
            // dest and n are the same object, so the return value and the ref argument refer to
            // the same entry.
            return dest;
        }

        /// <summary>
        /// string→Booleanの変換
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string maps to false before parsing. Otherwise Convert.ToBoolean accepts
            // "True" or "False" in any case, returns false for null, and throws FormatException
            // for anything else, for example "1".
            if (strParam == "")
                return false;
            else
                return System.Convert.ToBoolean(strParam);
        }
        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static V719.Device.Address.CAbbrCollection Convert(V41.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this copies every entry with no send-mode filter, so the
            // result has exactly as many entries as the source.
            V719.Device.Address.CAbbrCollection destList = new V719.Device.Address.CAbbrCollection();

            foreach (V41.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }
        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static V719.Device.Address.CAbbr Convert(V41.Device.Address.CAbbr source)
        {
            // Each call produces a new entry, so nothing from an earlier conversion is reused.
            V719.Device.Address.CAbbr n = new V719.Device.Address.CAbbr();

            // Defaults are applied first. The reflection transfer then overwrites only what it
            // copies from the source properties, and the defaults remain for everything else.
            n.SetDefault(true);
            object target = n;
            DataConvertV719.UnityToUnity.CTransferByReflection.Transfer(source, ref target, DataConvertV719.UnityToUnity.CTransferByReflection.CopyMethod.PropToField);
            // The edit flag is set after the transfer so the mapped V719 value replaces whatever
            // the reflection copy wrote into that member.
            n.EditFlag = DataConvertV719.UnityToUnity.V41toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return n;
        }
    }
}
