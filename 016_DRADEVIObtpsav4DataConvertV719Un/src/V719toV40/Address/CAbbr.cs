/*
 * Converts address entries from the v7.19 data objects to the v4.0 ones by three routes.
 * CreateCollection builds a new v4.0 list from each source entry whose send mode is not
 * NotRegistered, using ConvertItem's field-by-field mapping. MoveCollection instead writes
 * converted source entries over existing v4.0 entries, from a start index on, whose edit flag is
 * Appended or Modified. The Convert overloads copy by reflection onto a defaulted object and apply
 * no send-mode filter. Every route ends by translating the edit flag through CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV40.Address
{
    public class CAbbr
    {
        /// <summary>
        /// The instance holds no state, and all conversion work is in static methods, so no
        /// instance is needed to call them.
        /// </summary>
        public CAbbr()
        {
            // no code
        }

        #region 機器情報 -> ソフト情報 設定データ登録

        /// <summary>
        /// 宛先一覧を登録する
        /// </summary>
        /// <param name="sourceList">v7.19の宛先一覧</param>
        /// <returns>v4.0の宛先一覧</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // Starts empty, so an empty source, or one where every entry is filtered out, yields
            // an empty list rather than null.
            DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection destList = new v4.DataObjectV40.Device.Address.CAbbrCollection();

            foreach (v4.DataObjectV719.Device.Address.CAbbr source in sourceList)
            {
                // Reset to null on each pass so ConvertItem allocates a fresh v4.0 entry; keeping
                // the previous object would overwrite the entry already added and add that same
                // instance again. A ref argument must also be definitely assigned.
                DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr dest = null;

                // 送信モードが変換可能な場合のみ変換
                if (IsEnableSendMode(source))
                {
                    // ConvertItem returns the object it stored through dest, so the added item is
                    // that new instance. The result holds one entry per source entry that passes
                    // IsEnableSendMode, in source order.
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
        /// 2008.09.25-新フォーマット仕様対応
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <returns></returns>
        public static int MoveCollection(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList,
            ref DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection destList,
            int intStartIndex)
        {
            // Overwrites existing v4.0 entries in place rather than adding new ones. STEP-1
            // records, in ascending order, the positions from intStartIndex to the end of destList
            // whose edit flag is Appended or Modified. STEP-2 walks sourceList and pairs each
            // entry that is Appended, Registered or Modified and has an enabled send mode with the
            // next recorded position. Example: destList has 5 entries, intStartIndex is 2, and
            // positions 2 and 4 are Appended; with three qualifying source entries, the first two
            // go to positions 2 and 4, the third is ignored, and 2 is returned.
            int[] intEditIndex = null;
            // Number of positions stored in intEditIndex; the array length always equals it.
            int intEditAbbrCount = 0;
            // Number of recorded positions already filled; it never exceeds intEditAbbrCount and
            // becomes the return value.
            int intEditAddCount = 0;

            // 整合性チェック
            if (intStartIndex <= destList.Count - 1)
            {
                // [STEP-1] v4.0で変換可能なItemを調べる
                for( int intAbbr = intStartIndex;intAbbr<= destList.Count - 1; intAbbr++)
                {
                    // Only entries already flagged Appended or Modified in the v4.0 list are
                    // targets; entries with any other flag are left untouched.
                    DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag enumEditFlag = destList[intAbbr].EditFlag;

                    if ((enumEditFlag == DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended) ||
                        (enumEditFlag == DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified))
                    {
                        //配列を１に増やす
                        int[] intPreIndex = intEditIndex;
                        // The array grows by one slot per match, and the earlier positions are
                        // copied over. Math.Min always resolves to the old length because the new
                        // array is one longer; for three matches the lengths go 1, 2, 3.
                        intEditIndex = new Int32[intEditAbbrCount + 1];

                        if (intPreIndex != null)
                            Array.Copy(intPreIndex, intEditIndex, Math.Min(intEditAbbrCount + 1, intPreIndex.Length));

                        //数値を入力
                        intEditIndex[intEditAbbrCount] = intAbbr;
                        intEditAbbrCount++;
                    }
                }

                //[STEP-2] v4.0で変換可能なItemに値を代入する
                if (intEditAbbrCount > 0)
                {
                    // Source entries are taken in source order. An entry with another edit flag,
                    // or with a NotRegistered send mode, is skipped and does not use up a target
                    // position.
                    foreach (v4.DataObjectV719.Device.Address.CAbbr v719_abbr in sourceList)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag enum_EditFlag_v719 = v719_abbr.EditFlag;

                        if ((enum_EditFlag_v719 == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended) ||
                           (enum_EditFlag_v719 == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered) ||
                           (enum_EditFlag_v719 == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified))
                        {
                            // 送信モードが変換可能な場合のみ変換
                            if (intEditAddCount < intEditAbbrCount && IsEnableSendMode(v719_abbr))
                            {
                                // The target is the existing object inside destList, so
                                // ConvertItem finds dest non-null and writes into it in place.
                                // Nothing is added to or removed from destList, and fields
                                // ConvertItem does not set keep their earlier values.
                                DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr v40_abbr = destList[intEditIndex[intEditAddCount]];
                                ConvertItem(v719_abbr, ref v40_abbr);
                                intEditAddCount++;
                            }
                        }
                    }
                }
            }

            // Stays 0 when destList is empty, when intStartIndex is past its last entry, or when
            // no entry from the start index on is Appended or Modified.
            return intEditAddCount;
        }

        /// <summary>
        /// Converts every source entry with no send-mode or edit-flag filter, so the result has the
        /// same count and order as sourceList.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection Convert(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection destList = new v4.DataObjectV40.Device.Address.CAbbrCollection();

            foreach (v4.DataObjectV719.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr();

            // SetDefault(true) runs before the transfer, so whatever the transfer writes overrides
            // what SetDefault set.
            dest.SetDefault(true);

            // Transfer takes its destination as ref object, and a ref argument must match that
            // type exactly, so dest is held in an object variable first. Only changes made to the
            // object dest refers to reach the result; a new object assigned to objDest would be
            // ignored. The edit flag is set afterwards, so GetEditFlag's value replaces anything
            // the transfer wrote there.
            object objDest = dest;
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.FieldToProp);

            // 編集フラグを設定
            dest.EditFlag = V719toV40.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion

        #region private METHOD

        /// <summary>
        /// Returns false only when WhatIsMySendMode reports NotRegistered; every other send mode
        /// counts as convertible. CreateCollection and MoveCollection use this check to drop such
        /// entries.
        /// </summary>
        private static bool IsEnableSendMode(v4.DataObjectV719.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType _SendMode;
            _SendMode = source.WhatIsMySendMode();

            if (_SendMode == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                _SendMode == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                _SendMode == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Copies a v7.19 entry onto dest field by field and returns dest. When dest is null, a new
        /// v4.0 entry is created without SetDefault; otherwise the caller's object is updated in
        /// place. Nested objects under SendConfiguration and FaxConfiguration are written into
        /// rather than replaced, ReferLicence excepted, so on an existing entry any field not
        /// listed here keeps its previous value.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr ConvertItem(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source,
            ref DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr dest)
        {
            // ここから

            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr();
            }

            DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr info = dest;
            info.AbbrNo = source.AbbrNo;
            info.Name = source.Name;
            info.SearchKey = source.SearchKey;
            info.IsWellUse = source.IsWellUse;
            info.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is replaced with a fresh object, so any earlier values on dest are
            // discarded. UseReferLicence is forced to "Level" and ReferGroupNo to "0"; only
            // ReferPossibleLevel comes from the source.
            info.ReferLicence = new v4.DataObjectV40.Device.Address.Parameter.CReferLicence();
            info.ReferLicence.UseReferLicence = "Level";
            info.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            info.ReferLicence.ReferGroupNo = "0";

            // Settings for every send mode are copied whatever the entry's SendMode is, so modes
            // that are not in use also carry their stored values across.
            info.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            info.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            info.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            info.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            info.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            info.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            info.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            info.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            info.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            info.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            info.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            info.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            info.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            info.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            info.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            info.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            info.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            info.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            info.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            info.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            info.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            info.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            info.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            info.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            info.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            info.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            info.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            info.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            info.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            info.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            info.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            info.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            info.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            info.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            info.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            info.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            info.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            info.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            info.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            info.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            info.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // ファックス設定書き込み
            info.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            info.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            info.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            info.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            // For Line3 or Line4, Line is still copied unchanged and CommLine.CommLine is set to
            // "None". For any other line, CommLine.CommLine is not set here and keeps what dest
            // already had.
            if (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") ||
                source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))
            {
                // Line3、Line4は廃止する
                info.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None";
            }
            info.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            info.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            info.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            info.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            info.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            info.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            info.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            info.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            info.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            info.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            info.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            info.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            info.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            info.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            info.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            info.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            info.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            info.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            // The v7.19 resolution flags are strings; ChengeBoolean turns each into a bool, with
            // an empty string meaning false.
            info.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            info.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            info.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            info.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            info.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            info.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            info.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            info.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            info.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            info.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            info.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            info.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            // ここまで

            // 編集フラグを設定
            dest.EditFlag = V719toV40.Common.CCommon.GetEditFlag(source.EditFlag);

            // Returns the same object now held in dest, so callers may use either the return value
            // or the ref argument.
            return dest;
        }

        /// <summary>
        /// Maps "" to false without parsing. Any other text goes to System.Convert.ToBoolean, which
        /// accepts "True" or "False" in any letter case and throws FormatException for anything
        /// else, such as "1". A null argument is not equal to "" and reaches ToBoolean, which
        /// returns false for null.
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
        #endregion		
	}
}
