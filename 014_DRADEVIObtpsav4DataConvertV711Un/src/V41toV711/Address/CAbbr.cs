/*
 * Converts address book entries from V4.1 objects into V711 objects in three ways.
 * CreateCollection builds a new list that keeps only the entries IsEnableSendMode accepts, and
 * fills each one through ConvertItem, which copies an entry field by field into a new or supplied
 * V711 entry. MoveCollection writes into an existing destination list instead. It records the
 * positions from a start index whose edit flag is Appended or Modified, then fills those positions
 * in order with accepted source entries flagged Appended, Modified or Registered. Convert and its
 * list overload skip the filter: they call SetDefault(true) and then copy by reflection. Every
 * path ends by mapping the edit flag through CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V41toV711.Common;
using DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41;
using DataObjectV711 = DRADEVIO.bt.psa.v4.DataObjectV711;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V41toV711.Address
{
    /// <summary>
    /// Holds no state: every member is static, so the methods can be called in any order and share
    /// nothing between calls.
    /// </summary>
    public class CAbbr
    {
        /// <summary>アドレス帳リストを作成する</summary>
        /// <param name="sourceList">変換元データ</param>
        /// <returns>アドレス帳リスト</returns>
        public static DataObjectV711.Device.Address.CAbbrCollection CreateCollection(
            DataObjectV41.Device.Address.CAbbrCollection sourceList)
        {
            // The result list is always new, and an empty source gives an empty list. sourceList
            // itself must be non-null, because a foreach over null throws.
            DataObjectV711.Device.Address.CAbbrCollection Data = new DataObjectV711.Device.Address.CAbbrCollection();

            foreach (DataObjectV41.Device.Address.CAbbr item in sourceList)
            {
                // dest is reset to null for every item so that ConvertItem allocates a separate
                // V711 entry each time. Reusing one object would make every list element the same
                // instance, holding the last entry's values.
                DataObjectV711.Device.Address.CAbbr dest = null;
                // Rejected entries are dropped, so the result can be shorter than the source and
                // its indices need not match the source's.
                if (IsEnableSendMode(item))
                {
                    Data.Add(ConvertItem(item, ref dest));
                }
            }

            return Data;
        }

        /// <summary>アドレス帳リストに変換結果を格納する</summary>
        /// <param name="sourceList">変換元データ</param>
        /// <param name="destList">格納先リスト</param>
        /// <param name="intStartIndex">開始位置</param>
        /// <returns>成功項目数(Edit)</returns>
        public static int MoveCollection(
            DataObjectV41.Device.Address.CAbbrCollection sourceList, 
            ref DataObjectV711.Device.Address.CAbbrCollection destList,
            int intStartIndex)
        {
            // Returns 0 when the start index is past the last slot.
            if (intStartIndex >= destList.Count)
            {
                // destList is read and its elements are updated, but the ref variable itself is
                // never reassigned by this method.
                return 0;
            }

            // 対象位置データの編集フラグがAdd、Editのものを対象
            int[] arrEditPosition = null;
            // intEditCount counts the Appended or Modified slots found. arrEditPosition holds
            // their indices in ascending order and always has exactly intEditCount elements.
            int intEditCount = 0;
            for (int intIdx = intStartIndex; intIdx <= destList.Count - 1; intIdx++)
            {
                switch (destList[intIdx].EditFlag)
                {
                    case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                    case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                        if (arrEditPosition == null)
                        {
                            // First hit: a one-element array. Example: with a start index of 0 and
                            // destination flags Registered, Appended, Modified, the hits are at 1
                            // and 2, giving positions [1] and then [1, 2].
                            arrEditPosition = new int[intEditCount + 1];
                        }
                        else
                        {
                            int[] tmpValue = arrEditPosition;

                            arrEditPosition = new int[intEditCount + 1];
                            // tmpValue.Length equals intEditCount here, so Min always picks
                            // tmpValue.Length and every earlier position is carried into the
                            // array, which is one element longer.
                            System.Array.Copy(tmpValue, arrEditPosition, System.Math.Min(intEditCount + 1, tmpValue.Length));
                        }

                        // The new slot index goes into the last element. The array grows by one
                        // copy per hit, so n hits cost n reallocations.
                        arrEditPosition[intEditCount] = intIdx;
                        intEditCount++;

                        break;
                }
            }

            // 変換
            int intConvertCount = 0;
            // With no Appended or Modified slot at or after the start index, the source is never
            // read and 0 is returned, even when the source has entries.
            if (intEditCount > 0)
            {
                foreach (DataObjectV41.Device.Address.CAbbr item in sourceList)
                {
                    switch (item.EditFlag)
                    {
                        // Source entries with any edit flag other than these three are skipped and
                        // take no slot. A Registered source entry can fill a slot marked Appended
                        // or Modified.
                        case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered:
                            // 送信方式毎に有効/無効を判定
                            if (IsEnableSendMode(item) && intConvertCount < intEditCount)
                            {
                                // Accepted source entries beyond the recorded slots are skipped.
                                DataObjectV711.Device.Address.CAbbr dest = destList[arrEditPosition[intConvertCount]];
                                // dest is non-null here, so ConvertItem overwrites the existing
                                // slot object in place. Its EditFlag is replaced by the mapped
                                // source flag. Example: slots [1, 2]; source A (Modified), B
                                // (NotRegistered send mode), C (Appended), D (Appended); A goes to
                                // slot 1, B is rejected, C goes to slot 2, D finds no slot left;
                                // the method returns 2.
                                ConvertItem(item, ref dest);
                                intConvertCount++;
                            }
                            break;
                    }
                }
            }

            // The count of filled slots is at most intEditCount. Recorded slots left unfilled keep
            // their earlier contents.
            return intConvertCount;
        }

        /// <summary>送信方式毎に有効/無効を判定を行う</summary>
        /// <param name="source">アドレス帳</param>
        /// <returns></returns>
        private static bool IsEnableSendMode(DataObjectV41.Device.Address.CAbbr source)
        {
            // 送信方式取得
            DataObjectV41.Device.Common.CEnumDefine.SendModeType eTargetType = source.WhatIsMySendMode();

            // V7の送信方式に対象の種別、且つ、HDD_ACCデータを除外（暗号化タイプの定義が異なるため）
            if (eTargetType == DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                eTargetType == DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                eTargetType == DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                // The result is false only when WhatIsMySendMode reports NotRegistered; any other
                // send mode is accepted.
                return false;
            }
            else
            {
                // Both CreateCollection and MoveCollection use this result to decide whether a
                // source entry is converted at all.
                return true;
            }
        }

        #region アドレス帳変換処理
        /// <summary>アドレス帳を設定する</summary>
        /// <param name="source">変換元アドレス帳</param>
        /// <param name="dest">格納先アドレス帳</param>
        /// <returns>アドレス帳</returns>
        public static DataObjectV711.Device.Address.CAbbr ConvertItem(DataObjectV41.Device.Address.CAbbr source,
                                                                      ref DataObjectV711.Device.Address.CAbbr dest)
        {
            // A null dest gets a new entry, handed back to the caller through ref. A non-null dest
            // is updated in place, which MoveCollection relies on to fill existing slots.
            if (dest == null)
            {
                dest = new DataObjectV711.Device.Address.CAbbr();
            }

            // Data and dest refer to the same object, so every assignment below lands in the
            // object that is returned.
            DataObjectV711.Device.Address.CAbbr Data = dest;

            Data.AbbrNo = source.AbbrNo;
            Data.Name = source.Name;
            Data.SearchKey = source.SearchKey;
            Data.IsWellUse = source.IsWellUse;
            Data.EnableCommunicationSetting = source.EnableCommunicationSetting;

            #region ReferLicence
            // ReferLicence is replaced by a new object rather than filled in place.
            // UseReferLicence is always "Level" and ReferGroupNo is always "0", whatever the
            // source holds; only ReferPossibleLevel comes from the source.
            Data.ReferLicence = new DataObjectV711.Device.Address.Parameter.CReferLicence();
            Data.ReferLicence.UseReferLicence = "Level";
            Data.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            Data.ReferLicence.ReferGroupNo = "0";
            #endregion

            #region SendConfiguration
            // From here on, the nested V711 objects are not created but read from Data as they
            // are. So they must already exist in both a new and a supplied entry, and every source
            // sub-object along each path must be non-null, or the access throws.
            DataObjectV711.Device.Address.Parameter.CSendConfiguration SendConfiguration = Data.SendConfiguration;
            SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            #region NotificationMode
            DataObjectV711.Device.Address.Parameter.CNotificationMode NotificationMode = SendConfiguration.NotificationMode;
            NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            #endregion

            DataObjectV711.Device.Address.Parameter.CEmailInfo EmailInfo = SendConfiguration.EmailInfo;
            EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            // TargetAddressType sits on SendConfiguration itself, not on AddressInfo, in both
            // versions.
            SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            #region AddressInfo
            DataObjectV711.Device.Address.Parameter.CAddressInfo AddressInfo = SendConfiguration.AddressInfo;
            AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            #region FtpServerMode
            DataObjectV711.Device.Address.Parameter.CFtpServerMode FtpServerMode = AddressInfo.FtpServerMode;
            FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            #endregion

            #region SmbMode
            DataObjectV711.Device.Address.Parameter.CSmbMode SmbMode = AddressInfo.SmbMode;
            SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            #endregion

            #region BoxMode
            DataObjectV711.Device.Address.Parameter.CBoxMode BoxMode = AddressInfo.BoxMode;
            BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            #endregion

            #region FaxMode
            AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            #endregion

            #region IfaxMode
            AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            #endregion

            #region SipFaxMode
            AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            #endregion

            #region IPAddressFaxMode
            DataObjectV711.Device.Address.Parameter.CIPAddressFaxMode IPAddressFaxMode = AddressInfo.IPAddressFaxMode;
            IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            #endregion

            #region WebDavMode
            DataObjectV711.Device.Address.Parameter.CWebDavMode WebDavMode = AddressInfo.WebDavMode;
            WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            #endregion
            // These are the AddressInfo-level numbers, distinct from the entry-level AbbrNo copied
            // at the top.
            AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            #region SmimeSetting
            AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            #endregion
            AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            #endregion

            #endregion

            #region FaxConfiguration
            // The fax part follows the same rule as above: V711 sub-objects are taken from Data
            // and filled, never newly created.
            DataObjectV711.Device.Address.Parameter.CFaxConfiguration FaxConfiguration = Data.FaxConfiguration;

            #region NetworkFaxMode
            FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            #endregion

            #region FaxCommonMode
            DataObjectV711.Device.Address.Parameter.CFaxCommonMode FaxCommonMode = FaxConfiguration.FaxCommonMode;
            FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            #region CommLine
            DataObjectV711.Device.Address.Parameter.CCommLine CommLine = FaxCommonMode.CommLine;
            CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            #endregion
            FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            #region InOutSide
            DataObjectV711.Device.Address.Parameter.CInOutSide InOutSide = FaxCommonMode.InOutSide;
            InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            #endregion

            FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            #endregion

            #region FaxSendMode
            DataObjectV711.Device.Address.Parameter.CFaxSendMode FaxSendMode = FaxConfiguration.FaxSendMode;
            FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            #region Timer
            DataObjectV711.Device.Address.Parameter.CTimer Timer = FaxSendMode.Timer;
            Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            #region TimeAccessValue
            DataObjectV711.Device.Address.Parameter.CTimeAccessValue TimeAccessValue = Timer.TimeAccessValue;
            TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            #endregion

            #endregion
            FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            #endregion

            #region IfaxMode
            DataObjectV711.Device.Address.Parameter.CIfaxCapability IfaxMode = FaxConfiguration.IfaxMode;

            #region Capability
            DataObjectV711.Device.Address.Parameter.CCapability Capability = IfaxMode.Capability;
            Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            #region ResolutionCapability
            DataObjectV711.Device.Address.Parameter.CResolutionCapability ResolutionCapability = Capability.ResolutionCapability;
            // Only the resolution flags go through ChengeBoolean. The paper and compression flags
            // just below are assigned as they are, so an unparsable resolution text here aborts
            // the whole entry.
            ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            #endregion

            #region PaperCapability
            DataObjectV711.Device.Address.Parameter.CPaperCapability PaperCapability = Capability.PaperCapability;
            PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            #endregion

            #region Compression
            DataObjectV711.Device.Address.Parameter.CCompression Compression = Capability.Compression;
            Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            #endregion

            #endregion

            #endregion

            #endregion

            // The edit flag is mapped last through CCommon.GetEditFlag, so in MoveCollection the
            // slot's earlier flag is always overwritten.
            Data.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // Returns dest, the same instance as Data and the ref argument, so callers may use
            // either one.
            return dest;
        }

        /// <summary>設定値情報が正の場合はtrueを、空かまたは負の場合はfalseを返す</summary>
        /// <param name="strParam">チェック値</param>
        /// <returns>bool型</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string gives false without parsing.
            if (strParam == "")
            {
                return false;
            }

            // Convert.ToBoolean accepts "True" or "False" in any letter case, with surrounding
            // whitespace ignored. It returns false for null and throws FormatException for any
            // other text, such as "1" or "yes".
            return System.Convert.ToBoolean(strParam);
        }
        #endregion

        #region V711アドレス帳独自の変換
        /// <summary>内部メモリーデータから外部データへの変換。</summary>
        /// <param name="sourceList">変換元(内部メモリーデータ)</param>
        /// <returns>変換後</returns>
        public static DataObjectV711.Device.Address.CAbbrCollection Convert(DataObjectV41.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every source entry is kept, in source order, with no
            // send-mode filter.
            DataObjectV711.Device.Address.CAbbrCollection Data = new DataObjectV711.Device.Address.CAbbrCollection();

            foreach (DataObjectV41.Device.Address.CAbbr item in sourceList)
            {
                Data.Add(Convert(item));
            }

            return Data;
        }

        /// <summary>内部メモリーデータから外部データへの変換。</summary>
        /// <param name="source">変換元(内部メモリーデータ)</param>
        /// <returns>変換後</returns>
        public static DataObjectV711.Device.Address.CAbbr Convert(DataObjectV41.Device.Address.CAbbr source)
        {
            // 変換
            DataObjectV711.Device.Address.CAbbr Data = new DataObjectV711.Device.Address.CAbbr();

            // SetDefault(true) runs before the reflection copy, so any value the copy writes
            // overrides the default.
            Data.SetDefault(true);
            // Transfer takes a ref object, hence this object-typed alias of the same instance.
            // Data, not dst, is what gets returned.
            object dst = Data;
            CTransferByReflection.Transfer(source, ref dst, CTransferByReflection.CopyMethod.PropToField);

            // EditFlag is set after the reflection copy, so the mapped value wins over anything
            // the copy wrote.
            Data.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return Data;
        }
        #endregion
    }
}
