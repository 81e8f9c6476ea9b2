// Written from the V64toV77 copy of this class in DataConvertV77 (019), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V64toV719.Address
{
    using System;
    /// <summary>
    /// Static helpers that turn V64 address book entries into V719 ones. Each entry is either built
    /// from scratch or written over an existing V719 record.
    /// </summary>
    public class CAbbr
    {
        #region staticメソッドの定義

        //--------------------------------------------------------------------------
        //アドレス帳データのコレクションを変換し渡す
        //      ：アドレス帳データのコレクションを作り直す場合
        //--------------------------------------------------------------------------
        /// <summary>
        /// アドレス帳データのコレクションを変換し渡す
        /// ：アドレス帳データのコレクションを作り直す場合
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection CreateCollection
            (DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbrCollection sourceList)
        {
            // A new V719 collection is returned, so the caller's source list is only read. Output
            // order follows source order, and entries that fail the send-mode check are dropped
            // without leaving gaps.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection ret = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbr item in sourceList)
            {
                // Declared inside the loop so it is null on every pass. ConvertItem then builds a
                // new V719 object each time. If the variable were hoisted out of the loop, the
                // second entry would overwrite the object already added for the first.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest = null;
                if (IsEnableSendMode(item))
                {
                    // ConvertItem both stores the new object in dest and returns it. The returned
                    // reference is what goes into the collection.
                    ret.Add(ConvertItem(item, ref dest));
                }
            }
            // The count can be lower than the source count. For example, five source entries with
            // one NotRegistered send mode give four V719 entries.
            return ret;
        }


        //--------------------------------------------------------------------------
        //アドレス帳データのコレクションを変換し渡す
        //      ：このメソッドで容量数超えた場合のエラー処理を必ず行ってください。
        //--------------------------------------------------------------------------
        /// <summary>
        /// アドレス帳データのコレクションを変換し渡す
        ///：このメソッドで容量数超えた場合のエラー処理を必ず行ってください。
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <returns></returns>
        public static int MoveCollection
            (DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbrCollection sourceList,
            ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList,
            int intStartIndex)
        {
            // Holds the destination indices whose V719 flag is Deleted or Modified, in ascending
            // order. It stays null when none match.
            int[] arrWork = null;
            // Counts the reusable slots recorded in arrWork.
            int counter = 0;
            // Counts the slots actually overwritten. This value is returned.
            int dest_counter = 0;

            // destCollection and destList refer to the same object. Slot scanning reads through
            // one and the overwrite reads through the other.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destCollection
                = destList as DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection;

            // Nothing is refilled when the start index is past the last destination slot. A
            // start index equal to Count - 1 still refills that final slot.
            if (intStartIndex <= destCollection.Count - 1)
            {
                // MIPS対応毎 [Edit(3)]と[Delete(2)]を消去しリストを作り直すので、該当以外のインデックス取得
                for (int i = intStartIndex; i <= destCollection.Count - 1; i++)
                {
                    // The flag is read from the existing V719 slot, not from the source. This
                    // decides which slots can be reused.
                    DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag destEditFlag = destCollection[i].EditFlag;
                    if (destEditFlag == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted
                        || destEditFlag == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        // The array grows by one element per match. The first match allocates a
                        // one-element array.
                        if (arrWork == null)
                        {
                            arrWork = new int[counter + 1];
                        }
                        else
                        {
                            // Enlarging copies the earlier indices across. temp holds counter
                            // elements, so Math.Min always picks temp.Length and nothing is lost.
                            int[] temp;
                            temp = arrWork;
                            arrWork = new int[counter + 1];
                            Array.Copy(temp, arrWork, Math.Min(counter + 1, temp.Length));

                        }
                        // Example with five destination slots and a start index of 1, flagged
                        // Registered, Deleted, Modified, Appended at indices 1 to 4: arrWork
                        // becomes [2, 3] and counter becomes 2.
                        arrWork[counter] = i;
                        counter = counter + 1;
                    }
                }


                // With no Deleted or Modified slot from the start index on, the source list is
                // never read and 0 is returned.
                if (counter > 0)
                {
                    // sourceList.EditFlag == [New(1)]と[None(0)]申請書の変更分を取得
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbr item in sourceList)
                    {
                        // Stops once every recorded slot has been filled, so later source entries
                        // are not examined.
                        if (dest_counter >= counter) break;

                        // The source flag is the V64 one. Only Appended, Registered and Modified
                        // entries can fill a slot. Deleted, NotRegistered and error-flagged source
                        // entries are passed over.
                        DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag sourceEditFlag = item.EditFlag;
                        if (sourceEditFlag == DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                            || sourceEditFlag == DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                            || sourceEditFlag == DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified)
                        {
                            if (IsEnableSendMode(item))
                            {
                                // The nth accepted source entry overwrites the nth recorded slot.
                                // Entries accepted beyond the recorded slots are not written; the
                                // returned count shows callers the capacity overrun the header
                                // speaks of.
                                DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest = destList[arrWork[dest_counter]];
                                // Because dest is not null, ConvertItem fills the existing V719
                                // object in place. The collection keeps the same reference at that
                                // index.
                                ConvertItem(item, ref dest);
                                // Advances only after a write. A source entry rejected by the flag
                                // or send-mode test does not use up a slot. In the earlier
                                // example, an Appended then a Registered source entry fill indices
                                // 2 and 3, and 2 is returned.
                                dest_counter = dest_counter + 1;
                            }
                        }
                    }
                }
            }
            // When fewer source entries qualify than slots were recorded, the remaining Deleted or
            // Modified slots keep their old content and flag. The gap shows as the return value
            // being below the number of recorded slots.
            return dest_counter;
        }

        //--------------------------------------------------------------------------
        // アドレス帳項目が、本アプリケーションにて使用する情報かを判別する。
        // true : 使用する情報、false : 使用しない情報
        //--------------------------------------------------------------------------
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbr source)
        {
            // The send mode comes from the V64 entry itself. The test below returns false only
            // when that mode is NotRegistered.
            DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.SendModeType mode = source.WhatIsMySendMode();
            if (mode != DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.SendModeType.NotRegistered &&
                mode != DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.SendModeType.NotRegistered &&
                mode != DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.SendModeType.NotRegistered)
                return true;

            return false;
        }
        

        //--------------------------------------------------------------------------
        //アドレス帳データ項目を変換し渡す
        //--------------------------------------------------------------------------
        /// <summary>
        /// アドレス帳データ項目を変換し渡す
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr ConvertItem
            (DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest)
        {
            // A null dest means build a new record. A non-null dest is written over field by
            // field, and any V719 field not assigned below keeps whatever the existing record
            // held.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();
            }

            // Identity and list-display fields are copied directly with no conversion.
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // 参照権限
            dest.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CReferLicence();
            // UseReferLicence and ReferGroupNo are set to fixed strings whatever the V64 entry
            // held. Only ReferPossibleLevel is carried over. ReferLicence is replaced by a new
            // object just above, so a reused dest loses its earlier licence settings.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            // 配信情報

            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            // 通知
            dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            // Of the notification e-mail settings, only ToInfo is copied.
            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            // EMail情報
            dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            // The subject and body numbers are copied as numbers. The message texts themselves are
            // not touched here.
            dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // アドレス情報
            dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            // The fields below copy every destination type's settings. The non-active types are
            // copied too, so switching SendMode later finds their values intact.
            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // FTP
            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            // FTP credentials, path, host and port are copied verbatim. No field in this block is
            // changed or checked.
            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            // SMB
            dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            // SMB user, password and folder are copied verbatim, as for FTP.
            dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            // Box
            dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            // A box destination keeps both its display name and its ID.
            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            // Fax
            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            // Internet FAX
            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            // SIP FAX
            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            // IP-ファクス
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            // The IP-address fax host and port are copied as a pair.
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // WebDav
            dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            // WebDav fields are independent assignments, so their order here has no effect.
            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // Links from this entry to another address or group number are copied unchanged.
            dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            // The certificate size and data are copied together, so the size stays consistent with
            // the data it describes.
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            // SmimeData is copied alongside the SmimeSetting fields above.
            dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // FAX情報
            // ユーザ認証設定（拡張プロジェクト）
            dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            // Fax line, overseas, ECM and V.34 settings are copied one to one.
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

            // Fax send options are copied one to one, including the sub-address and password
            // fields.
            dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            // The timer's hour and minute are copied as separate fields, not as one time value.
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // The Internet fax capability flags are copied here. Only the resolution flags need a
            // type change.
            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            // In V64 the resolution flags are strings, while V719 uses bools. ChengeBoolean turns
            // an empty string into false.
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            // Paper width and compression flags are assigned directly without ChengeBoolean.
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag is converted last, through the V64toV719 CCommon helper, rather than
            // copied.
            dest.EditFlag = UnityToUnity.V64toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            // This is the same object now held in dest, so the caller gets it both as the return
            // value and through the ref parameter.
            return dest;
        }

        /// <summary>
        /// 文字列型データをbool型に変換処理
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        private static bool ChengeBoolean(string strParam)
        {
            // The empty check comes first because Convert.ToBoolean throws FormatException on an
            // empty string. Otherwise "True" or "false" in any letter case, with surrounding
            // spaces, converts normally. Text such as "1" throws, and a null string gives false.
            if (strParam == "") return false;
            return System.Convert.ToBoolean(strParam);
        }

        //--------------------------------------------------------------------------
        //アドレス帳データのコレクションをバージョンアップ変換し渡す
        //--------------------------------------------------------------------------
        /// <summary>
        /// アドレス帳データのコレクションをバージョンアップ変換し渡す
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection Convert
                            (DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this applies no send-mode filter: every source entry is
            // converted and added, in order.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection ret =
                new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbr item in sourceList)
            {
                // Each entry goes through the reflection-based single-item Convert, not through
                // ConvertItem.
                ret.Add(Convert(item));
            }
            return ret;
        }

        //--------------------------------------------------------------------------
        //アドレス帳データをバージョンアップ変換し渡す
        //--------------------------------------------------------------------------
        /// <summary>
        /// アドレス帳データをバージョンアップ変換し渡す
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr Convert
                            (DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbr source)
        {
            // Only new objects are built here. Unlike ConvertItem, there is no path that
            // overwrites an existing V719 record.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr ret =
            new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();

            // Defaults are filled first, so V719 fields that the reflection copy does not reach
            // keep their default values.
            ret.SetDefault(true);

            // Transfer takes its target as a ref object, so ret is passed through this object
            // variable. ret keeps pointing at the instance handed in, so a replacement stored into
            // retSource by Transfer would not reach ret.
            object retSource = ret;

            // Copies from the V64 entry's properties into the V719 object's fields, as selected by
            // PropToField.
            CTransferByReflection.Transfer(source, ref retSource, CTransferByReflection.CopyMethod.PropToField);

            // Assigned after the reflection copy, so the converted flag is the value kept,
            // whatever the copy left in EditFlag.
            ret.EditFlag = UnityToUnity.V64toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return ret;
        }

        #endregion
    }
}
