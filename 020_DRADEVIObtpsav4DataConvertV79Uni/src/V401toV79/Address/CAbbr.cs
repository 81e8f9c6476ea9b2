/*
 * Converts V401 address-book entries into V79 entries in three ways. CreateCollection builds a new
 * collection, and MoveCollection overwrites chosen slots of an existing list. Both of these skip
 * entries that IsEnableSendMode rejects and both copy fields one by one through ConvertItem. The
 * two Convert overloads apply no send-mode filter: they start from SetDefault(true) and move
 * properties by reflection. All three ways finish by mapping the edit flag through
 * Common.CCommon.GetEditFlag, and the static methods share no state between calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V401toV79.Address
{

    /// <summary>
    /// アドレス帳変換クラス
    /// </summary>
    /// <remarks></remarks>
    public class CAbbr
    {

        /// <summary>
        /// Builds a new collection from the entries whose send mode exists in the newer format.
        /// Entries with syrivo, bt_ftp or bt_smb are dropped, so the result can be shorter than
        /// the source. An empty source gives an empty collection.
        /// </summary>
        public static DataObjectV79.Device.Address.CAbbrCollection CreateCollection(DataObjectV401.Device.Address.CAbbrCollection sourceList)
        {

            // The entries that are kept stay in source order.
            DataObjectV79.Device.Address.CAbbrCollection dest = new DataObjectV79.Device.Address.CAbbrCollection();
            DataObjectV79.Device.Address.CAbbr destItem = default(DataObjectV79.Device.Address.CAbbr);

            // Only entries whose send mode is NotRegistered, as decided by IsEnableSendMode, are
            // skipped. Every other entry is converted.
            foreach (DataObjectV401.Device.Address.CAbbr sourceSubItem in sourceList)
            {
                //SendModeがBtのアドレス帳は対象外
                if (!IsEnableSendMode(sourceSubItem))
                {

                }
                else
                {
                    // destItem must be reset before each call. Otherwise ConvertItem would
                    // overwrite the object already added on the previous pass, and the same object
                    // would sit in the collection twice.
                    destItem = null;
                    dest.Add(ConvertItem(sourceSubItem, ref destItem));
                }
            }

            return dest;

        }

        public static int MoveCollection(DataObjectV401.Device.Address.CAbbrCollection sourceList, ref DataObjectV79.Device.Address.CAbbrCollection destList, int intStartIndex)
        {

            // addIndex records the writable positions in destList. It starts as null, and
            // Array.Resize creates it and then grows it by one slot per hit.
            int[] addIndex = null;
            // listIndex is the number of writable positions found.
            int listIndex = 0;
            int i = default(int);
            // moveCount is the number of source entries written so far, and it is the value
            // returned.
            int moveCount = 0;

                // When intStartIndex is past the last index, for example 5 with Count 5, nothing
                // is scanned and 0 is returned.
                if (intStartIndex <= destList.Count - 1)
                {
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        // Only slots flagged Appended or Deleted are writable. Modified slots are
                        // skipped here, although the source filter below accepts Modified.
                        switch (destList[i].EditFlag)
                        {
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                //アドレス帳に追加、削除するアドレス帳だけを追加
                                System.Array.Resize(ref addIndex, listIndex + 1);
                                addIndex[listIndex] = i;
                                listIndex += 1;
                            break;
                        }
                    }

                    // With no writable slot, sourceList is never read and the method returns 0.
                    if (listIndex > 0)
                    {
                        foreach (DataObjectV401.Device.Address.CAbbr sourceSubItem in sourceList)
                        {
                            // Once every recorded slot has been filled, the remaining source
                            // entries are ignored.
                            if (moveCount >= listIndex)
                            {
                                break;
                            }

                            // A source entry needs the flag Appended, Modified or Deleted and an
                            // enabled send mode. Entries that fail either test use no slot. For
                            // example, with destination flags Registered, Appended, Deleted from
                            // index 0, addIndex is {1, 2}. The source sequence [Appended with
                            // NotRegistered mode, Modified, Registered, Deleted] then writes
                            // Modified to slot 1 and Deleted to slot 2, and the method returns 2.
                            switch (sourceSubItem.EditFlag)
                            {
                                case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified:
                                case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                    //アドレス帳に追加、更新、削除するアドレス帳だけを追加
                                    if (!IsEnableSendMode(sourceSubItem))
                                    {

                                    }
                                    else
                                    {
                                        // The n-th eligible source entry overwrites the n-th
                                        // recorded slot; once every recorded slot is used, the
                                        // remaining entries are not written. The slot object is not
                                        // Nothing, so its fields are overwritten in place.
                                        { var refDest = destList[addIndex[moveCount]]; ConvertItem(sourceSubItem, ref refDest); destList[addIndex[moveCount]] = refDest; }
                                        // The counter advances only after a write, so it always
                                        // points at the next unused slot.
                                        moveCount = moveCount + 1;
                                    }
                                break;
                            }
                        }
                    }
                }

            // The result is at most the number of writable slots found.
            return moveCount;

        }

        /// <summary>
        /// AbbrのSendModeが、V6.1.3の定義に存在しない場合False
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        private static bool IsEnableSendMode(DataObjectV401.Device.Address.CAbbr source)
        {
            // Only a NotRegistered result from WhatIsMySendMode disqualifies an entry, and every
            // other value counts as enabled.
            switch (source.WhatIsMySendMode())
            {
                case DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                    return false;
                    break;
                default:
                    return true;
                break;
            }
        }

        //2011/01/25　不具合修正
        /// <summary>
        /// 代入関数
        /// </summary>
        /// <param name="source">入力元</param>
        /// <param name="dest">代入先</param>
        /// <returns>代入先</returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.Address.CAbbr ConvertItem(DataObjectV401.Device.Address.CAbbr source, ref DataObjectV79.Device.Address.CAbbr dest)
        {

            // dest is passed by ref. A null dest gets a new object that the caller's variable also
            // receives, and a non-null dest is updated in place and returned. source must not be
            // null, because its members are read without checks.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.Address.CAbbr();
            }

                // Identity and search fields are copied as they are.
                dest.AbbrNo = source.AbbrNo;
                dest.Name = source.Name;
                dest.SearchKey = source.SearchKey;
                dest.IsWellUse = source.IsWellUse;
                dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

                // ReferLicence is replaced rather than updated. UseReferLicence is fixed at
                // "Level" and ReferGroupNo at "0", and only ReferPossibleLevel is taken from the
                // source.
                dest.ReferLicence = new DataObjectV79.Device.Address.Parameter.CReferLicence();
                //2012/01/13 Add Start
                dest.ReferLicence.UseReferLicence = "Level";
                //2012/01/13 Add End
                dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
                //2012/01/13 Add Start
                dest.ReferLicence.ReferGroupNo = "0";
                //2012/01/13 Add End

                    dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

                        // Nested send-configuration objects are written through, so they must
                        // already exist on both source and dest.
                        dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;

                            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

                        dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                        dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

                    dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

                        // The settings for every send mode are copied whatever SendMode is set, so
                        // the converted entry carries the email, FTP, SMB, box, fax, iFax, SIP
                        // fax, IP-address fax and WebDAV values all at once.
                        dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

                            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

                            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

                            dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                            dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                            dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                            dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

                            dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

                            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
                        //2012/01/30 Modify Start
                            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
                        //2012/01/30 Modify End

                        //2013/02/28 Add Start
                            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
                        //2013/02/28 Add End

                            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

                        // The entry numbers inside AddressInfo are copied unchanged, with no
                        // renumbering.
                        dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                        dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
                            dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
                        //2013/6/28 ADD
                        dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                        // The S/MIME certificate data and its size are copied as a pair, together
                        // with SmimeData.
                        dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                        dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                        dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                        dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;


                    // Fax configuration is copied field by field. Its only conversion is the
                    // resolution flags further down.
                    dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

                        dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

                            // The line settings and the options that follow are copied whatever
                            // the fax capability value is.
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
                        dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                        dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

                            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

                                // The timer hour and minute are copied even when Timer.IsEnable is
                                // false.
                                dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                                dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

                        dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                        dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

                            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

                                // V401 holds the resolution flags as strings and V79 holds them as
                                // booleans. For example, "True" gives true, and both "" and null
                                // give false.
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

                                // Paper-width and compression flags are booleans on both sides and
                                // are copied directly.
                                dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                                dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                                dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
                // The edit flag is assigned last, and only here in this method.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);


            return dest;
        }

        /// <summary>
        /// An empty string gives false. Any other value goes to Convert.ToBoolean, which accepts
        /// "True" or "False" in any letter case with surrounding spaces, returns false for null,
        /// and throws FormatException for other text such as "1".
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
        /// アドレス帳変換関数
        /// </summary>
        /// <param name="sourceList">変換元アドレス帳リスト</param>
        /// <returns>変換後アドレス帳リスト</returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.Address.CAbbrCollection Convert(DataObjectV401.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this overload applies no send-mode filter: the result has
            // exactly one entry per source entry, in source order.
            DataObjectV79.Device.Address.CAbbrCollection destItem = default(DataObjectV79.Device.Address.CAbbrCollection);

            destItem = new DataObjectV79.Device.Address.CAbbrCollection();

            foreach (DataObjectV401.Device.Address.CAbbr sourceSubItem in sourceList)
            {
                destItem.Add(Convert(sourceSubItem));
            }

            return destItem;
        }

        /// <summary>
        /// アドレス帳変換関数
        /// </summary>
        /// <param name="source">変換元アドレス帳</param>
        /// <returns>変換後アドレス帳</returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.Address.CAbbr Convert(DataObjectV401.Device.Address.CAbbr source)
        {
            DataObjectV79.Device.Address.CAbbr dest = default(DataObjectV79.Device.Address.CAbbr);

            dest = new DataObjectV79.Device.Address.CAbbr();

            // Defaults are applied before the reflection copy, so any value the copy writes
            // replaces the default.
            dest.SetDefault(true);
            { object refDest = dest; CTransferByReflection.Transfer(source, ref refDest, CTransferByReflection.CopyMethod.PropToProp); }
            // The edit flag is set after the reflection copy, so the mapped value is the one that
            // remains.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

    }
}
