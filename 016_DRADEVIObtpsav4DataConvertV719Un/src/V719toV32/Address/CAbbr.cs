// Written from the V79toV32 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address;
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter;
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV32.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV32.Address
{
    /// <summary>
    /// Converts V719 address-book entries into the V32 form, either as a fresh collection or by
    /// writing over entries already present in a destination list.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// CAbbrCollectionを作成する
        /// </summary>
        /// <param name="sourceList">Parameterから読み込んだデータの一覧</param>
        /// <returns>新規作成した値</returns>
        public static CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // Builds a new V32 list holding only the entries that pass IsEnableSendMode, so the
            // result can be shorter than sourceList. The entries that remain keep their source
            // order, and an empty source gives an empty list.
            CAbbrCollection destList = new CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source in sourceList)
            {
                // dest is reset to null on every pass so that ConvertItem allocates a new V32
                // entry each time. A reused reference would make ConvertItem overwrite the
                // previous entry and add the same object again.
                DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr dest = null;
                if (IsEnableSendMode(source))
                {
                    // ConvertItem stores the new object in dest and also returns it, and the
                    // return value is what gets added.
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
        /// 指定したレベルへ移行する
        /// </summary>
        /// <param name="sourceList">Parameterから読み込んだデータの一覧</param>
        /// <param name="destList">移行先のデータ一覧</param>
        /// <param name="intStartIndex">移行対象データの開始Index</param>
        /// <returns>移行を成功したデータの数</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            // 変更/削除対象のデータを抽出
            int[] intEditIndex = null;
            // intCount counts the Modified or Deleted slots found in destList from intStartIndex
            // on, and intEditIndex holds their positions in ascending order.
            int intCount = 0;
            // This is also the return value. It rises only when a source entry is actually written
            // into a slot, so it never exceeds intCount.
            int intEditIndexCount = 0; // 有効な変更対象アドレス帳の数
            // No scan happens when intStartIndex is past the last index. With 5 entries and a
            // start of 4, the last entry is still considered.
            if (intStartIndex <= (destList.Count - 1))
            {
                // The scan runs from intStartIndex to the end of destList, so entries before the
                // start index are never used as slots. Example: five entries flagged Registered,
                // Modified, Registered, Deleted, Modified with a start of 2 give the slots {3, 4}.
                for (int intEAbbr = intStartIndex; intEAbbr <= destList.Count - 1; intEAbbr++)
                {
                    CEnumDefine.EEditFlag eEditFlag = destList[intEAbbr].EditFlag;
                    if (eEditFlag == CEnumDefine.EEditFlag.Modified || eEditFlag == CEnumDefine.EEditFlag.Deleted)
                    {
                        // This grows the slot array by one. The previous array is kept, a new
                        // array of length intCount + 1 is allocated and the old positions are
                        // copied in. The Math.Min bound equals the old length, so every earlier
                        // position is copied.
                        int[] intWorkEditIndex = intEditIndex;
                        intEditIndex = new int[intCount + 1];
                        if (intWorkEditIndex != null)
                        {
                            Array.Copy(intWorkEditIndex, intEditIndex, Math.Min(intCount + 1, intWorkEditIndex.Length));
                        }
                        // The new position goes into the last cell, after the copied ones, which
                        // keeps the array in destList order.
                        intEditIndex[intCount] = intEAbbr;
                        intCount++;
                    }
                }
            }

            // When no slot was found, destList is left untouched and 0 is returned, even if
            // sourceList holds edited entries.
            if (intCount > 0)
            {
                // sourceList is walked in order, and the nth source entry that is Appended,
                // Modified or Deleted and passes IsEnableSendMode goes into the nth slot.
                // Continuing the example, the first two such entries overwrite destList[3] and
                // destList[4]. A source entry with any other flag, or with a NotRegistered send
                // mode, uses no slot.
                foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr EAbbr in sourceList)
                {
                    // The loop ends as soon as every slot has been filled, so the remaining source
                    // entries are not read.
                    if (intEditIndexCount >= intCount) break;
                    DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag eEditFlag = EAbbr.EditFlag;
                    if (eEditFlag == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended ||
                        eEditFlag == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified ||
                        eEditFlag == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted)
                    {
                        // dest is the object already stored in destList, so ConvertItem overwrites
                        // it in place and the list keeps the same reference in that slot.
                        if (IsEnableSendMode(EAbbr))
                        {
                            // Matching source entries beyond the edit slots are not
                            // written.
                            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr dest = destList[intEditIndex[intEditIndexCount]];

                            // 変更対象を変更する
                            ConvertItem(EAbbr, ref dest);
                            // The counter moves on only after a write, so the next qualifying
                            // source entry goes to the next slot.
                            intEditIndexCount++;
                        }
                    }
                }
            }

            // This is the number of destList entries overwritten, from 0 up to the number of slots
            // found.
            return intEditIndexCount;
        }

        /// <summary>
        /// Returns false only when WhatIsMySendMode reports NotRegistered; every other send mode
        /// gives true. CreateCollection and MoveCollection both use it to drop entries whose send
        /// mode is NotRegistered.
        /// </summary>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType enumSendModeType = source.WhatIsMySendMode();
            if (enumSendModeType == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                enumSendModeType == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                enumSendModeType == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }
            else
            {
                return true;
            }
        }

        /// <summary>
        /// 指定したCAbbrData項目をParameter項目にコピーする
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        public static DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr dest)
        {

            // A null dest is replaced by a new V32 entry, which the ref parameter hands back to
            // the caller. A non-null dest is updated in place and keeps its identity.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr();
            }
            // work and dest name the same object, so every assignment below lands in dest.
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr work = dest;

            // The top-level fields copy straight across, with no conversion or check.
            work.AbbrNo = source.AbbrNo;
            work.Name = source.Name;
            work.SearchKey = source.SearchKey;
            work.IsWellUse = source.IsWellUse;
            work.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is always replaced with a new object, so any earlier licence on dest is
            // discarded. UseReferLicence is fixed to "Level" and ReferGroupNo to "0" whatever the
            // source held, and only ReferPossibleLevel comes from source.
            work.ReferLicence = new DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CReferLicence();
            work.ReferLicence.UseReferLicence = "Level";
            work.ReferLicence.ReferGroupNo = "0";
            work.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;

            // 送信指定
            CSendConfiguration destSendConfiguration = work.SendConfiguration;
            // From here the nested V32 objects (SendConfiguration, NotificationMode, AddressInfo
            // and the rest) are read from dest and filled, not created. They must therefore
            // already exist on dest, including a dest made by the null branch above; a missing one
            // throws NullReferenceException.
            destSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            //送信結果通知先
            CNotificationMode destNotificationMode = destSendConfiguration.NotificationMode;
            destNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            // Only ToInfo is copied from the notification email mode; nothing else in that
            // EmailMode is written.
            destNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            // Eメール機能設定
            CEmailInfo destEmailInfo = destSendConfiguration.EmailInfo;
            destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            // 送信先アドレスの種類
            destSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            // 送信先アドレス設定情報
            CAddressInfo destAddressInfo = destSendConfiguration.AddressInfo;
            // 送信機能
            destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            // FTPサーバ
            CFtpServerMode destFtpServerMode = destAddressInfo.FtpServerMode;
            // The FTP settings, password included, are copied value for value with no conversion.
            destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            // SMB
            CSmbMode destSmbMode = destAddressInfo.SmbMode;
            destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            // ボックス
            CBoxMode destBoxMode = destAddressInfo.BoxMode;
            destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            // Fax
            destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            // Ifax
            destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            // SipFax
            destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            // IPアドレスFax
            CIPAddressFaxMode destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;
            destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            // WEBDAVサーバー
            CWebDavMode destWebDavMode = destAddressInfo.WebDavMode;
            destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            // The address and group numbers inside AddressInfo are copied separately from the
            // entry's own AbbrNo set near the top.
            destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            //S/MIME設定
            destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            // CertSize and CertData are copied independently, and the size is not derived from the
            // data here.
            destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            //S/MIME情報
            destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // FAX仕様
            CFaxConfiguration destFaxConfiguration = work.FaxConfiguration;
            // Only Model is taken from the network fax mode.
            destFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            // FAX共通定義
            CFaxCommonMode destFaxCommonMode = destFaxConfiguration.FaxCommonMode;
            destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            // 発信回線
            CCommLine destCommLine = destFaxCommonMode.CommLine;
            destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            // Line is copied before the check below, so the destination keeps the source Line
            // value even when it is Line3 or Line4. The check calls Equals on the source Line, so
            // that value must not be null.
            destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            // When the source line is "Line3" or "Line4", the destination CommLine
            // is set to "None". Otherwise the destination's existing CommLine value is left
            // untouched.
            if (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") || source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))
            {
                destCommLine.CommLine = "None";
            }
            // 海外送信
            destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            // ECMオフ
            destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            // V34モデムオフ
            destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            // 内外線転送
            CInOutSide destInOutSide = destFaxCommonMode.InOutSide;
            destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            // 原稿枚数
            destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            // 送信前設定確認メッセージ
            destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            // FAX送信定義
            CFaxSendMode destFaxSendMode = destFaxConfiguration.FaxSendMode;
            // 即時送信
            destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            // パスワード送信
            destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            // ポーリング送信
            destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            // Fコード
            destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            // 相手機ID送信
            destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            // 送信時刻指定
            CTimer destTimer = destFaxSendMode.Timer;
            // The send time is copied even when IsEnable is false.
            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            CTimeAccessValue destTimeAccessValue = destTimer.TimeAccessValue;
            destTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            // SUB
            destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            // TSID/PWD
            destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            // ファクス-インターネットファクス定義
            CCapability destCapability = destFaxConfiguration.IfaxMode.Capability;
            // ファクス-インターネットファクス
            destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            // 解像度
            CResolutionCapability destResolutionCapability = destCapability.ResolutionCapability;
            // The resolution flags are strings in V719 and booleans in V32, and ChengeBoolean
            // converts them. For example, "True" gives true and "" gives false.
            destResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            // 原稿サイズ
            CPaperCapability destPaperCapability = destCapability.PaperCapability;
            // The original-width and compression flags are already booleans on both sides, so they
            // copy directly, unlike the resolution flags above.
            destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            // データ圧縮方法
            CCompression destCompression = destCapability.Compression;
            destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            // 編集フラグ
            work.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV32.Common.CCommon.GetEditFlag(source.EditFlag);

            // Returns the same object now held in dest, so callers may use either the return value
            // or the ref argument.
            return dest;
        }

        /// <summary>
        /// boolean（String）をboolean（bool）に変更する
        /// </summary>
        /// <param name="strParam">設定値</param>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string is treated as false before Convert.ToBoolean is reached, which would
            // otherwise throw FormatException on it.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                // Convert.ToBoolean accepts "True" or "False" in any letter case, ignoring
                // surrounding white space. It returns false for null and throws FormatException
                // for any other text.
                return System.Convert.ToBoolean(strParam);
            }
        }

        /// <summary>
        /// オブジェクト一覧をコピーする
        /// </summary>
        /// <param name="sourceList">コピー元のオブジェクト一覧</param>
        /// <returns>コピーしたオブジェクト一覧</returns>
        public static CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this converts every source entry with no send-mode filter,
            // so the result has exactly one entry per source entry, in the same order.
            CAbbrCollection destList = new CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source in sourceList)
			{
                destList.Add(Convert(source));
			}

            return destList;
        }

        public static DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr();

            // SetDefault(true) runs before the transfer, so any member the transfer does not write
            // keeps its default value.
            dest.SetDefault(true);

            // The transfer takes its target as a ref object, so dest is passed through an
            // object-typed variable that starts out referring to the same instance.
            object destObject = dest;

            // SourceとDestの名前を合わせてデータをコピー
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.FieldToProp);
            // 商品毎に異なる名前があるのでソースのデータをDestProperty名に新しく追加した変数にセットする
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            // The returned entry carries the flag from GetEditFlag. That flag is assigned after
            // the transfer, so it replaces anything the transfer wrote there.
            return dest;
        }
    }
}
