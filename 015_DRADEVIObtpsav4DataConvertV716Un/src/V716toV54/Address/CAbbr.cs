/*
 * Converts V716 single-address entries into the V54 model in two styles. CreateCollection and
 * MoveCollection drop entries whose send mode is NotRegistered and copy fields explicitly through
 * ConvertItem, which either fills a caller-supplied target or makes a new one. MoveCollection
 * reuses existing V54 slots instead of appending. The two Convert overloads convert every entry
 * without filtering, starting from a defaulted V54 object and copying by reflection. Both styles
 * set the edit flag last, through Common.CCommon.GetEditFlag.
 */
using System;

using Inherit = DRADEVIO.bt.psa.v4.DataObjectV54;
using Source = DRADEVIO.bt.psa.v4.DataObjectV716;
using DRADEVIO.bt.psa.v4.DataObjectV54;
using DRADEVIO.bt.psa.v4.DataObjectV716;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV54.Address
{
    /// <summary>
    /// 【新規共通関数】
    /// 単短縮一時データを変換
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 単アドレス帳一時データ一覧を作成する
        /// </summary>
        /// <param name="sourceList">単アドレス帳</param>
        /// <returns>単アドレス帳一覧</returns>
        public static Inherit.Device.Address.CAbbrCollection CreateCollection(Source.Device.Address.CAbbrCollection sourceList)
        {
            // Precondition: sourceList is non-null, since it is enumerated directly. An empty
            // source yields an empty list.
            Inherit.Device.Address.CAbbrCollection destList = new Inherit.Device.Address.CAbbrCollection();

            foreach (Source.Device.Address.CAbbr _sourceAbbr in sourceList)
            {
                // This is reset to null for every entry, so ConvertItem allocates a fresh V54
                // object each time rather than reusing the previous one.
                Inherit.Device.Address.CAbbr _AbbrType = null;
                // Entries whose send mode is NotRegistered are dropped, so the result can be
                // shorter than the source. For example, five source entries with two unregistered
                // give three.
                if (Address.CAbbr.IsEnableSendMode(_sourceAbbr))
                {
                    destList.Add(Address.CAbbr.ConvertItem(_sourceAbbr, ref _AbbrType));
                }
            }

            return destList;
        }

        /// <summary>
        /// 転送する
        /// </summary>
        /// <param name="sourceList">転送元</param>
        /// <param name="destList">転送先</param>
        /// <param name="intStartIndex">転送先開始位置</param>
        /// <returns>転送数</returns>
        public static int MoveCollection(Source.Device.Address.CAbbrCollection sourceList, ref Inherit.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // editArray records the destination indices that may be overwritten and editcount how
            // many there are. movecount counts the source entries written so far and is the return
            // value; it never exceeds editcount.
            int[] editArray = null;
            int editcount = 0;
            int movecount = 0;

            //移動先の編集状態をチェックして更新する
            if (intStartIndex <= destList.Count - 1)
            {
                // Scans from intStartIndex to the end of destList. When intStartIndex is at or
                // beyond destList.Count nothing is scanned, editcount stays 0, and the method
                // returns 0 without touching either list.
                for (int _EditArrayCnt = intStartIndex; _EditArrayCnt <= destList.Count - 1; _EditArrayCnt++)
                {
                    Inherit.Device.Common.CEnumDefine.EEditFlag _EditFlag = destList[_EditArrayCnt].EditFlag;
                    // Only destination slots already flagged Appended or Modified are eligible for
                    // reuse. Slots with any other flag are left as they are.
                    if(_EditFlag == Inherit.Device.Common.CEnumDefine.EEditFlag.Appended || _EditFlag == Inherit.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        // Array.Resize on a null array creates one, so the first match allocates a
                        // one-element array and each later match grows it by one.
                        Array.Resize(ref editArray, editcount + 1);
                        editArray[editcount] = _EditArrayCnt;
                        editcount++;
                    }
                }
            }

            //確認された編集数分を転送する
            if (editcount > 0)
            {
                // Eligible source entries are written into the recorded slots in order. For
                // example, take a destList of five entries with intStartIndex 2, where slots 2 and
                // 4 are flagged Appended and Modified, so editArray is [2, 4]. Three eligible
                // source entries put the first into slot 2 and the second into slot 4, then stop
                // on the third, returning 2.
                foreach (Source.Device.Address.CAbbr _SourceAbbr in sourceList)
                {
                    Source.Device.Common.CEnumDefine.EEditFlag _EditFlag = _SourceAbbr.EditFlag;
                    // Source entries flagged Deleted count as well as Appended and Modified, so a
                    // deletion also consumes a destination slot.
                    if(_EditFlag==Source.Device.Common.CEnumDefine.EEditFlag.Appended || _EditFlag== Source.Device.Common.CEnumDefine.EEditFlag.Modified || _EditFlag == Source.Device.Common.CEnumDefine.EEditFlag.Deleted)
                    {
                        if(Address.CAbbr.IsEnableSendMode(_SourceAbbr))
                        {
                            // The bound is checked only once an eligible entry is found, so
                            // surplus eligible entries end the loop rather than indexing past
                            // editArray.
                            if (movecount >= editcount)
                            {
                                break;
                            }
                            // The existing destination entry is passed in, so ConvertItem fills it
                            // instead of allocating a new one, and destList keeps its length.
                            Inherit.Device.Address.CAbbr _set = destList[editArray[movecount]];
                            Address.CAbbr.ConvertItem(_SourceAbbr, ref _set);
                            movecount++;
                        }
                    }
                }
            }

            return movecount;
        }

        /// <summary>
        /// 送信モードが単短縮一時を変換できるかどうか。
        /// </summary>
        /// <param name="source">単短縮一時</param>
        /// <returns>変換できる場合はtrue</returns>
        private static bool IsEnableSendMode(Source.Device.Address.CAbbr source)
        {
            // Only NotRegistered is rejected; every other send mode value counts as convertible.
            switch (source.WhatIsMySendMode())
            {
                case Source.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                    return false;
                default:
                    return true;
            }
        }

        /// <summary>
        /// 単アドレス帳一時データを変換する
        /// </summary>
        /// <param name="source">単アドレス帳</param>
        /// <param name="dest">単アドレス帳</param>
        /// <returns>単アドレス帳</returns>
        public static Inherit.Device.Address.CAbbr ConvertItem(Source.Device.Address.CAbbr source, ref Inherit.Device.Address.CAbbr dest)
        {
            // A null dest gets a new V54 entry, while a non-null one is overwritten field by
            // field. Either way the same object is left in dest and returned.
            if (dest == null)
            {
                dest = new Inherit.Device.Address.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is replaced with a new object on every call rather than filled. Only
            // ReferPossibleLevel comes from the source; UseReferLicence and ReferGroupNo are set
            // to the fixed strings "Level" and "0".
            dest.ReferLicence = new Inherit.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";
            // Unlike ReferLicence, the SendConfiguration and FaxConfiguration sub-objects are not
            // created here. Every nested object reached below must therefore already exist on both
            // dest and source, or the assignment throws NullReferenceException.
            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            // The source holds each resolution capability as a string while V54 uses a bool, so
            // each one is parsed through ChengeBoolean.
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            // The edit flag is mapped rather than copied, because the source and V54 flag enums
            // are separate types.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// 文字列をブール型に変換
        /// </summary>
        /// <param name="strParam">文字列</param>
        /// <returns>変換したブール型</returns>
        private static bool ChengeBoolean(string strParam)
        {
			// An empty string gives false. Any other text goes to Convert.ToBoolean, which accepts
			// "True" or "False" in any letter case and throws FormatException for text such as "1"
			// or "yes".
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
        /// 単短縮一時データ一覧を作成する
        /// </summary>
        /// <param name="sourceList">転換元単短縮一時リスト</param>
        /// <returns>作成された単短縮一時リスト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this overload keeps every entry, NotRegistered ones
            // included, adding one output entry per source entry. sourceList must be non-null.
            DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr _sourceAbbr in sourceList)
            {
                destList.Add(Convert(_sourceAbbr));
            }
            return destList;
        }

        /// <summary>
        /// 単短縮一時データ変換関数
        /// </summary>
        /// <param name="source">変換元単短縮一時データ</param>
        /// <returns>変換された単短縮一時データ</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr source)
        {
            // SetDefault(true) runs before the reflection copy, so any V54 member the copy does
            // not reach keeps its default value.
            Inherit.Device.Address.CAbbr dest = new Inherit.Device.Address.CAbbr();
            dest.SetDefault(true);
            Object o = (Object)dest;
            // Transfer takes the destination as a by-ref object, so dest is passed through the
            // object variable o.
            CTransferByReflection.Transfer(source, ref o, CTransferByReflection.CopyMethod.FieldToProp);
            // The edit flag is assigned after the reflection copy, so the value from GetEditFlag
            // is the one the returned entry carries.
            dest.EditFlag = Common.CCommon.GetEditFlag( source.EditFlag);

            return dest;
        }
    }
}
