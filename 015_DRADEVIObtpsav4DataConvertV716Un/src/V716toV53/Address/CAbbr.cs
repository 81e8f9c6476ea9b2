// Written from the V79toV53 copy of this class in DataConvertV79 (020), read as V7.16.
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV53.Address
{
    using System;

    using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV53.Common;

    using V53Address = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address;
    using V53Common = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common;
    using V53Param = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter;

    using V716Address = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
    using V716Common = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;

    /// <summary>
    /// 短縮データクラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 短縮データの作成を行う
        /// </summary>
        /// <param name="sourceList">V716.DataObj.短縮データ</param>
        /// <returns>V53.DataObj.短縮データ</returns>
        public static V53Address.CAbbrCollection CreateCollection(V716Address.CAbbrCollection sourceList)
        {
            // Builds a fresh V53 list. Unlike Convert, it skips entries whose send mode
            // IsEnableSendMode rejects, so the result can be shorter than the source.
            V53Address.CAbbrCollection destList = new V53Address.CAbbrCollection();

            foreach (V716Address.CAbbr obj in sourceList)
            {
                // Passing null makes ConvertItem allocate a new V53 entry, which is then added to
                // the list.
                V53Address.CAbbr dest = null;

                if (IsEnableSendMode(obj))
                {
                    destList.Add(ConvertItem(obj, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
        /// 個別データの移行
        /// </summary>
        /// <param name="sourceList">更新で読み込んだ V716の短縮データ</param>
        /// <param name="destList">IPフォームよりもらった V53の短縮データ</param>
        /// <param name="intStartIndex">処理開始Index</param>
        /// <returns>Indexの増加数</returns>
        /// <remarks>
        /// 対応可能なIndexにおいて良品条件に一致している場合…置き換え
        /// </remarks>
        public static int MoveCollection(V716Address.CAbbrCollection sourceList,
                                            ref V53Address.CAbbrCollection destList, int intStartIndex)
        {
            // intIndex records destination indices that may be overwritten, intMaxIndex counts
            // them, and intCurrentIndex counts the slots filled so far and becomes the return
            // value.
            int[] intIndex = null;
            int intMaxIndex = 0;
            int intCurrentIndex = 0;

            // Items are changed in place through this alias; the list itself is never replaced or
            // resized, so the caller's collection keeps its length.
            V53Address.CAbbrCollection refDest = destList;

            // The scan runs only when the start is not past the last element. With Count 5 and
            // start 4, only the last slot is scanned; with start 5, nothing is scanned and 0 is
            // returned.
            if (intStartIndex <= refDest.Count - 1)
            {
                // 対応可能インデックスの確認
                for (int intIndexDest = intStartIndex; intIndexDest <= refDest.Count - 1; intIndexDest++)
                {
                    // Only destination entries flagged Deleted or Registered count as writable
                    // slots; an entry with any other flag is left untouched.
                    switch (refDest[intIndexDest].EditFlag)
                    {
                        case V53Common.CEnumDefine.EEditFlag.Deleted:
                        case V53Common.CEnumDefine.EEditFlag.Registered:
                            // 対応可能なインデックス番号を配列に記録
                            Array.Resize<int>(ref (intIndex), intMaxIndex + 1);
                            intIndex[intMaxIndex] = intIndexDest;
                            intMaxIndex++;
                            break;

                    }
                }

                // If no writable slot was found, the source list is never read and 0 is returned.
                if (intMaxIndex > 0)
                {
                    // リストの取得
                    foreach (V716Address.CAbbr obj in sourceList)
                    {
                        // The loop stops as soon as every recorded slot has been used, so later
                        // source entries are not examined.
                        if (intCurrentIndex >= intMaxIndex) break;
                        V53Address.CAbbr dest = null;

                        // Only source entries flagged Appended, Modified or Registered are
                        // candidates; any other flag skips the entry without using up a slot.
                        switch (obj.EditFlag)
                        {
                            case V716Common.CEnumDefine.EEditFlag.Appended:
                            case V716Common.CEnumDefine.EEditFlag.Modified:
                            case V716Common.CEnumDefine.EEditFlag.Registered:
                                // An entry whose send mode is rejected is also skipped without
                                // using up a slot, so the next qualifying entry takes that slot.
                                if (IsEnableSendMode(obj))
                                {
                                    // Free slots are taken in scan order. Qualifying source entries
                                    // beyond the slots found are not written.
                                    dest = refDest[intIndex[intCurrentIndex]];
                                    // 置き換え変換を行う
                                    ConvertItem(obj, ref dest);
                                    // The counter advances only after a write, so it always points
                                    // at the next free slot in intIndex.
                                    intCurrentIndex++;
                                }
                                break;
                        }
                    }
                }
            }

            // Number of slots actually filled, not the number of source entries. With free slots
            // at 2 and 5 and three qualifying entries, the third entry is not written.
            return intCurrentIndex;
        }

        /// <summary>
        /// 送信方式を確認し変換するかどうかを確認
        /// </summary>
        /// <param name="source">V716系の短縮データ</param>
        /// <returns>true 送信方式は対応可能 / false 送信方式は対応不可能</returns>
        private static bool IsEnableSendMode(V716Address.CAbbr source)
        {
            // The switch always overwrites this initial value.
            Boolean ret = true;

            // The NotRegistered and WebDav send modes give false; every other mode returns true.
            // Both CreateCollection and MoveCollection use this result as a filter.
            switch (source.WhatIsMySendMode())
            {
                case V716Common.CEnumDefine.SendModeType.NotRegistered:
                case V716Common.CEnumDefine.SendModeType.WebDav:

                    ret = false;
                    break;
                default:
                    ret = true;
                    break;
            }

            return ret;
        }

        /// <summary>
        ///  個別データ変換
        /// </summary>
        /// <param name="source">V716の短縮データ</param>
        /// <param name="dest">V53の短縮データ</param>
        public static V53Address.CAbbr ConvertItem(V716Address.CAbbr source, ref V53Address.CAbbr dest)
        {
            // From MoveCollection, dest is an existing list entry that is overwritten in place, so
            // any member not assigned below keeps that slot's previous value. From
            // CreateCollection, dest is null and a new object is made. Unlike Convert, that new
            // object does not go through SetDefault.
            if (dest == null)
            {
                dest = new V53Address.CAbbr();
            }

            // 短縮No
            dest.AbbrNo = source.AbbrNo;

            // 短縮名
            dest.Name = source.Name;

            // あいうえお
            dest.SearchKey = source.SearchKey;

            // よく使う
            dest.IsWellUse = source.IsWellUse;

            //通信指定の有効/無効
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            //ファイル参照ライセンス
            dest.ReferLicence = new V53Param.CReferLicence();
            // Only the possible level comes from the source. The usage mode is always set to the
            // literal "Level", and the group number to "0", whatever the source holds.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            // ReferLicence is replaced with a new object, while the SendConfiguration and
            // FaxConfiguration values below are written into dest's existing nested objects, so a
            // reused slot keeps those instances.
            dest.ReferLicence.ReferGroupNo = "0";

            //送信設定
            // 送信方式
            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            //通知先指定情報
            dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            // Of the notification settings, only the flag and the e-mail recipient are carried
            // over.
            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            //E-mail情報
            dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            // Subject and body are carried as numbers, not text.
            dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            // 送信先存住情報
            dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            // The send mode value is copied unchanged. In CreateCollection and MoveCollection,
            // IsEnableSendMode has already rejected entries whose mode is NotRegistered or WebDav.
            dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            //E-MAIL送信情報
            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            //FTP Server送信情報
            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            // The FTP credentials and connection settings are copied as stored, with no conversion
            // between versions.
            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            //SMB送信情報
            dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            // SMB host, user, password and folder are copied as stored.
            dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            //ボックス送信情報
            dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            // The box name and box ID are copied separately.
            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            //FAX送信
            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            //IFAX送信
            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            //SIP-FAX送信
            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            //IPアドレスFAX送信情報
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            //WebDAV送信情報
            dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            // The WebDAV settings are copied for every entry that reaches this method, whatever
            // its send mode.
            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            //親短縮NO
            dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            //親グループ短縮ＮＯ
            dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            //S/MIME設定
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            // The S/MIME address number, type, certificate size and certificate data are copied as
            // separate members, so the size and data stay as they were in the source.
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            // SmimeData is copied as a separate member alongside the SmimeSetting fields above.
            dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;


            //FAX設定
            //ネットワークファックス
            dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            //ファックス共通
            dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            // The communication line settings are copied member by member into dest's existing
            // CommLine object.
            dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            //ファックス送信
            dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            // Timer hour and minute are copied separately into dest's existing TimeAccessValue.
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            //IFAXモード
            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            // The resolution flags are strings in V716 and are turned into booleans for V53 by
            // ChengeBoolean, so "" becomes false and "True" becomes true.
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            // The paper width flags are copied directly, with no string conversion.
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            // The compression flags are copied directly, with no string conversion.
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            //編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

        /// <summary>
        /// true/false変換
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        private static Boolean ChengeBoolean(string strParam)
        {
            // An empty string is mapped to false before the conversion, because
            // System.Convert.ToBoolean throws FormatException for "". Other text must read "true"
            // or "false", ignoring case and surrounding spaces, or it throws as well.
            if (strParam == "")
            {
                return false;
            }

            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// CAbbrCollection変換
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換後</returns>
        public static V53Address.CAbbrCollection Convert(V716Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, there is no send-mode filter here, so every source entry is
            // converted and the result has the same count as the source.
            V53Address.CAbbrCollection destList = new V53Address.CAbbrCollection();
            foreach (V716Address.CAbbr obj in sourceList)
            {
                destList.Add(Convert(obj));
            }

            return destList;
        }

        /// <summary>
        /// CAbbr変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換後</returns>
        public static V53Address.CAbbr Convert(V716Address.CAbbr source)
        {
            var dest = new V53Address.CAbbr();
            // This path uses SetDefault plus a reflection copy instead of ConvertItem's explicit
            // field mapping, so the fixed ReferLicence values and string-to-boolean conversions
            // from ConvertItem are not applied here.
            dest.SetDefault(true);

            var convDest = (object)dest;
            // Transfer needs an object-typed ref target, hence the cast. The method keeps using
            // dest, so it relies on Transfer filling that same instance.
            CTransferByReflection.Transfer(source, ref convDest, CTransferByReflection.CopyMethod.FieldToProp);

            // Set after the reflection copy, so the GetEditFlag result replaces any EditFlag value
            // the transfer may have written.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
