/*
 * Converts V50 address short-code entries into V727 entries, either as new objects or by
 * overwriting slots in an existing V727 collection. CreateCollection and MoveCollection pass
 * entries through IsEnableSendMode and then ConvertItem, which fills the send, fax and
 * reference-licence settings field by field into nested objects the destination already holds.
 * MoveCollection fills only destination slots flagged Appended or Modified, in order, and reports
 * how many it filled. The Convert overloads skip the send-mode filter and copy by reflection onto
 * a defaulted object. No state is shared between calls.
 */
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V50toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V50toV727.Address
{
    /// <summary>
    /// アドレス長短縮コードに関するデータ変換を提供するクラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// アドレス長短縮コードコレクションのV50からV727への強制変換
        /// </summary>
        /// <param name="sourceList">変換元アドレス短縮コードコレクション</param>
        /// <returns>変換したアドレス短縮コードコレクション</returns>
        public static DataObjectV727.Device.Address.CAbbrCollection CreateCollection(DataObjectV50.Device.Address.CAbbrCollection sourceList)
        {
            // Entries whose send mode is not registered are dropped, so the result can be shorter
            // than sourceList; an empty source gives an empty list.
            DataObjectV727.Device.Address.CAbbrCollection list = new DataObjectV727.Device.Address.CAbbrCollection();

            foreach (DataObjectV50.Device.Address.CAbbr source in sourceList)
            {
                // dest starts null on every pass, so ConvertItem builds a new object for each
                // entry instead of reusing the previous one.
                DataObjectV727.Device.Address.CAbbr dest = null;

                if (IsEnableSendMode(source))
                {
                    // ConvertItem returns the same object it filled, so its result can be added
                    // directly.
                    list.Add(ConvertItem(source, ref dest));
                }
            }

            return list;
        }
        /// <summary>
        /// アドレス長短縮コード一ファイル分のデータをV50からV727に変換する
        /// </summary>
        /// <param name="sourceList">変換元アドレス短縮コードコレクション</param>
        /// <param name="destList">変換先アドレス短縮コードコレクションのデフォルトデータ</param>
        /// <param name="intStartIndex">アドレス長短縮コードの開始インデックス</param>
        /// <returns>変換数</returns>
        public static int MoveCollection
            (DataObjectV50.Device.Address.CAbbrCollection sourceList,
            ref DataObjectV727.Device.Address.CAbbrCollection destList,
            int intStartIndex)
        {
            // intDestIndex starts null; Array.Resize turns it into a one-element array on the
            // first hit and grows it by one on each later hit.
            int[] intDestIndex = null;
            int DestCount = 0;
            int ConvertCount = 0;

            // dest is the same collection object as destList, so the elements overwritten below
            // are visible to the caller; destList itself is never reassigned.
            DataObjectV727.Device.Address.CAbbrCollection dest = destList;
            // The scan runs only when intStartIndex is not beyond the last index. For example, with 10
            // destination entries, a start of 8 scans indexes 8 and 9, and a start of 9 scans index 9
            // only.
            if (intStartIndex <= dest.Count - 1)
            {
                // 出力先で編集が必要なインデックスを取得する
                for (int i = intStartIndex; i <= dest.Count - 1; i++)
                {
                    DataObjectV727.Device.Common.CEnumDefine.EEditFlag enumEditFlag = dest[i].EditFlag;
                    // Only slots marked Appended or Modified are treated as free to fill, and any
                    // other flag leaves the slot untouched. For example, with start 1 and slots 2
                    // and 4 flagged, intDestIndex becomes [2, 4] and DestCount becomes 2.
                    if (enumEditFlag == DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended
                    || enumEditFlag == DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        Array.Resize(ref intDestIndex, DestCount + 1);
                        intDestIndex[DestCount] = i;
                        DestCount++;
                    }
                }
                // With no flagged slot the source is never enumerated and 0 is returned.
                if (DestCount > 0)
                {
                    // Source entries are taken in enumeration order, so the first usable source
                    // fills the lowest flagged slot.
                    foreach (DataObjectV50.Device.Address.CAbbr source in sourceList)
                    {
                        DataObjectV50.Device.Common.CEnumDefine.EEditFlag enumEditFlag = source.EditFlag;
                        // Continuing the example with all entries sendable, sources A
                        // (Registered), B (another flag), C (Modified) and D (Appended) put A into
                        // slot 2, skip B, put C into slot 4 and stop at D, returning 2.
                        if (enumEditFlag == DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                        || enumEditFlag == DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                        || enumEditFlag == DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered)
                        {
                            if (IsEnableSendMode(source))
                            {
                                // Once every flagged slot is filled, the remaining usable source
                                // entries are not converted.
                                if (ConvertCount >= DestCount)
                                {
                                    break;
                                }
                                // destWork refers to the element already in the collection, so
                                // ConvertItem overwrites that element in place, including its
                                // EditFlag, rather than adding a new one.
                                DataObjectV727.Device.Address.CAbbr destWork = dest[intDestIndex[ConvertCount]];
                                ConvertItem(source, ref destWork);
                                ConvertCount++;
                            }
                        }
                    }
                }
            }
            // The count is the number of slots overwritten and never exceeds DestCount.
            return ConvertCount;
        }

        /// <summary>
        /// 送信方法のチェックを行う
        /// </summary>
        /// <param name="source">変換元アドレス短縮コード</param>
        private static bool IsEnableSendMode(DataObjectV50.Device.Address.CAbbr source)
        {
            DataObjectV50.Device.Common.CEnumDefine.SendModeType enumSendMode = source.WhatIsMySendMode();
            // Returns false only when WhatIsMySendMode reports NotRegistered; every other send
            // mode counts as sendable.
            if (
                enumSendMode == DataObjectV50.Device.Common.CEnumDefine.SendModeType.NotRegistered        // V50送信方法
                || enumSendMode == DataObjectV50.Device.Common.CEnumDefine.SendModeType.NotRegistered    // V50送信方法
                || enumSendMode == DataObjectV50.Device.Common.CEnumDefine.SendModeType.NotRegistered        // V50送信方法
            )
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// アドレス長短縮コードの
        /// 変換元データから変換先データに変換
        /// </summary>
        /// <param name="source">変換元アドレス短縮コード</param>
        /// <param name="dest">変換先アドレス短縮コード</param>
        /// <returns></returns>
        public static DataObjectV727.Device.Address.CAbbr ConvertItem(DataObjectV50.Device.Address.CAbbr source, ref DataObjectV727.Device.Address.CAbbr dest)
        {
            // A caller-supplied dest is updated in place and also returned. Only a null dest gets
            // a new object, which the ref parameter then hands back.
            if (dest == null)
            {
                dest = new DataObjectV727.Device.Address.CAbbr();
            }
            // Number, name, search key, frequent-use and communication-setting fields are assigned
            // directly from the source.
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is always replaced with a new object that uses the fixed values Level
            // and 0, so only the source's ReferPossibleLevel carries over; its use flag and group
            // number are not copied.
            dest.ReferLicence = new DataObjectV727.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";
            // From here the nested settings objects are read from dest, not created. dest must
            // already hold every one of them and source the matching ones, because a null at any
            // level throws NullReferenceException.
            DataObjectV727.Device.Address.Parameter.CSendConfiguration SndCon = dest.SendConfiguration;
            SndCon.SendGroup = source.SendConfiguration.SendGroup;
            DataObjectV727.Device.Address.Parameter.CNotificationMode NotiMode = SndCon.NotificationMode;
            NotiMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            NotiMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            DataObjectV727.Device.Address.Parameter.CEmailInfo EmailInfo = SndCon.EmailInfo;
            EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            SndCon.TargetAddressType = source.SendConfiguration.TargetAddressType;
            DataObjectV727.Device.Address.Parameter.CAddressInfo AddInfo = SndCon.AddressInfo;
            AddInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            AddInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            DataObjectV727.Device.Address.Parameter.CFtpServerMode FtpServerMode = AddInfo.FtpServerMode;
            FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            DataObjectV727.Device.Address.Parameter.CSmbMode SmbMode = AddInfo.SmbMode;
            SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            DataObjectV727.Device.Address.Parameter.CBoxMode BoxMode = AddInfo.BoxMode;
            BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            // Fax, Internet fax and SIP fax addresses each carry a single field, assigned straight
            // into dest's existing sub-objects.
            AddInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            AddInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            AddInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            DataObjectV727.Device.Address.Parameter.CIPAddressFaxMode IpFaxMode = AddInfo.IPAddressFaxMode;
            IpFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            IpFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            DataObjectV727.Device.Address.Parameter.CWebDavMode WdMode = AddInfo.WebDavMode;
            WdMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            WdMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            WdMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            WdMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            WdMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            WdMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            WdMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            AddInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            AddInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            // The S/MIME certificate fields and SmimeData are assigned as they are, without any
            // conversion.
            AddInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            AddInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            AddInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            AddInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            AddInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // The fax configuration follows the same pattern and fills dest's existing objects
            // from the matching source ones.
            DataObjectV727.Device.Address.Parameter.CFaxConfiguration FaxConfig = dest.FaxConfiguration;
            FaxConfig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            DataObjectV727.Device.Address.Parameter.CFaxCommonMode FaxCommonMode = FaxConfig.FaxCommonMode;
            FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            DataObjectV727.Device.Address.Parameter.CCommLine CommLine = FaxCommonMode.CommLine;
            CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            DataObjectV727.Device.Address.Parameter.CInOutSide InOutSide = FaxCommonMode.InOutSide;
            InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            DataObjectV727.Device.Address.Parameter.CFaxSendMode FaxSendMode = FaxConfig.FaxSendMode;
            FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            DataObjectV727.Device.Address.Parameter.CTimer Timer = FaxSendMode.Timer;
            Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            DataObjectV727.Device.Address.Parameter.CTimeAccessValue TimeAccessVal = Timer.TimeAccessValue;
            TimeAccessVal.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            TimeAccessVal.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            DataObjectV727.Device.Address.Parameter.CCapability Capa = FaxConfig.IfaxMode.Capability;
            Capa.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            DataObjectV727.Device.Address.Parameter.CResolutionCapability Resol = Capa.ResolutionCapability;
            // The V50 resolution flags are strings and go through ChengeBoolean, while the paper
            // and compression flags next to them are assigned directly.
            Resol.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            Resol.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            Resol.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            Resol.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            Resol.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            DataObjectV727.Device.Address.Parameter.CPaperCapability PaperCapa = Capa.PaperCapability;
            PaperCapa.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            PaperCapa.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            PaperCapa.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            DataObjectV727.Device.Address.Parameter.CCompression Comp = Capa.Compression;
            Comp.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            Comp.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            Comp.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            Comp.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // EditFlag is mapped through CCommon.GetEditFlag rather than assigned, since the V50
            // and V727 flags are different enum types.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }


        /// <summary>
        /// An empty string maps to false. Anything else goes to Convert.ToBoolean, which accepts
        /// True or False in any letter case, returns false for null and throws FormatException for
        /// other text such as a number.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            if (strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// アドレス長短縮コードコレクションのV50からV727への変換
        /// </summary>
        /// <param name="sourceList">変換元アドレス短縮コードコレクション</param>
        /// <returns>変換したアドレス短縮コードコレクション</returns>
        public static DataObjectV727.Device.Address.CAbbrCollection Convert(DataObjectV50.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every entry is converted, including those whose send mode
            // is not registered, so the result has as many entries as sourceList.
            DataObjectV727.Device.Address.CAbbrCollection list = new DataObjectV727.Device.Address.CAbbrCollection();

            // A null sourceList throws when enumerated, here and in CreateCollection;
            // MoveCollection only enumerates it once a flagged slot exists.
            foreach (DataObjectV50.Device.Address.CAbbr source in sourceList)
            {
                list.Add(Convert(source));
            }

            return list;
        }

        /// <summary>
        /// アドレス長短縮コードのV50からV727への変換
        /// </summary>
        /// <param name="source">変換元アドレス短縮コード</param>
        /// <returns>変換したアドレス短縮コード</returns>
        public static DataObjectV727.Device.Address.CAbbr Convert(DataObjectV50.Device.Address.CAbbr source)
        {
            // A new object is always created, so unlike ConvertItem this overload cannot fill an
            // existing entry.
            DataObjectV727.Device.Address.CAbbr dest = new DataObjectV727.Device.Address.CAbbr();

            // SetDefault(true) runs first so that any member the reflection transfer does not
            // write keeps its default value.
            dest.SetDefault(true);
            object obj = dest;
            // obj is only an object-typed alias for dest, needed because Transfer takes its target
            // by reference as object; the method returns dest.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);
            // EditFlag is set after the transfer so the mapped value is the one kept, whatever the
            // transfer wrote to that member.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
