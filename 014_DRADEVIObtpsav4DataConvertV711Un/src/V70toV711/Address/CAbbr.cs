/*
 * Converts V70 address-book abbreviation entries into V711 entries by two routes. CreateCollection
 * and MoveCollection both go through IsEnableSendMode, which drops IPAddressFax, Smb and WebDav
 * entries. Both then call ConvertItem, which copies every member by hand into either a new object
 * or an existing one. CreateCollection builds a fresh list, while MoveCollection overwrites
 * already edited destination items in place from a start index. Convert, for a list or a single
 * item, skips the send-mode filter; it starts from SetDefault(true) and copies members by
 * reflection instead.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V70toV711.Common;
using PSA_D = DRADEVIO.bt.psa.v4.DataObjectV711.Device;
using PSA_S = DRADEVIO.bt.psa.v4.DataObjectV70.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V70toV711.Address
{
    /// <summary>
    /// Every member is static and works only on its arguments and their objects.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// CAbbrCollection 全体変換を行う
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static PSA_D.Address.CAbbrCollection CreateCollection(PSA_S.Address.CAbbrCollection sourceList)
        {
            //変換先用CAbbrCollection
            PSA_D.Address.CAbbrCollection destList = new PSA_D.Address.CAbbrCollection();
            //ソースを1件ずつ読んで変換呼び出し
            foreach (PSA_S.Address.CAbbr source in sourceList)
            {
                // Declared null on each pass so that ConvertItem creates a fresh object for every
                // entry instead of reusing an earlier instance.
                PSA_D.Address.CAbbr dest = null;
                // Entries whose send mode is filtered out are dropped, so the result may be
                // shorter than the source; an empty source gives an empty collection.
                if (IsEnableSendMode(source))
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
        /// CAbbrCollection一部追加変換を行う
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <returns></returns>
        public static int MoveCollection(PSA_S.Address.CAbbrCollection sourceList, ref PSA_D.Address.CAbbrCollection destList, int intStartIndex)
        {

            // arrTarget collects the destination indexes to overwrite, iTarget counts them, and
            // intMoveCnt counts the sources written; the return value is that last count, which
            // never exceeds iTarget.
            int[] arrTarget = null;
            int iTarget = 0;
            int intMoveCnt = 0;
            // Nothing is moved unless at least one slot exists from intStartIndex on; with 5 items
            // and intStartIndex 5, the condition is 5 <= 4 and 0 is returned.
            if (intStartIndex <= (destList.Count - 1))
            {
                //intStartIndexからのEditFlag=Modify, Newの項目を取得
                for (int i = intStartIndex; i <= (destList.Count - 1); i++)
                {
                    // Only Modified or Appended destination items can be overwritten; items with
                    // Registered or any other flag keep their content. Example: six items,
                    // intStartIndex 2, Modified at 3 and Appended at 5 give arrTarget {3, 5} and
                    // iTarget 2.
                    if (destList[i].EditFlag == PSA_D.Common.CEnumDefine.EEditFlag.Modified || destList[i].EditFlag == PSA_D.Common.CEnumDefine.EEditFlag.Appended)
                    {
                        {
                            // Grows the index array by one slot per hit and copies the earlier
                            // indexes across, so arrTarget is exactly iTarget + 1 long before the
                            // new index is written into its last slot.
                            int[] withBlock = arrTarget;
                            arrTarget = new int[iTarget + 1];
                            if (withBlock != null)
                            {
                                Array.Copy(withBlock, arrTarget, Math.Min(iTarget + 1, withBlock.Length));
                            }
                        }
                        arrTarget[iTarget] = i;
                        iTarget += 1;
                    }
                }
                // When no editable slot was found, the source list is never read and 0 is
                // returned.
                if (iTarget > 0)
                {
                    foreach (PSA_S.Address.CAbbr source in sourceList)
                    {
                        //EditFlagの種類によってすること
                        switch (source.EditFlag)
                        {
                            // Sources flagged Registered, Appended or Modified are candidates; any
                            // other flag is passed over without using up a slot.
                            case PSA_S.Common.CEnumDefine.EEditFlag.Registered:
                            case PSA_S.Common.CEnumDefine.EEditFlag.Appended:
                            case PSA_S.Common.CEnumDefine.EEditFlag.Modified:
                                // Continuing the example, the first two eligible sources are
                                // written into items 3 and 5, and 2 is returned; a source with a
                                // rejected send mode is skipped but does not use up a slot.
                                if (intMoveCnt < iTarget && IsEnableSendMode(source))
                                {
                                    // Overwrites existing destination items in place, in source
                                    // order. Eligible sources beyond the collected slots are
                                    // not written.
                                    PSA_D.Address.CAbbr dest = destList[arrTarget[intMoveCnt]];
                                    //ここで変換呼び出し
                                    ConvertItem(source, ref dest);
                                    intMoveCnt += 1;        //次の変換へ
                                }
                                break;
                            default:
                                break;
                        }
                    }
                }
            }

            return intMoveCnt;
        }

        /// <summary>
        /// CAbbrを変換させるのに適当かどうか
        /// </summary>
        /// <param name="source"></param>
        /// <returns>変換対象ならTrue</returns>
        private static bool IsEnableSendMode(PSA_S.Address.CAbbr source)
        {
            // The source entry works out its own send mode; only the three modes checked below are
            // rejected, so every other mode counts as convertible.
            PSA_S.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();
            {
                var withBlock = sendMode;
                if ((withBlock == PSA_S.Common.CEnumDefine.SendModeType.IPAddressFax) || 
                    (withBlock == PSA_S.Common.CEnumDefine.SendModeType.Smb) || 
                    (withBlock == PSA_S.Common.CEnumDefine.SendModeType.WebDav))
                {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// CAbbr単体変換を行う
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns>変換後のインスタンス</returns>
        /// <remarks></remarks>
        public static PSA_D.Address.CAbbr ConvertItem(PSA_S.Address.CAbbr source, ref PSA_D.Address.CAbbr dest)
        {
            //単項目の変換
            if ((dest == null))
            {
                // A null dest gets a new object, which is also handed back through the ref
                // argument; a non-null dest, as MoveCollection passes, is filled in place and
                // keeps any member not assigned below.
                dest = new PSA_D.Address.CAbbr();
            }
            // Nested parts such as SendConfiguration, NotificationMode and the AddressInfo
            // sub-modes are read from dest and written into but never created here, so dest must
            // already hold all of them.
            PSA_D.Address.CAbbr _withS_withBlock = dest;
            _withS_withBlock.AbbrNo = source.AbbrNo;
            _withS_withBlock.Name = source.Name;
            _withS_withBlock.SearchKey = source.SearchKey;
            _withS_withBlock.IsWellUse = source.IsWellUse;
            _withS_withBlock.EnableCommunicationSetting = source.EnableCommunicationSetting;
            //CReferLicence

            _withS_withBlock.ReferLicence = new PSA_D.Address.Parameter.CReferLicence();
            // ReferLicence is replaced, not copied: only ReferPossibleLevel comes from the source,
            // while UseReferLicence is fixed to Level and ReferGroupNo to 0 for every entry
            // converted here.
            _withS_withBlock.ReferLicence.UseReferLicence = "Level";
            _withS_withBlock.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            _withS_withBlock.ReferLicence.ReferGroupNo = "0";

            //CSendConfiguration
            PSA_D.Address.Parameter.CSendConfiguration _withS_withBlock1 = _withS_withBlock.SendConfiguration;
            _withS_withBlock1.SendGroup = source.SendConfiguration.SendGroup;
            //CNotificationMode
            PSA_D.Address.Parameter.CNotificationMode _withS_withBlock2 = _withS_withBlock1.NotificationMode;
            _withS_withBlock2.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            _withS_withBlock2.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            //CEmailInfo
            PSA_D.Address.Parameter.CEmailInfo _withS_withBlock3 = _withS_withBlock1.EmailInfo;
            _withS_withBlock3.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            _withS_withBlock3.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            //CAddressInfo
            _withS_withBlock1.TargetAddressType = source.SendConfiguration.TargetAddressType;
            PSA_D.Address.Parameter.CAddressInfo _withS_withBlock4 = _withS_withBlock1.AddressInfo;
            // SendMode is copied as is; both collection paths have already screened the entry with
            // IsEnableSendMode, but a direct call to ConvertItem gets no such check.
            _withS_withBlock4.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            _withS_withBlock4.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            //CFtpServerMode
            PSA_D.Address.Parameter.CFtpServerMode _withS_withBlock5 = _withS_withBlock4.FtpServerMode;
            // The settings of every transfer mode are copied whatever SendMode is, so an entry
            // keeps the FTP, SMB, WebDAV and IP address fax data of modes it does not use.
            _withS_withBlock5.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            _withS_withBlock5.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            _withS_withBlock5.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            _withS_withBlock5.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            _withS_withBlock5.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            _withS_withBlock5.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            _withS_withBlock5.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            _withS_withBlock5.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            //CSmbMode
            {
                PSA_D.Address.Parameter.CSmbMode withBlock = _withS_withBlock4.SmbMode;
                withBlock.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                withBlock.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                withBlock.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                withBlock.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            }
            //CBoxMode
            PSA_D.Address.Parameter.CBoxMode _withS_withBlock6 = _withS_withBlock4.BoxMode;
            _withS_withBlock6.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            _withS_withBlock6.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            //CFaxMode
            _withS_withBlock4.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            //CIfaxMode
            _withS_withBlock4.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            //CSipFaxMode
            _withS_withBlock4.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            //CIPAddressFaxMode
            PSA_D.Address.Parameter.CIPAddressFaxMode _withS_withBlock7 = _withS_withBlock4.IPAddressFaxMode;
            _withS_withBlock7.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            _withS_withBlock7.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            //CWebDavMode
            PSA_D.Address.Parameter.CWebDavMode _withS_withBlock8 = _withS_withBlock4.WebDavMode;
            _withS_withBlock8.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            _withS_withBlock8.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            _withS_withBlock8.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            _withS_withBlock8.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            _withS_withBlock8.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            _withS_withBlock8.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            _withS_withBlock8.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            //CAbbrMode
            _withS_withBlock4.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            //CGroupAbbrMode
            _withS_withBlock4.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            //CSmimeSetting
            _withS_withBlock4.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            _withS_withBlock4.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            _withS_withBlock4.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            _withS_withBlock4.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            _withS_withBlock4.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

			// FAX
			// CFaxConfiguration
			PSA_D.Address.Parameter.CFaxConfiguration _withS_withBlock9 = _withS_withBlock.FaxConfiguration;
			// CNetworkFaxMode
			_withS_withBlock9.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
			// CFaxCommonMode
			{
				// Fax settings follow the same pattern: each nested object is taken from dest and
				// each field is copied one to one from the source.
				PSA_D.Address.Parameter.CFaxCommonMode withBlock = _withS_withBlock9.FaxCommonMode;
				withBlock.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
				// CCommLine
				PSA_D.Address.Parameter.CCommLine _withS_withBlock10 = withBlock.CommLine;
				_withS_withBlock10.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
				_withS_withBlock10.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
				withBlock.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
				withBlock.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
				withBlock.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
				// CInOutSide
				PSA_D.Address.Parameter.CInOutSide _withS_withBlock11 = withBlock.InOutSide;
				_withS_withBlock11.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
				_withS_withBlock11.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
				withBlock.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
				withBlock.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
			}
			// CFaxSendMode
			{
				// Send options, including the timer hour and minute, are copied field by field
				// with no range check on the time values.
				PSA_D.Address.Parameter.CFaxSendMode withBlock = _withS_withBlock9.FaxSendMode;
				withBlock.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
				withBlock.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
				withBlock.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
				withBlock.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
				withBlock.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
				// CTimer
				PSA_D.Address.Parameter.CTimer _withS_withBlock12 = withBlock.Timer;
				_withS_withBlock12.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
				PSA_D.Address.Parameter.CTimeAccessValue _withS_withBlock13 = _withS_withBlock12.TimeAccessValue;
				_withS_withBlock13.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
				_withS_withBlock13.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
				withBlock.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
				withBlock.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
			}
			// CIfaxMode
			//・Fax-Capabilityの設定
			// CCapability
			PSA_D.Address.Parameter.CCapability _withS_withBlock14 = _withS_withBlock9.IfaxMode.Capability;
			// IfaxCapability is copied directly, while the resolution flags below need conversion
			// from strings.
			_withS_withBlock14.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
			// CResolutionCapability
			PSA_D.Address.Parameter.CResolutionCapability _withS_withBlock15 = _withS_withBlock14.ResolutionCapability;
			// The source stores resolution support as strings, so each one goes through
			// ChengeBoolean: an empty string becomes false, and any text other than True or False
			// throws.
			_withS_withBlock15.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
			_withS_withBlock15.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
			_withS_withBlock15.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
			_withS_withBlock15.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
			_withS_withBlock15.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
			// CPaperCapability
			PSA_D.Address.Parameter.CPaperCapability _withS_withBlock16 = _withS_withBlock14.PaperCapability;
			// Paper width and compression flags are already booleans and are copied directly.
			_withS_withBlock16.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
			_withS_withBlock16.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
			_withS_withBlock16.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
			// CCompression
			PSA_D.Address.Parameter.CCompression _withS_withBlock17 = _withS_withBlock14.Compression;
			_withS_withBlock17.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
			_withS_withBlock17.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
			_withS_withBlock17.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
			_withS_withBlock17.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

			//変更点
			//EditFlag
			_withS_withBlock.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // Returns the same object that is left in dest, so callers may use either the return
            // value or the ref argument.
            return dest;
        }

        // 従来のTrue,Falseの戻り値であることをハンドルしているが,実装にあやしいとろがあるため対応する
        // String型を引数にとるのはここのみ
        // 例は,CIfaxMode CapabilityのResolutionCapability
        /// <summary>
        ///  旧PSAのBoolean型比較を現在のBoolean型比較に再現する為の関数
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        private static bool ChengeBoolean(string strParam)
        {
            // Convert.ToBoolean throws FormatException on an empty string, so that case returns
            // false first. The call itself accepts True or False in any letter case with
            // surrounding spaces, and a null string also gives false.
            if (string.Compare(strParam, "") == 0)
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// CAbbrCollection 全体変換を行う
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static PSA_D.Address.CAbbrCollection Convert(PSA_S.Address.CAbbrCollection sourceList)
        {
            //変換先用CAbbrCollection
            PSA_D.Address.CAbbrCollection destList = new PSA_D.Address.CAbbrCollection();
            // Unlike CreateCollection, this converts every source entry with no send-mode filter,
            // so the result has the same count and order as the source.
            foreach (PSA_S.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// CAbbr単体変換を行う
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static PSA_D.Address.CAbbr Convert(PSA_S.Address.CAbbr source)
        {
            // Defaults are set first so that any member the reflection copy does not fill keeps
            // its SetDefault value.
            PSA_D.Address.CAbbr dest = new PSA_D.Address.CAbbr();
            //デフォルト値をセット
            dest.SetDefault(true);
            object objDest = dest;
            // Transfer takes its target as a ref object, which is why dest is passed through an
            // object variable. EditFlag is set after the transfer, so the mapping from GetEditFlag
            // is the value that remains.
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToField);

            //変更点
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }
}
