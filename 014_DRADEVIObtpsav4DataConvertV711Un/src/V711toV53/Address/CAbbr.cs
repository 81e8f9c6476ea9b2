/*
 * Converts address entries from the V711 data objects into V53 data objects, either as a whole new
 * collection or by overwriting chosen slots of an existing one. Convert copies every entry by
 * reflection over a defaulted object. CreateCollection and MoveCollection instead go through
 * ConvertItem, which copies a fixed set of members, and both first use IsEnableSendMode to drop
 * entries whose send mode is not migrated. MoveCollection writes only into destination positions
 * whose EditFlag is 2 or 4, from a start index on, and reports how many it filled. On every path
 * the EditFlag is set last, from CCommon.GetEditFlag, so it wins over anything copied before it.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV53.Address
{

    /// <summary>
    /// Has only static methods and no fields, so calls share no state and can be made in any order.
    /// </summary>
    public class CAbbr
    {

        // 2.30からデータ構成が変わったアイテム
        public static DataObjectV53.Device.Address.CAbbrCollection CreateCollection(DataObjectV711.Device.Address.CAbbrCollection sourceList)
        {

            // Unlike Convert(sourceList), this skips entries whose send mode IsEnableSendMode
            // rejects. The result can therefore be shorter than sourceList, and positions do not
            // line up with the source.
            DataObjectV53.Device.Address.CAbbrCollection dest = new DataObjectV53.Device.Address.CAbbrCollection();

            // A null sourceList makes the foreach throw NullReferenceException. An empty one gives
            // an empty collection, not null.
            foreach (DataObjectV711.Device.Address.CAbbr it in sourceList)
            {
                // Kept entries are added in source order. Example: a source of three entries where
                // the middle one has send mode 11 gives a two-entry result, the first and third.
                if (IsEnableSendMode(it))
                {
                    // Passing a null reference makes ConvertItem build a fresh entry, so each
                    // added item is its own object and no entry is shared between positions.
                    DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr refNull1 = null;
                    dest.Add(ConvertItem(it, ref refNull1));
                }
            }

            // The result is always a new collection, so changes to it do not touch sourceList.
            return dest;

        }


        /// <summary>
        /// Unity以下の宛先情報の取込みを行いたいが、
        /// 扱いが難しいSendModeのアドレスは移行しない
        /// </summary>
        /// <param name="sourceList">gFA 3.39</param>
        /// <param name="destList">Unity 3.20</param>
        /// <param name="intStartIndex">0</param>
        /// <returns>データ移行した数</returns>
        public static int MoveCollection(DataObjectV711.Device.Address.CAbbrCollection sourceList, ref DataObjectV53.Device.Address.CAbbrCollection destList, int intStartIndex)
        {

            // This works in two passes. First it records the positions in destList, from
            // intStartIndex on, whose EditFlag is 2 or 4. Then it overwrites those positions in
            // order with source items whose EditFlag is 0, 1 or 3 and whose send mode can be
            // migrated. Example: with free positions 5 and 9 and three eligible source items, the
            // first two items fill 5 and 9, the third is not moved, and 2 is returned.
            int i = default(int);
            // This counts the overwritable positions found in destList and bounds how many source
            // items can be moved.
            int intChangeMaxCount = default(int);
            // This stays Nothing when no position qualifies. The second pass is guarded by
            // intChangeMaxCount > 0, so it is never indexed in that case.
            int[] arrAddItemNoList = null;

            //結果（正常）をzeroで初期化
            intChangeMaxCount = 0;
            //変換件数カウンタをゼロで初期化
            int intConverteCount = 0;


                // 変換元アイテム数だけループ
                if (intStartIndex <= destList.Count - 1)
                {

                    //================================
                    // Unity上書き対象アイテム
                    //================================
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {

                        // Only flags 2 and 4 mark a position as free to overwrite. Every other
                        // value, including ones not listed, leaves the position out.
                        switch (System.Convert.ToInt32(destList[i].EditFlag))
                        {
                            case 2:
                            case 4:

                                //上書き対象のアイテム番号を記録する
                                System.Array.Resize(ref arrAddItemNoList, intChangeMaxCount + 1);
                                // Positions are recorded in ascending index order, so the lowest
                                // free index is filled first. Example: flags 2 at index 5 and 4 at
                                // index 9 give the array {5, 9} and a count of 2.
                                arrAddItemNoList[intChangeMaxCount] = i;
                                intChangeMaxCount += 1;

                            break;
                        }

                    }

                    //================================
                    // gFA変換元アイテム
                    //================================
                    if (intChangeMaxCount > 0)
                    {

                        //上書き対象アイテム数だけループ
                        foreach (DataObjectV711.Device.Address.CAbbr srcItem in sourceList)
                        {

                            // Source items with EditFlag 2, 4 or any other value not listed are
                            // never moved, whatever their send mode.
                            switch (System.Convert.ToInt32(srcItem.EditFlag))
                            {
                                case 0:
                                case 1:
                                case 3:
                                    // 上書き対象のアイテムへコンバートする
                                    if (IsEnableSendMode(srcItem) && intConverteCount < intChangeMaxCount)
                                    {
                                        // This writes into the existing destination entry. Only
                                        // the members ConvertItem sets are replaced, and the rest
                                        // of the old entry keeps its values.
                                        { var refItem = destList[arrAddItemNoList[intConverteCount]]; ConvertItem(srcItem, ref refItem); destList[arrAddItemNoList[intConverteCount]] = refItem; }

                                        // The counter is both the number moved so far and the
                                        // index of the next free position. Once it reaches
                                        // intChangeMaxCount, later source items fail the check, so
                                        // the loop keeps running but writes nothing more.
                                        intConverteCount += 1;
                                    }

                                break;
                            }

                        }

                    }

                }


            // This is the number of positions overwritten, never more than intChangeMaxCount. It
            // is 0 when destList has no qualifying position.
            return intConverteCount;
        }

        /// <summary>
        ///  移行対象外のSendModeの場合はFalseを返す
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(DataObjectV711.Device.Address.CAbbr source)
        {

            // Send modes 4, 11 and 12 are not migrated. Every other value passes, including values
            // not listed here.
            switch (System.Convert.ToInt32(source.WhatIsMySendMode()))
            {
                case 4:
                case 11:
                case 12:
                    // Entries with these send modes are left out by both CreateCollection and
                    // MoveCollection. Convert does not call this check.
                    return false;
                    break;
                default:
                    return true;
                break;
            }

        }

        /// <summary>
        /// ”宛先情報(小)設定”以外
        /// </summary>
        /// <param name="source">2.30</param>
        /// <param name="dest">Unity3.20</param>
        /// <returns></returns>
        public static DataObjectV53.Device.Address.CAbbr ConvertItem(DataObjectV711.Device.Address.CAbbr source, ref DataObjectV53.Device.Address.CAbbr dest)
        {

            // A Nothing dest gets a new entry. Otherwise the given entry is overwritten in place
            // and returned.
            if ((dest == null))
            {
                // Only the top-level entry is created here. SendConfiguration, FaxConfiguration
                // and their nested parts are written into, not created, so the code below relies
                // on them already being present on dest.
                dest = new DataObjectV53.Device.Address.CAbbr();
            }

                // 共通部
                //アドレスDB削除は作成していない
                dest.AbbrNo = source.AbbrNo; // #003
                // These top-level members are copied as they are, with no conversion or check.
                dest.Name = source.Name;
                dest.SearchKey = source.SearchKey;
                dest.IsWellUse = source.IsWellUse;
                dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

                //refer licence
                dest.ReferLicence = new DataObjectV53.Device.Address.Parameter.CReferLicence();
                // The licence object was just replaced, so any licence data on an existing entry
                // is dropped. The use is always set to "Level", whatever the source held.
                dest.ReferLicence.UseReferLicence = "Level";
                // Only the possible level comes from the source. The group number is always reset
                // to "0".
                dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
                dest.ReferLicence.ReferGroupNo = "0";

                //送信アプリケーション固有部
                    dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
                    // E-mail宛先(Fax Only)の送信許可データも移行する
                        dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                            // Notification settings are copied as they are, alongside the send
                            // group.
                            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

                        // Subject and contents numbers are copied as numbers. The texts they may
                        // point to are not converted by this method.
                        dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                        dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

                    dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType; // #513
                        // Every address kind below is copied whatever this SendMode is, so the
                        // destination also gets values for kinds the entry does not use.
                        dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
                            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

                        // FTP
                            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                            // Passwords for FTP, SMB and WebDAV are copied as they are, with no
                            // conversion.
                            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

                        // SMB
                            dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                            // The SMB host, user, password and folder are copied field by field,
                            // like the other address kinds.
                            dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                            dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                            dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

                        // BOX
                            dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                            // The box name and ID are copied together. Neither is checked against
                            // any box list.
                            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

                        // FAX
                            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

                        // IFAX
                            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

                        // SIP_FAX
                            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

                        // ＩＰアドレスFAX
                            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                            // Port numbers are copied as they are, with no range check.
                            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

                            // The WebDAV members are listed in a different order from the other
                            // kinds. This has no effect, since each assignment stands on its own.
                            dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

                        // 対象のアドレスのAbbrNo:    #003
                        dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                        // 対象のグループのGroupAbbrNo:    #003
                        dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
                        // 2.32から暗号情報は署名証明書と暗号化証明書の2つを持つ
                        // 移行データは暗号化証明書の情報となる
                        dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                        dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                        // CertSize is copied, not recomputed from CertData, so the two match only
                        // as well as they did in the source.
                        dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                        dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                        // SmimeData is copied in addition to the SmimeSetting members above.
                        dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;


                    // Fax settings follow, copied member by member with the same nesting on both
                    // sides.
                    dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

                        dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
                            dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                            dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
                        dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                        dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                        // The ECM and V.34 switches keep their "OFF" sense, so the boolean values
                        // copy over unchanged.
                        dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
                            dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                            dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
                        dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                        dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck; // #513

                        dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                        dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                        dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                        dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                        dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
                            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                                // Hour and minute are copied separately with no range check, even
                                // when the timer is disabled.
                                dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                                dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
                        dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                        dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

                            // The overall capability is copied directly, while the resolution
                            // flags below go through a string-to-boolean step.
                            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

                                // The source resolution flags are strings. ChengeBoolean maps an
                                // empty value to False instead of failing in CBool.
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

                                // Paper width and compression flags are already booleans in the
                                // source, so they are assigned directly.
                                dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                                dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                                dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;



                //フラグ情報の変更　NOTHING　UPDATE　DELETE
                dest.EditFlag = DataConvertV711.UnityToUnity.V711toV53.Common.CCommon.GetEditFlag(source.EditFlag);



            // This is the same object now held in dest. When the caller passed an existing entry,
            // the caller's variable and the return value refer to one object.
            return dest;

        }

        /// <summary>
        /// An empty string gives False, and so does Nothing, since VB's = treats Nothing as equal
        /// to "". Any other value goes through CBool, which accepts "True" or "False" in any case,
        /// or numeric text. Any other text makes CBool throw InvalidCastException.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            // In C# a null string is not equal to "", so a null value skips this branch and goes
            // on to Convert.ToBoolean.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                // Convert.ToBoolean on a string returns false for null and matches "True" or
                // "False" in any case, with spaces around allowed. Any other text, such as "1" or
                // "on", throws FormatException.
                return System.Convert.ToBoolean(strParam);
            }
        }

        /// <summary>
        /// 情報(小)設定をUnity用に変換する
        /// </summary>
        /// <param name="sourceList">取り込み元</param>
        /// <returns></returns>
        public static DataObjectV53.Device.Address.CAbbrCollection Convert(DataObjectV711.Device.Address.CAbbrCollection sourceList)
        {

            // Every entry is converted with no send-mode check, unlike CreateCollection.
            DataObjectV53.Device.Address.CAbbrCollection dest = new DataObjectV53.Device.Address.CAbbrCollection();

            // A null sourceList throws here. Otherwise the result has exactly one entry per source
            // entry, in the same order.
            foreach (DataObjectV711.Device.Address.CAbbr it in sourceList)
            {
                // This calls the single-item Convert overload, which copies by reflection, not
                // ConvertItem's fixed member list.
                dest.Add(Convert(it));
            }

            // An empty source gives an empty collection, not null.
            return dest;

        }

        /// <summary>
        /// 個別変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV53.Device.Address.CAbbr Convert(DataObjectV711.Device.Address.CAbbr source)
        {

            // Defaults are set first so that the transfer below overwrites them. Members the
            // transfer does not set keep the defaults.
            DataObjectV53.Device.Address.CAbbr dest = new DataObjectV53.Device.Address.CAbbr();
            //defaultをセットする
            dest.SetDefault(true);
            // 共通項目をコピーする
            object objDest = dest;
            // EditFlag is assigned after this call, so the value mapped by GetEditFlag is what
            // remains, whatever the transfer wrote.
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToProp);
            // 変更フラグをコピー
            dest.EditFlag = DataConvertV711.UnityToUnity.V711toV53.Common.CCommon.GetEditFlag(source.EditFlag);

            // Each call returns a new entry, so entries converted from the same source do not
            // share state.
            return dest;

        }

    }

}
