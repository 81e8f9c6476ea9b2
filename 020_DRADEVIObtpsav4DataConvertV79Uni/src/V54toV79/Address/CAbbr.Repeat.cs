/*
 * Converts V54 address book abbreviation entries into V79 ones, either into a new collection or by
 * overwriting entries already in a V79 collection. CreateCollection and MoveCollection both use
 * IsEnableSendMode to drop entries whose send mode is FAX, PC or MOBILE_BOX. They fill each kept
 * entry with ConvertItem, which copies fields one by one and sets fixed reference-licence values.
 * The two Convert overloads do no filtering: they start from SetDefault(true) and copy through
 * CTransferByReflection. Every path finishes by mapping the V54 edit flag to its V79 value with
 * CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common;
//BugNo.C1-0002 Add Start 2009/07/08
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V54toV79.Common;
//BugNo.C1-0002 Add End

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V54toV79.Address
{
    /// <summary>
    /// 登録先短縮コレクションクラス
    /// </summary>
    public class CAbbr
    {

        //-- BugNo.C1-0001 START 2009/07/09 --//

        /// <summary>
        /// 各フォーマットから短縮情報を抜き出してコレクションを作成します。
        /// </summary>
        /// <param name="sourceList">変換元コレクション</param>
        /// <returns>作成したコレクション</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbrCollection sourceList)
        {

            // コレクション作成
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection _destList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection();

            // 送信で使えるものだけ作る
            foreach (DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr _source in sourceList)
            {
                // Reset to null on every pass so that ConvertItem creates a new V79 entry each
                // time instead of overwriting the previous one.
                DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr _dest = null;

                // Entries rejected by the send-mode check are left out altogether, so the result
                // can be shorter than sourceList; an empty source gives an empty collection.
                if (IsEnableSendMode(_source) == true)
                {
                    _destList.Add(ConvertItem(_source, ref _dest));
                }
            }

            return _destList;
        }

        /// <summary>
        /// 登録済みのコレクションにデータを削減してコピー
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <param name="destList">変換先</param>
        /// <param name="intStartIndex">削除／追加のデータが記されている位置</param>
        /// <returns>需要のあるデータ数</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Positions in destList of the entries to overwrite, in ascending order; null until
            // the first match.
            int[] intTPositon = null;
            const DataObjectV79.Device.Common.CEnumDefine.EEditFlag _EFNew = DataObjectV79.Device.Common.CEnumDefine.EEditFlag.NEW;
            const DataObjectV79.Device.Common.CEnumDefine.EEditFlag _EFModyfy = DataObjectV79.Device.Common.CEnumDefine.EEditFlag.MODIFY;
            // countNew counts the collected positions; countCommon counts the source entries
            // written into them and is the return value.
            int countNew = 0;
            int countCommon = 0;

            // The scan only runs when at least one destination entry exists from intStartIndex
            // onward; a start index past the last element returns 0 without touching
            // destList.
            if (intStartIndex <= (destList.Count - 1))
            {
                // 開始位置から末尾まで見て、編集フラグが new か modify のところを列挙
                for (int i = intStartIndex; i <= (destList.Count - 1); i++)
                {
                    // Only NEW and MODIFY destination entries become targets; a destination with
                    // any other flag, SKIP included, is passed over, while the source loop below
                    // also accepts SKIP.
                    if ((destList[i].EditFlag == _EFNew) || destList[i].EditFlag == _EFModyfy)
                    {
                        int[] intTemp = intTPositon;
                        // The array grows by one for each match and the old contents are copied
                        // over, so the Min always equals intTemp.Length; for example, after two
                        // matches the new array has length 3, both earlier positions are copied,
                        // and then index 2 is filled.
                        intTPositon = new int[countNew + 1];
                        if (intTemp != null)
                        {
                            System.Array.Copy(intTemp, 0, intTPositon, 0, Math.Min((countNew + 1), intTemp.Length));
                        }

                        intTPositon[countNew] = i;
                        countNew++;
                    }
                }

                // With no NEW or MODIFY destination entry the source is never examined and 0 is
                // returned.
                if (countNew > 0)
                {
                    DataObjectV54.Device.Common.CEnumDefine.EEditFlag _EF;
                    // Source entries are paired with the collected positions strictly in order:
                    // the k-th qualifying source entry overwrites destList[intTPositon[k]].
                    // Example: with start index 2 and destination flags NEW, unchanged and MODIFY
                    // at indices 2 to 4, the positions are [2, 4]. A sendable NEW source entry
                    // fills index 2, an entry with another flag is skipped, a sendable MODIFY
                    // entry fills index 4, and 2 is returned. The number of qualifying sendable
                    // source entries must not exceed countNew, or the position lookup goes past
                    // the array.
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr _SourceAbbr in sourceList)
                    {
                        _EF = _SourceAbbr.EditFlag;
                        if ((_EF == DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NEW)
                            || (_EF == DataObjectV54.Device.Common.CEnumDefine.EEditFlag.MODIFY)
                            || (_EF == DataObjectV54.Device.Common.CEnumDefine.EEditFlag.SKIP))
                        {

                            // A qualifying source entry that fails the send-mode check uses up no
                            // position, so the next sendable one takes it.
                            if (IsEnableSendMode(_SourceAbbr) == true)  // 潰す
                            {
                                // ConvertItem writes into this existing element object, so the
                                // entry at that position is updated in place without reassigning
                                // the list slot.
                                DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr _tAbbr = destList[intTPositon[countCommon]];
                                ConvertItem(_SourceAbbr, ref _tAbbr);
                                countCommon++;
                            }
                        }
                        else
                        {
                            continue; // 編集フラグが滅亡か不変ならスキップ
                        }
                    }
                }
            }

            // Returns how many destination entries were overwritten; this can be less than
            // countNew, and any unused collected positions keep their old contents.
            return countCommon;
        }

        #region IsEnableSendMode
        /// <summary>
        /// 編集不可となるアドレス帳項目を使用不可にする
        /// </summary>
        /// <param name="source">変換もとアドレス帳</param>
        /// <returns>使っていいかどうか</returns>
        private static bool IsEnableSendMode(DataObjectV54.Device.Address.CAbbr source)
        {
            // Only FAX, PC and MOBILE_BOX make an entry unusable; every other value falls through
            // to the default and counts as usable.
            DataObjectV54.Device.Common.CEnumDefine.SendModeType _sendMode = source.WhatIsMySendMode();
            switch (_sendMode)
            {
                case CEnumDefine.SendModeType.FAX:
                case CEnumDefine.SendModeType.PC:
                case CEnumDefine.SendModeType.MOBILE_BOX:
                    return false;

                default:

                    return true;
            }

        }
        #endregion
        //-- BugNo.C1-0001 END 2009/07/09 --//        
        #region ConvertItem

        /// <summary>
        /// Abbrの変換
        /// </summary>
        /// <param name="source">変換もとのAbbr</param>
        /// <param name="dest">変換先のAbbr nullの場合は中で作成します</param>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr ConvertItem(
            DataObjectV54.Device.Address.CAbbr source,
            ref DataObjectV79.Device.Address.CAbbr dest)
        {
            // A null dest is replaced by a new entry, and because dest is ref the caller's
            // variable then points to it; a non-null dest is overwritten in place, and fields not
            // set below keep their values.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.Address.CAbbr();
            }

            DataObjectV79.Device.Address.CAbbr _Dest = dest;

            // Top-level fields are copied as they are, while the edit flag is mapped at the end
            // rather than copied.
            _Dest.AbbrNo = source.AbbrNo;
            _Dest.Name = source.Name;
            _Dest.SearchKey = source.SearchKey;
            _Dest.IsWellUse = source.IsWellUse;
            _Dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // Unlike the other sections, ReferLicence is replaced with a new object: the use mode
            // is fixed to "Level" and the group number to "0", and only the possible level comes
            // from the source.
            _Dest.ReferLicence = new DataObjectV79.Device.Address.Parameter.CReferLicence();
            _Dest.ReferLicence.UseReferLicence = "Level";
            _Dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            _Dest.ReferLicence.ReferGroupNo = "0";

            // The send and fax sections are not created here; the nested objects dest already
            // holds are filled in place, so they must exist before this call.
            DataObjectV79.Device.Address.Parameter.CSendConfiguration _Send = _Dest.SendConfiguration;
            _Send.SendGroup = source.SendConfiguration.SendGroup;

            DataObjectV79.Device.Address.Parameter.CNotificationMode _NotificationMode = _Send.NotificationMode;
            _NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            _NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            DataObjectV79.Device.Address.Parameter.CEmailInfo _EmailInfo = _Send.EmailInfo;
            _EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            _EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            _Send.TargetAddressType = source.SendConfiguration.TargetAddressType;

            DataObjectV79.Device.Address.Parameter.CAddressInfo _AddressInfo = _Send.AddressInfo;
            _AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            _AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            DataObjectV79.Device.Address.Parameter.CFtpServerMode _FtpMode = _AddressInfo.FtpServerMode;
            _FtpMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            _FtpMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            _FtpMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            _FtpMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            _FtpMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            _FtpMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            _FtpMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            _FtpMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;


            DataObjectV79.Device.Address.Parameter.CSmbMode _SmbMode = _AddressInfo.SmbMode;
            _SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            _SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            _SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            _SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            DataObjectV79.Device.Address.Parameter.CBoxMode _BoxMode = _AddressInfo.BoxMode;
            _BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            _BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            _AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            _AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            _AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            DataObjectV79.Device.Address.Parameter.CIPAddressFaxMode _IPAddressFaxMode = _AddressInfo.IPAddressFaxMode;
            _IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            _IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            DataObjectV79.Device.Address.Parameter.CWebDavMode _WebDavMode = _AddressInfo.WebDavMode;
            _WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            _WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            _WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            _WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            _WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            _WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            _WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            _AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            _AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            _AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            _AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            _AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            _AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            _AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            DataObjectV79.Device.Address.Parameter.CFaxConfiguration _FAX = _Dest.FaxConfiguration;
            _FAX.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            DataObjectV79.Device.Address.Parameter.CFaxCommonMode _FaxCommon = _FAX.FaxCommonMode;

            _FaxCommon.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            DataObjectV79.Device.Address.Parameter.CCommLine _CommLine = _FaxCommon.CommLine;
            _CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            _CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            _FaxCommon.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            _FaxCommon.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            _FaxCommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            DataObjectV79.Device.Address.Parameter.CInOutSide _InOutSide = _FaxCommon.InOutSide;
            _InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            _InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            _FaxCommon.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            _FaxCommon.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            DataObjectV79.Device.Address.Parameter.CFaxSendMode _FaxSend = _FAX.FaxSendMode;
            _FaxSend.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            _FaxSend.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            _FaxSend.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            _FaxSend.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            _FaxSend.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            DataObjectV79.Device.Address.Parameter.CTimer _Timer = _FaxSend.Timer;
            _Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            DataObjectV79.Device.Address.Parameter.CTimeAccessValue _TimeAccessValue = _Timer.TimeAccessValue;
            _TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            _TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            _FaxSend.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            _FaxSend.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            DataObjectV79.Device.Address.Parameter.CCapability _Cap = _FAX.IfaxMode.Capability;
            _Cap.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            DataObjectV79.Device.Address.Parameter.CResolutionCapability _ResCap = _Cap.ResolutionCapability;
            // The V54 resolution flags are strings and go through ChengeBoolean, while the paper
            // and compression flags below are copied directly.
            _ResCap.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            _ResCap.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            _ResCap.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            _ResCap.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            _ResCap.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            DataObjectV79.Device.Address.Parameter.CPaperCapability _PaperCap = _Cap.PaperCapability;
            _PaperCap.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            _PaperCap.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            _PaperCap.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            DataObjectV79.Device.Address.Parameter.CCompression _Compression = _Cap.Compression;
            _Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            _Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            _Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            _Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            //-- BugNo.C0-0001 START 2009/07/08 --//
            _Dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            //-- BugNo.C0-0001 END 2009/07/08 --//
            return dest;
        }

        /// <summary>
        /// 文字列をboolに変換（空文字はfalse）
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        private static bool ChengeBoolean(string strParam)
        {
            // Only the empty string is mapped to false here; any other text goes to
            // Convert.ToBoolean, which accepts "True" or "False" in any letter case, returns false
            // for null and throws FormatException for anything else.
            if (strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }


        /// <summary>
        /// Converts every entry, with no send-mode filter and no reuse of existing entries; an
        /// empty source gives an empty collection.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection _Dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr _Source in sourceList)
            {
                // Each entry goes through the single-entry Convert overload below, in source
                // order.
                _Dest.Add(Convert(_Source));
            }

            return _Dest;
        }

        /// <summary>
        /// SetDefault(true) runs first, before the reflection transfer and the edit-flag mapping,
        /// so both of them write over the defaults.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr _Dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr();
            _Dest.SetDefault(true);

            // The transfer takes its target through an object-typed ref parameter, which C#
            // accepts only from a variable declared as object; _Dest holds the same reference and
            // is what gets returned.
            object obj = _Dest;

            // The edit flag is set after this transfer, so the mapped V79 value is the one that
            // stays, whatever the transfer left in that member.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);

            //BugNo.C1-0002 Add Start 2009/07/08
            _Dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            //BugNo.C1-0002 Add End

            return _Dest;
        }
        #endregion
    }
}
