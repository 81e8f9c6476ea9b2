/*
 * Converts abbreviated address entries from V79 objects to V66s objects in three ways.
 * CreateCollection builds a new list that keeps only entries with a usable send mode. Convert
 * builds one destination entry for every source entry, starting from defaults and filling it by
 * reflection. MoveCollection writes qualifying source entries into existing destination slots
 * flagged Appended. CreateCollection and MoveCollection both go through ConvertItem, which copies
 * field by field and can either allocate a destination or fill an existing one in place;
 * IsEnableSendMode is the filter they share. Every path ends by mapping EditFlag through
 * CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV66s;
using DRADEVIO.bt.psa.v4.DataObjectV79;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV66s.Address
{
    /// <summary>
    /// 短縮宛先情報をV79からV66sへ変換するクラスです。
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// CAbbrCollectionを生成する
        /// </summary>
        /// <param name="sourceList">変換元のリスト</param>
        /// <returns>変換先のリスト</returns>
        public static DataObjectV66s.Device.Address.CAbbrCollection CreateCollection(DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            // The result is a fresh collection, and entries rejected by IsEnableSendMode are left
            // out. For example, with 5 sources of which 2 report NotRegistered, the result holds
            // 3. sourceList must not be null, since foreach over null throws.
            DataObjectV66s.Device.Address.CAbbrCollection abbrColllection = new DataObjectV66s.Device.Address.CAbbrCollection();

            foreach (DataObjectV79.Device.Address.CAbbr source in sourceList)
            {
                // dest is reset to null for each entry so that ConvertItem allocates a new object
                // instead of overwriting the previous one.
                DataObjectV66s.Device.Address.CAbbr dest = null;
                // The filter runs before conversion, so rejected entries are never converted at
                // all.
                if (IsEnableSendMode(source))
                {
                    abbrColllection.Add(ConvertItem(source, ref dest));
                }
            }
            return abbrColllection;
        }

        /// <summary>
        /// 送信先設定情報を移送する
        /// APIでは送信先情報の追加編集が行われるが、したいが
        /// 元⇒先に一つづつ追加された場合、dest⇒sourceに新規追加されるとは限らない。そのための対応
        /// </summary>
        /// <param name="sourceList">変換元のリスト</param>
        /// <param name="destList">変換先のリスト 変換先（追加先）のリスト</param>
        /// <param name="intStartIndex">変換先リストの開始インデックス</param>
        /// <returns>元の数でなくて追加・更新が加算された結果を返すこと</returns>
        public static int MoveCollection(
            DataObjectV79.Device.Address.CAbbrCollection sourceList,
            ref DataObjectV66s.Device.Address.CAbbrCollection destList,
            int intStartIndex)
        {
            //--- 開始インデックス位置から追加されている編集フラグと、設定対象かどうを判定
            int[] changeIndex = null;   //--- 編集フラグがADD・AUTOADDになっている場合のインデックスを格納する
            // Counts the Appended slots found, and is also the next free position in changeIndex.
            int blankIndex = 0;         //--- 編集フラグADD・AUTOADDを格納しようとする場合のインデックス
            // Number of slots already filled from the source. It is both the return value and the
            // index of the next slot to use.
            int futureIndex = 0;
            // temporaryList refers to the same collection object as destList, so the in-place
            // conversions below change the caller's list; destList itself is never reassigned.
            DataObjectV66s.Device.Address.CAbbrCollection temporaryList = destList;
            // A start index past the last element skips all work and returns 0.
            if (intStartIndex <= temporaryList.Count - 1)
            {
                // Scans from intStartIndex to the end; entries before the start index are never
                // examined or changed.
                for (int intDestCount = intStartIndex; intDestCount <= temporaryList.Count - 1; intDestCount++)
                {
                    // Only the EditFlag of a destination entry decides whether it counts as a
                    // slot; if the slot is used, its other contents are overwritten.
                    DataObjectV66s.Device.Common.CEnumDefine.EEditFlag setFlag = temporaryList[intDestCount].EditFlag;
                    if ((setFlag == DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended) ||
                        (setFlag == DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended))
                    {
                        // changeIndex grows by one element per match, and Array.Resize allocates
                        // it on the first match. It ends up holding the indices of the Appended
                        // entries in ascending order. Example: start 2, count 7 and Appended at 2,
                        // 4 and 6 give changeIndex {2, 4, 6} and blankIndex 3.
                        Array.Resize(ref changeIndex, blankIndex + 1);
                        changeIndex[blankIndex] = intDestCount;
                        blankIndex++;
                    }
                }

                //--- 追加対象の送信先（文字列が取得できていたら 追加）が見つかったら
                if (blankIndex > 0)
                {
                    //--- SourceにD.Sで設定されている通知先が登録されている
                    foreach (DataObjectV79.Device.Address.CAbbr source in sourceList)
                    {
                        DataObjectV79.Device.Common.CEnumDefine.EEditFlag flag = source.EditFlag;
                        // Only source entries flagged Registered or Modified are moved; any other
                        // source entry is skipped without using up a slot.
                        if ((flag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered) ||
                            (flag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered) ||
                            (flag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified))
                        {
                            // Entries that fail the send-mode check also use no slot. Once every
                            // slot is filled, the remaining sources are still iterated but
                            // ignored.
                            if (IsEnableSendMode(source) && futureIndex < blankIndex)
                            {
                                // Slots are filled in order; the nth qualifying source entry goes
                                // to the nth ADD/AUTOADD slot. Example: slots at 5 and 7, and
                                // three qualifying sources; the third finds no slot and is not
                                // written.
                                DataObjectV66s.Device.Address.CAbbr dest = temporaryList[changeIndex[futureIndex]];
                                // dest is non-null here, so ConvertItem fills the existing list
                                // element in place rather than creating a new one. Its EditFlag is
                                // replaced by the source's mapped flag.
                                ConvertItem(source, ref dest);
                                futureIndex++;
                            }
                        }
                    }
                }
            }
            // Returns the number of slots filled, not the number of sources. Continuing the
            // example above, two qualifying sources overwrite slots 2 and 4, slot 6 is left
            // untouched, and 2 is returned.
            return futureIndex;
        }

        /// <summary>
        /// 送信先として使用できるかどうか
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>送信先として使用できるか</returns>
        private static bool IsEnableSendMode(DataObjectV79.Device.Address.CAbbr source)
        {
            // The decision rests only on the mode returned by WhatIsMySendMode: NotRegistered
            // gives false and every other mode gives true.
            DataObjectV79.Device.Common.CEnumDefine.SendModeType mode = source.WhatIsMySendMode();

            //--- 送信先設定モードがWSD Scanまたは、WSD SMBの場合は、変換対象外
            if ((mode == DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered) ||
                (mode == DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered) ||
                (mode == DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered))
            {
                return false;
            }
            return true;
        }


        /// <summary>
        /// 1件分の変換処理
        /// </summary>
        /// <param name="source">既存設定ツールのオブジェクト</param>
        /// <param name="dest">新設定ツールのオブジェクト</param>
        public static DataObjectV66s.Device.Address.CAbbr ConvertItem(DataObjectV79.Device.Address.CAbbr source, ref DataObjectV66s.Device.Address.CAbbr dest)
        {
            // A null dest means create a new entry; a non-null dest is updated in place. The same
            // object is also returned, so callers can use either the ref argument or the return
            // value.
            if (dest == null)
            {
                dest = new DataObjectV66s.Device.Address.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is always replaced with a new object, so any licence data already on a
            // reused dest is discarded. Of its three values, only ReferPossibleLevel comes from
            // the source.
            dest.ReferLicence = new DataObjectV66s.Device.Address.Parameter.CReferLicence();

            //-- D.Sの固定値対応
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            #region -- 送信情報

            // Unlike ReferLicence, the SendConfiguration and FaxConfiguration subobjects are not
            // created here. Values are written into the nested objects dest already has, so source
            // and dest must both have every one of them populated, or a NullReferenceException
            // follows.
            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            #region -- アドレス情報

            dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            #region -- ftp

            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            #endregion

            #region -- smb

            dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            #endregion

            #region -- box

            dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            #endregion

            #region -- netFAX

            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            #endregion

            #region -- ifax

            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            #endregion

            #region -- SipFax

            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            #endregion

            #region -- IPAdressFax

            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            #endregion
            #region -- webdav

            dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            #endregion
            //--- その他
            dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            #endregion //--- アドレス情報

            #endregion //--- 送信情報

            //--- FaxConfiguration
            #region ---FaxConfiguration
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
            #region -- FCode

            dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            #endregion

            #region -- ID送信

            dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            #endregion

            #region -- タイマー

            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            #endregion

            dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            #region -- キャピリティ

            #region -- 解像度

            // V79 holds these resolution flags as strings while V66s holds booleans, so each one
            // goes through ChengeBoolean. A value it cannot parse throws and aborts the whole
            // entry conversion.
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            #endregion

            #region -- ペーパー

            // The paper width and compression flags below are already booleans on both sides, so
            // they are copied directly.
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            #endregion

            #region -- 符号

            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            #endregion
            #endregion

            #endregion

            // EditFlag is set after every other field. It is the only value mapped through
            // CCommon.GetEditFlag, since the two versions use different enum types.
            dest.EditFlag = V79toV66s.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        /// <summary>
        /// An empty string yields false without parsing. Any other value goes to Convert.ToBoolean,
        /// which returns false for null, accepts True or False in any letter case with surrounding
        /// whitespace, and throws FormatException otherwise. Example: "TRUE" gives true, "" gives
        /// false, and "1" throws.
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
        /// リストを変換する
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換先</returns>
        public static DataObjectV66s.Device.Address.CAbbrCollection Convert(DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this converts every entry with no send-mode filter, so the
            // result has the same count and order as sourceList.
            DataObjectV66s.Device.Address.CAbbrCollection destObjs = new DataObjectV66s.Device.Address.CAbbrCollection();

            foreach (DataObjectV79.Device.Address.CAbbr source in sourceList)
            {
                destObjs.Add(Convert(source));
            }

            return destObjs;
        }

        /// <summary>
        /// 1件変換する
        /// </summary>
        /// <param name="source">変換元の1件</param>
        /// <returns>変換先の1件</returns>
        public static DataObjectV66s.Device.Address.CAbbr Convert(DataObjectV79.Device.Address.CAbbr source)
        {
            //--- 返却値作成
            DataObjectV66s.Device.Address.CAbbr dest = new DataObjectV66s.Device.Address.CAbbr();

            //--- プロパティをデフォルト値で初期化
            dest.SetDefault(true);

            //--- フィールド→プロパティへ値を転送
            object obj = dest;
            // SetDefault runs first so that members the transfer does not write keep their
            // defaults. dest is passed through an object variable because Transfer takes a ref
            // object, and the method keeps using dest afterwards, so it relies on Transfer filling
            // that same instance. EditFlag is assigned after the transfer, so the mapped V66s
            // value replaces anything the transfer wrote there.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.FieldToProp);

            //--- EditFlag変換
            dest.EditFlag = V79toV66s.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
