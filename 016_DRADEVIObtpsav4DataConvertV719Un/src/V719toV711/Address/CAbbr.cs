/*
 * Converts abbreviated destination entries from the V719 data model to V711 along two paths.
 * ConvertItem maps fields explicitly and fixes the reference licence to level mode.
 * CreateCollection uses it and keeps only entries whose send mode is neither None nor
 * NotRegistered. MoveCollection uses it to overwrite edited rows of an existing V711 list in
 * place. Convert instead starts each entry from V711 defaults, copies fields by reflection and
 * keeps every entry. All members are static and share no state, and both paths remap the edit flag
 * through a common helper.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter;
using V719Address = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using V711Address = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
using V719Common = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using V711Common = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV711.Address
{
    /// <summary>
    /// 短縮配信先クラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// コレクションの作成
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static V711Address.CAbbrCollection CreateCollection(V719Address.CAbbrCollection sourceList)
        {
            // Entries that fail IsEnableSendMode are dropped, so the result can be shorter than
            // the source; for example, three entries where one reports None yield a two-entry
            // list.
            V711Address.CAbbrCollection returnList = new V711Address.CAbbrCollection();

            //送信モードでNoDestination、InvalidDestinationTypeでないデータのみを移行する
            foreach (V719Address.CAbbr item in sourceList)
            {
                // Reset to null on every pass so ConvertItem allocates a fresh V711 entry instead
                // of refilling the previous one.
                V711Address.CAbbr tempItem = null;

                if (IsEnableSendMode(item))
                {
                    returnList.Add(ConvertItem(item, ref tempItem));
                }
            }
            return returnList;
        }

        /// <summary>
        /// 短縮配信先の補完
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <returns>補完したアイテムの件数</returns>
        public static int MoveCollection(V719Address.CAbbrCollection sourceList, ref V711Address.CAbbrCollection destList, int intStartIndex)
        {
            // move_count stays zero unless the scan below runs; the array holds the destination
            // indexes that may be overwritten, arrstIndex counts them, and add_cnt counts how many
            // have been filled.
            int move_count = 0;
            int[] arrstNotEnableDestinationEditIndex = null;

            int arrstIndex = 0;
            int add_cnt = 0;

            int tempInt;
            // Nothing is scanned and zero is returned when the start index is past the last
            // destination row. For example, with 5 rows, a start of 3 scans rows 3 and 4, and a
            // start of 4 scans row 4.
            if (intStartIndex <= destList.Count - 1)
            {
                for (tempInt = intStartIndex; tempInt <= destList.Count - 1; tempInt++)
                {
                    V711Common.CEnumDefine.EEditFlag edtFlg = destList[tempInt].EditFlag;
                    // Only rows flagged Appended or Modified are taken as slots to overwrite, and
                    // their indexes are gathered in ascending order.
                    if (edtFlg == V711Common.CEnumDefine.EEditFlag.Appended || edtFlg == V711Common.CEnumDefine.EEditFlag.Modified)
                    {
                        //配信先可以のAbbrCollectionでEditの行数をカウントする
                        int[] iarrstTemp = arrstNotEnableDestinationEditIndex;
                        // The array grows by one per match: a new array is allocated and the
                        // earlier indexes are copied in, so after the scan it holds exactly
                        // arrstIndex entries.
                        arrstNotEnableDestinationEditIndex = new int[arrstIndex + 1];
                        if (iarrstTemp != null)
                        {
                            System.Array.Copy(iarrstTemp, arrstNotEnableDestinationEditIndex, Math.Min(arrstIndex + 1, iarrstTemp.Length));
                        }
                        arrstNotEnableDestinationEditIndex[arrstIndex] = tempInt;
                        arrstIndex = arrstIndex + 1;
                    }
                }
                // Worked example: take 5 destination rows and a start of 1, with rows 2 and 4
                // edited, so the slots are [2, 4]. The source has A (Registered), B (Appended), C
                // (Deleted) and D (Registered), all with a usable send mode. A goes into row 2 and
                // C into row 4. B is skipped for its flag and D because the slots are used up. The
                // method returns 2.
                if (arrstIndex > 0)
                {
                    //データ取得
                    foreach (V719Address.CAbbr item in sourceList)
                    {
                        //編集されていて送信不可のものは内部登録しない
                        V719Common.CEnumDefine.EEditFlag edtFlg = item.EditFlag;
                        // Only source entries whose flag is Registered or Deleted are considered
                        // for filling a slot.
                        if (edtFlg == V719Common.CEnumDefine.EEditFlag.Registered || edtFlg == V719Common.CEnumDefine.EEditFlag.Deleted || edtFlg == V719Common.CEnumDefine.EEditFlag.Registered)
                        {
                            // The loop keeps walking the source after every slot is filled, but
                            // this guard stops any further writes.
                            if (add_cnt < arrstIndex && IsEnableSendMode(item))
                            {
                                V711Address.CAbbr dest = destList[arrstNotEnableDestinationEditIndex[add_cnt]];
                                // Because dest is a non-null row from destList, ConvertItem writes
                                // into that existing object, so the list is changed in place;
                                // fields ConvertItem does not set keep the row's previous values.
                                ConvertItem(item, ref dest);
                                add_cnt = add_cnt + 1;
                            }
                        }
                    }
                }
                // The result is the number of rows overwritten, never more than the number of
                // edited rows found.
                move_count = add_cnt;
            }
            return move_count;
        }

        /// <summary>
        /// 短縮先送信モードの確認
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(V719Address.CAbbr source)
        {
            // Returns false only for None and NotRegistered; every other send mode is treated as
            // sendable.
            V719Common.CEnumDefine.SendModeType send_mode = source.WhatIsMySendMode();
            //NoDestinationまたはInvalidDestinationTypeならばFALSEを返します
            if ((send_mode == V719Common.CEnumDefine.SendModeType.None) || (send_mode == V719Common.CEnumDefine.SendModeType.NotRegistered) || (send_mode == V719Common.CEnumDefine.SendModeType.NotRegistered))
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// 短縮配信先の変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static V711Address.CAbbr ConvertItem(V719Address.CAbbr source, ref V711Address.CAbbr dest)
        {
            // A null dest gets a new entry, which is also handed back through the ref; a non-null
            // dest is filled in place, which MoveCollection relies on.
            if (null == dest)
            {
                dest = new V711Address.CAbbr();
            }

            V711Address.CAbbr tempItem = dest;
            // 短縮先番号
            tempItem.AbbrNo = source.AbbrNo;
            // 名称
            tempItem.Name = source.Name;
            // 検索キー
            tempItem.SearchKey = source.SearchKey;
            // よく使う短縮設定
            tempItem.IsWellUse = source.IsWellUse;
            // 通信設定に登録のチェック
            tempItem.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is the only nested object replaced outright. It is forced to
            // level-based reference with group "0", so only the source's level survives and the
            // source's own group number and licence type are dropped.
            tempItem.ReferLicence = new CReferLicence();
            // 参照先の種類
            tempItem.ReferLicence.UseReferLicence = "Level";
            // 参照先レベル
            tempItem.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            // 参照先グループ番号
            tempItem.ReferLicence.ReferGroupNo = "0";

            // From here on, nested objects of dest are written into rather than replaced, so dest
            // must already carry them; a null one would raise a NullReferenceException.
            CSendConfiguration sendConfig = tempItem.SendConfiguration;
            //グループ設定されてるか
            sendConfig.SendGroup = source.SendConfiguration.SendGroup;
            // 通知モード
            CNotificationMode notificationMode = sendConfig.NotificationMode;
            notificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            // 宛先
            notificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            // Email情報
            CEmailInfo emailInfo = sendConfig.EmailInfo;
            emailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            emailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            // 送信先種別
            sendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;
            // 送信先情報
            CAddressInfo addressInfo = sendConfig.AddressInfo;
            // Send mode, target address type and the settings of each protocol are copied
            // unconditionally, not just those of the selected mode, so the V711 entry carries all
            // of them.
            addressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            // Email送信情報
            addressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // サーバ送信設定
            CFtpServerMode fctpServerMode = addressInfo.FtpServerMode;
            fctpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            fctpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            fctpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            fctpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            fctpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            fctpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            fctpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            fctpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // SMB送信設定
            CSmbMode smbMode = addressInfo.SmbMode;
            smbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            smbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            smbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            smbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            // Box送信設定
            CBoxMode boxMode = addressInfo.BoxMode;
            boxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            boxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;


            //Fax送信設定
            addressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            //インターネットファックス
            addressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            //SIPファックス
            addressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            // IP アドレス FAX送信設定
            CIPAddressFaxMode IPAddressFaxMode = addressInfo.IPAddressFaxMode;
            IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // WebDAV送信設定
            CWebDavMode webDavMode = addressInfo.WebDavMode;
            webDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            webDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            webDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            webDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            webDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            webDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            webDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            //短縮先
            addressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            //グループ短縮先
            addressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            //S/Mime
            addressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            addressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            addressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            addressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            addressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // FAX通信情報
            CFaxConfiguration faxConfiguration = tempItem.FaxConfiguration;
            faxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            // FAX共通情報
            CFaxCommonMode faxCommonMode = faxConfiguration.FaxCommonMode;
            faxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            // FAXプロトコル
            CCommLine commLine = faxCommonMode.CommLine;
            commLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            commLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            // FAXプロトコル海外設定
            faxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            // FAXプロトコル(ECM)
            faxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            // FAXプロトコル(V.34)
            faxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            // FAXプロトコル情報
            CInOutSide inOutSide = faxCommonMode.InOutSide;
            inOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            inOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            //原稿枚数
            faxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            //原稿のチェック
            faxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            // FAX送信情報
            CFaxSendMode faxSendMode = faxConfiguration.FaxSendMode;
            // ファクス　(簡易送信)
            faxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            //ファクス　(パスワード送信)
            faxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            //ファクス　(ポーリング送信)
            faxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            //ファクス　(F/コード)
            faxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            //ファクス　(ID送信)
            faxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            //ファクス　タイマー送信/時間指定　(タイマー)
            CTimer timer = faxSendMode.Timer;
            timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            //ファクス　タイマー送信/時間指定　(時間)
            CTimeAccessValue timeAccessValue = timer.TimeAccessValue;
            timeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            timeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            //TX-SUB
            faxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            //TX-PWD
            faxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            //InterNetFax対応
            CCapability capability = faxConfiguration.IfaxMode.Capability;
            capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            //解像度設定
            CResolutionCapability resolution = capability.ResolutionCapability;
            // The five resolution values pass through ChengeBoolean instead of being assigned
            // directly, turning the source strings into booleans.
            resolution.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            resolution.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            resolution.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            resolution.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            resolution.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            //給紙サイズ
            CPaperCapability paper = capability.PaperCapability;
            paper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            paper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            paper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            //圧縮符号化方式
            CCompression compression = capability.Compression;
            compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag is mapped between the two enum types by CCommon.GetEditFlag rather
            // than copied.
            tempItem.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // dest and tempItem are the same object, so the return value is the filled entry in
            // both the new and the reused case.
            return dest;
        }

        /// <summary>
        /// 文字列の変換
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string is handled before conversion, since Convert.ToBoolean raises
            // FormatException for it. Any other non-null value must read "True" or "False" in any
            // letter case, or the same exception is raised. Convert.ToBoolean returns false for a
            // null string.
            if ("" == strParam)
            {
                return false;
            }

            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// 短縮配信先の変換
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static V711Address.CAbbrCollection Convert(V719Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this keeps every source entry regardless of send mode, and
            // each entry is converted by reflection rather than by ConvertItem.
            V711Address.CAbbrCollection returnAbbrCollection = new V711Address.CAbbrCollection();
            foreach (V719Address.CAbbr item in sourceList)
            {
                returnAbbrCollection.Add(Convert(item));
            }
            return returnAbbrCollection;
        }

        /// <summary>
        /// 短縮配信先の変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static V711Address.CAbbr Convert(V719Address.CAbbr source)
        {
            V711Address.CAbbr dest = new V711Address.CAbbr();
            // Defaults are applied first so that fields the reflection transfer does not write
            // keep default values.
            dest.SetDefault(true);
            object transferDest = dest;
            // Fields are copied from the source into dest through the object reference, using the
            // FieldToField copy method.
            CTransferByReflection.Transfer(source, ref transferDest, CTransferByReflection.CopyMethod.FieldToField);
            // The edit flag is set after the transfer so the translated V711 flag is the final
            // value, whatever the reflection copy wrote to it.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
