/*
 * Converts V66 abbreviated (speed-dial) address entries into V719 entries along two separate
 * paths. CreateCollection and MoveCollection go through ConvertItem, which copies each setting
 * field by field and skips entries whose send mode IsEnableSendMode rejects. CreateCollection
 * builds new entries, while MoveCollection overwrites existing destination entries flagged
 * Appended or Modified. The two Convert overloads instead start from SetDefault(true) and copy by
 * reflection without any send-mode filter. Every path sets EditFlag last through GetEditFlag, so
 * the mapped flag overrides anything copied before it.
 */
using System;
using System.Xml.Serialization;

using DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.Parameter;
using DevAdress = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address;
using DevCommon = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common;

using US = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using US_P = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;
using USAuth = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using USDevCommon = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66toV719.Address
{
    using _Equals = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66toV719.Common.CCommon;

    /// <summary>
    /// アドレス帳 短縮アドレスの変換
    /// </summary>
    public class CAbbr
    {
        #region Public Methods (3)

        /// <summary>
        /// V66データ → V719データ
        /// </summary>
        /// <param name="sourceList"> 変換元 短縮アドレス情報リスト </param>
        /// <returns> 変換先 短縮アドレス情報リスト </returns>
        public static US.CAbbrCollection CreateCollection(DevAdress.CAbbrCollection sourceList)
        {
            // Entries whose send mode is NotRegistered, Ftp or Smb are dropped. The result can
            // therefore be shorter than sourceList, and later entries move up to fill the gaps. An
            // empty source gives an empty collection.
            US.CAbbrCollection abbrCollection = new US.CAbbrCollection();
            foreach (DevAdress.CAbbr abbr in sourceList)
            {
                // toAbbr is reset to null on each pass, so ConvertItem allocates a separate new
                // CAbbr for every entry added.
                US.CAbbr toAbbr = null;
                if (IsEnableSendMode(abbr))
                {
                    abbrCollection.Add(ConvertItem(abbr, ref toAbbr));
                }
            }
            return abbrCollection;
        }

        /// <summary>
        /// Reuses existing destList entries instead of appending new ones. Starting at
        /// intStartIndex, it first collects the indices of entries flagged Appended or Modified. It
        /// then walks sourceList in order and writes each eligible entry into the next collected
        /// slot. It returns the number of slots written. For example, with destination flags
        /// Registered, Appended, Modified, Registered, Appended and intStartIndex 1, the slots are
        /// 1, 2 and 4. With four eligible source entries, the first three go to those slots and 3
        /// is returned.
        /// </summary>
        public static int MoveCollection(DevAdress.CAbbrCollection sourceList, ref US.CAbbrCollection destList, int intStartIndex)
        {
            // 編集用領域番号取得
            USDevCommon.CEnumDefine.EEditFlag tmpEditFlag;
            int[] intEditNum = null;
            int intEditCount = 0;
            int intCount = 0;
            // When intStartIndex is not below destList.Count, no slots are collected and 0 is
            // returned.
            if (intStartIndex <= destList.Count - 1)
            {
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    tmpEditFlag = destList[i].EditFlag;
                    if (tmpEditFlag == USDevCommon.CEnumDefine.EEditFlag.Appended || tmpEditFlag == USDevCommon.CEnumDefine.EEditFlag.Modified)
                    {
                        // Each match reallocates the index array one element longer and copies the
                        // earlier indices across. The old array's length always equals
                        // intEditCount, so Math.Min always picks that length and no index is lost.
                        int[] tmpEditNum = intEditNum;
                        intEditNum = new int[intEditCount + 1];
                        if (tmpEditNum != null) Array.Copy(tmpEditNum, intEditNum, Math.Min(intEditCount + 1, tmpEditNum.Length));
                        intEditNum[intEditCount] = i;
                        intEditCount++;
                    }
                }
                // 差分登録
                if (intEditCount > 0)
                {
                    foreach (DevAdress.CAbbr abbr in sourceList)
                    {
                        DevCommon.CEnumDefine.EEditFlag srcEditFlag = abbr.EditFlag;
                        // Source entries with any other edit flag are skipped and do not use up a
                        // slot. A skipped entry leaves its slot for the next eligible entry.
                        if (srcEditFlag == DevCommon.CEnumDefine.EEditFlag.Registered || srcEditFlag == DevCommon.CEnumDefine.EEditFlag.Appended || srcEditFlag == DevCommon.CEnumDefine.EEditFlag.Modified)
                        {
                            if (IsEnableSendMode(abbr) && intCount < intEditCount)
                            {
                                // The n-th eligible source entry goes into the n-th collected slot
                                // and is written in place. Eligible source entries beyond the
                                // collected slots are not written.
                                US.CAbbr toAbbr = destList[intEditNum[intCount]];
                                // Because toAbbr is not null, ConvertItem overwrites the existing
                                // destination object in place, so the return value is not needed.
                                // Fields that ConvertItem does not set keep the slot's previous
                                // values. The slot's EditFlag is replaced by the one mapped from
                                // the source.
                                ConvertItem(abbr, ref toAbbr);
                                intCount++;
                            }
                        }
                    }
                }
            }
            // This is 0 when no Appended or Modified slot lies at or after intStartIndex, or when
            // no source entry qualifies.
            return intCount;
        }

        /// <summary>
        /// 送信モードが対応しているかどうかを取得
        /// </summary>
        /// <param name="source">元の短縮アドレス</param>
        /// <returns>送信モードが対応しているかどうか</returns>
        private static bool IsEnableSendMode(DevAdress.CAbbr source)
        {
            // Only these three send modes are rejected. Every other value, including any not
            // listed here, returns true and the entry is converted.
            switch (source.WhatIsMySendMode())
            {
                // セカン
                case DevCommon.CEnumDefine.SendModeType.NotRegistered:
                // FTP（セキュア）
                case DevCommon.CEnumDefine.SendModeType.Ftp:
                case DevCommon.CEnumDefine.SendModeType.Smb:
                    // ここの短縮アドレスは変換しない
                    return false;
            }
            return true;
        }

        /// <summary>
        /// V66データ → V719データ
        /// </summary>
        /// <param name="source"> 変換元 短縮アドレス情報モデル </param>
        /// <returns> 変換先 短縮アドレス情報モデル </returns>
        public static US.CAbbr ConvertItem(DevAdress.CAbbr source, ref US.CAbbr dest)
        {
            // A null dest gets a new object, which is assigned back through the ref parameter so
            // the caller receives it. A non-null dest is updated in place. None of the nested
            // objects read from dest below are created here, so they must already exist. The
            // source's nested objects are likewise dereferenced without null checks.
            if (dest == null) dest = new US.CAbbr();

            // 短縮番号の指定
            dest.AbbrNo = source.AbbrNo;
            // 名称
            dest.Name = source.Name;
            // キーワード
            dest.SearchKey = source.SearchKey;
            // よく使う
            dest.IsWellUse = source.IsWellUse;
            // 通信設定を行うかどうか
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // 参照ライセンス
            dest.ReferLicence = new US_P.CReferLicence();
            // ReferLicence is always replaced. Only ReferPossibleLevel comes from the source,
            // while UseReferLicence is fixed to "Level" and ReferGroupNo to "0", so the source's
            // group and usage settings are not carried over.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            // 送信方式情報
            US_P.CSendConfiguration dsc = dest.SendConfiguration;
            {
                // 送信先グループ
                dsc.SendGroup = source.SendConfiguration.SendGroup;
                // 通知モード情報
                US_P.CNotificationMode dnm = dsc.NotificationMode;
                {
                    // 通知機能
                    dnm.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                    // 通知メールのアドレス情報
                    dnm.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
                }
                // 送信メールの件名・本文情報
                US_P.CEmailInfo din = dsc.EmailInfo;
                {
                    // 送信メール件名番号
                    din.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                    // 送信メール本文番号
                    din.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

                }
                // 送信先のアドレス種別情報
                dsc.TargetAddressType = source.SendConfiguration.TargetAddressType;
                // 送信先アドレス
                US_P.CAddressInfo dai = dsc.AddressInfo;
                {
                    // 送信方式
                    dai.SendMode = source.SendConfiguration.AddressInfo.SendMode;
                    // E-mailモード
                    dai.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
                    // FTPサーバモード
                    US_P.CFtpServerMode dfsm = dai.FtpServerMode;
                    {
                        // The FTP block, like the SMB block after it, is copied for every
                        // converted entry whatever its send mode. On the CreateCollection and
                        // MoveCollection paths the entries that reach here never have the Ftp or
                        // Smb send mode.
                        dfsm.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                        dfsm.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                        dfsm.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                        dfsm.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                        dfsm.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                        dfsm.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                        dfsm.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                        dfsm.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
                    }

                    // SMBモード
                    US_P.CSmbMode dsm = dai.SmbMode;
                    {
                        dsm.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                        dsm.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                        dsm.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                        dsm.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
                    }
                    // BoxModeの変換
                    US_P.CBoxMode dbm = dai.BoxMode;
                    {
                        dbm.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                        dbm.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
                    }
                    // FAXモード
                    dai.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
                    // I-FAXモード
                    dai.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
                    // IPアドレス FAXモード
                    dai.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
                    // IP-address FAX keeps host and port as separate fields, each copied directly.
                    US_P.CIPAddressFaxMode difm = dai.IPAddressFaxMode;
                    {
                        difm.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                        difm.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
                    }
                    US_P.CWebDavMode dwm = dai.WebDavMode;
                    {
						// All seven WebDAV settings, including the user and password, are copied
						// as plain assignments with no conversion.
						dwm.Address         = source.SendConfiguration.AddressInfo.WebDavMode.Address;
						dwm.Folder          = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
						dwm.IsProxy         = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
						dwm.IsSsl           = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
						dwm.Password        = source.SendConfiguration.AddressInfo.WebDavMode.Password;
						dwm.PortNo          = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
						dwm.User            = source.SendConfiguration.AddressInfo.WebDavMode.User;

                    }
                    // 短縮番号の指定
                    dai.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                    // グループ短縮番号の指定
                    dai.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
                    // Only these four S/MIME setting fields are copied individually; the S/MIME
                    // data object on the next lines is assigned whole.
                    dai.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                    dai.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                    dai.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                    dai.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                    // Smime情報
                    dai.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
                }
            }

            // FAX送信情報
            US_P.CFaxConfiguration dfc = dest.FaxConfiguration;
            {
                // Fax通信機能情報
                dfc.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
                // Faxコモン
                US_P.CFaxCommonMode fcd = dfc.FaxCommonMode;
                {
                    // FAX機能の有効・無効、G3FAXとIFAXの同時使用可能かどうかを表す
                    fcd.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
                    // Faxの回線情報
                    US_P.CCommLine fcl = fcd.CommLine;
                    {
                        // The FAX sections below are copied member by member, so a member added to
                        // any of these types is not converted until a line is added here.
                        fcl.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                        fcl.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
                    }
                    // FAX海外モード
                    fcd.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                    // ECM通信禁止の設定
                    fcd.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                    //V34モデム禁止の設定
                    fcd.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

                    // 入出力側の情報
                    US_P.CInOutSide fio = fcd.InOutSide;
                    {
                        fio.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                        fio.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
                    }
                    // 原稿の読み取り枚数
                    fcd.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                    // 原稿の読み取り枚数入力時点でのエラーチェックを行うか
                    fcd.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
                }
                // Fax送信
                US_P.CFaxSendMode fsm = dfc.FaxSendMode;
                {
                    fsm.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                    fsm.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                    fsm.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                    fsm.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                    fsm.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
                    US_P.CTimer wTimer = fsm.Timer;
                    {
                        wTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                        US_P.CTimeAccessValue taV = wTimer.TimeAccessValue;
                        {
                            // Hour and minute are copied as they stand, without any range check.
                            taV.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                            taV.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
                        }
                    }
                    fsm.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                    fsm.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
                }
                // I-FAX拡張
                US_P.CCapability fcapa = dfc.IfaxMode.Capability;
                {
                    fcapa.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
                    US_P.CResolutionCapability frc = fcapa.ResolutionCapability;
                    {
                        // The V66 resolution flags are strings, while the V719 ones are booleans.
                        // ChengeBoolean maps each one.
                        frc.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                        frc.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                        frc.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                        frc.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                        frc.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
                    }
                    US_P.CPaperCapability fpc = fcapa.PaperCapability;
                    {
                        fpc.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                        fpc.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                        fpc.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
                    }
                    US_P.CCompression cmp = fcapa.Compression;
                    {
                        cmp.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                        cmp.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                        cmp.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                        cmp.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
                    }
                }
            }

            // The V66 and V719 edit flags are different enum types, so the value is mapped instead
            // of assigned. Setting it last leaves the mapped flag as the final value.
            dest.EditFlag = _Equals.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// An empty string gives false. Any other value goes to Convert.ToBoolean, which accepts
        /// "True" or "False" in any letter case, returns false for null, and throws FormatException
        /// for other text.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            if (strParam == "") return false;
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// V66データ → V719データ
        /// </summary>
        /// <param name="sourceList"> 変換元 短縮アドレス情報リスト </param>
        /// <returns> 変換先 短縮アドレス情報リスト </returns>
        public static US.CAbbrCollection Convert(CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every entry is converted with no send-mode filter, so
            // NotRegistered, Ftp and Smb entries are kept. The output has the same count and order
            // as the input.
            US.CAbbrCollection toList = new US.CAbbrCollection();
            foreach (DevAdress.CAbbr item in sourceList)
            {
                toList.Add(Convert(item));
            }
            return toList;
        }

        /// <summary>
        /// V66データ → V719データ
        /// </summary>
        /// <param name="source"> 変換元 短縮アドレス情報 </param>
        /// <returns> 変換先 短縮アドレス情報 </returns>
        public static US.CAbbr Convert(DevAdress.CAbbr source)
        {
            US.CAbbr dest = new US.CAbbr();
            // Defaults are set first, so any member that the reflection copy does not reach keeps
            // its default instead of a constructor value.
            dest.SetDefault(true);

            // Transfer takes the target as a ref object, so dest is passed through temp. This
            // method keeps using dest, not temp, so only changes made to that same object take
            // effect.
            Object temp = (Object)dest;
            CTransferByReflection.Transfer(source, ref temp, CTransferByReflection.CopyMethod.PropToField);
            // EditFlag is set after the transfer so that the mapped flag replaces anything the
            // reflection copy wrote to it.
            dest.EditFlag = _Equals.GetEditFlag(source.EditFlag);

            return dest;
        }

        #endregion Public Methods
    }
}
