
/*
 * Converts V31 address book entries to the V79 format in two ways: CreateCollection builds a new
 * collection, while MoveCollection overwrites V79 entries already flagged Modified. Both pass each
 * source entry through IsEnableSendMode first, which rejects entries whose WhatIsMySendMode result
 * is NotRegistered. Both end in ConvertItem, which fills a V79 entry field by field. ConvertItem
 * also sets the refer licence to level mode with group "0", turns the V31 string values for iFax
 * capability into booleans through CCommon.ChengeBoolean, and maps the edit flag. MoveCollection
 * must list its destination positions before it reads any source entry, because it pairs the two
 * by order.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V31toV79.Address
{
    using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;
    using V31 = DRADEVIO.bt.psa.v3.DataObjectV31;
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V31toV79.Common;

    /// <summary>
    /// Converts address book entries (CAbbr) from the V31 format to V79. Entries whose send mode is
    /// CLASSIC, PREMIUM or SERVER are never converted.
    /// </summary>
    public class CAbbr
    {

        /// <summary>
        /// Builds a new collection in source order, with one V79 entry for each convertible source
        /// entry. An empty source yields an empty collection. Skipped entries leave no gap, so
        /// destination positions can differ from source positions.
        /// </summary>
        public static V79.Device.Address.CAbbrCollection CreateCollection(V31.Device.Address.CAbbrCollection sourceList)
        {
            // A new collection is built on every call, and sourceList is only read.
            V79.Device.Address.CAbbrCollection destList = new V79.Device.Address.CAbbrCollection();
            //////////////////////////////
            //リスト
            //////////////////////////////
            foreach (V31.Device.Address.CAbbr tmpAbbr in sourceList)
            {
                //送信モードがドライバ・ドライバ指定、サーバー指定の場合のデータは本処理で作成対象外
                if (IsEnableSendMode(tmpAbbr) == false) { continue; }
                // A fresh null local for each entry makes ConvertItem allocate a new V79 entry, so
                // no two destination entries share an object.
                DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr refNull1 = null;
                // Entries are appended in source order, so the nth destination entry is the nth
                // source entry that passed the send-mode check.
                destList.Add(ConvertItem(tmpAbbr, ref refNull1));
            }
            return destList;
        }


        /// <summary>
        /// Overwrites existing V79 entries in place instead of adding new ones, and returns how
        /// many were overwritten. Returns 0 when nothing qualifies.
        /// </summary>
        public static int MoveCollection(V31.Device.Address.CAbbrCollection sourceList, ref V79.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Holds the indexes of destination entries flagged Modified, from intStartIndex
            // onward, in ascending order. It grows one slot per hit through Array.Resize, which
            // accepts the initial null.
            int[] idxList = null;
            int idxListCnt = 0;
            // Counts the entries overwritten and serves as the cursor into idxList for the next
            // target.
            int intCnt = 0;
            // An empty destList, or a start beyond its last index, skips all work and returns 0.
            if (intStartIndex <= destList.Count - 1)
            {
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Only Modified destination entries are recorded; every other flag is passed
                    // over.
                    switch (destList[i].EditFlag)
                    {
                        case V79.Device.Common.CEnumDefine.EEditFlag.Modified:
                            System.Array.Resize(ref idxList, idxListCnt + 1);
                            idxList[idxListCnt] = i;
                            idxListCnt += 1;
                        break;
                    }
                }

                if (idxListCnt > 0)
                {
                    // Source entries are read from the first one, whatever intStartIndex is.
                    foreach (V31.Device.Address.CAbbr tmpAbbr in sourceList)
                    {
                        // Once every recorded position is filled, the rest of the source is
                        // ignored.
                        if (intCnt >= idxListCnt)
                        {
                            break;
                        }
                        // Registered, Modified and Deleted source entries qualify. Any other flag
                        // falls through the switch and does not use up a position.
                        switch (tmpAbbr.EditFlag)
                        {
                            case V31.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case V31.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // Inside the switch, continue moves on to the next source entry, so an
                            // entry rejected by the send-mode check leaves the current position
                            // open for a later entry. Example: positions {1, 3} and source entries
                            // A (Registered, NotRegistered mode), B (Modified) and C (Deleted) put
                            // B into destList(1) and C into destList(3), and 2 is returned.
                            case V31.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                //送信モードがドライバ・ドライバ指定、サーバー指定の場合のデータは本処理で作成対象外
                                if (IsEnableSendMode(tmpAbbr) == false) { continue; }
                                { var refDest = destList[idxList[intCnt]]; ConvertItem(tmpAbbr, ref refDest); destList[idxList[intCnt]] = refDest; }
                                // ConvertItem gets an existing entry here, so it updates that
                                // object in place, and storing refDest back writes the same
                                // reference. The counter moves on only after a conversion.
                                intCnt += 1;
                            break;
                        }
                    }
                }
            }

            // Can be less than the number of Modified positions when the source runs out of
            // qualifying entries. Positions left unfilled keep their old contents.
            return intCnt;
        }

        /// <summary>
        /// An entry is convertible unless WhatIsMySendMode reports NotRegistered; every other send
        /// mode returns true.
        /// </summary>
        private static bool IsEnableSendMode(V31.Device.Address.CAbbr source)
        {
            switch (source.WhatIsMySendMode())
            {
                case V31.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                    return false;
                    break;
                default:
                    return true;
                break;
            }
        }
        /// <summary>
        /// Fills dest from source and returns it. A null dest is replaced by a new entry, and since
        /// dest is passed by ref the caller's variable receives that new object. source is read
        /// without a null check.
        /// </summary>
        public static V79.Device.Address.CAbbr ConvertItem(V31.Device.Address.CAbbr source, ref V79.Device.Address.CAbbr dest)
        {
            if ((dest == null)) { dest = new V79.Device.Address.CAbbr(); }
                // Number, name, search key and usage fields are copied one to one.
                dest.AbbrNo = source.AbbrNo;
                dest.Name = source.Name;
                dest.SearchKey = source.SearchKey;
                dest.IsWellUse = source.IsWellUse;
                dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
                // ReferLicence is always replaced by a new object, so refer settings on an
                // existing dest are discarded. Only ReferPossibleLevel comes from the source; the
                // mode is fixed to "Level" and the group number to "0".
                dest.ReferLicence = new V79.Device.Address.Parameter.CReferLicence();
                dest.ReferLicence.UseReferLicence = "Level";
                dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
                dest.ReferLicence.ReferGroupNo = "0";

                    // From here on, the nested SendConfiguration and FaxConfiguration objects are
                    // written in place, so dest must already hold them.
                    dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
                        dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                        dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

                        dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                        dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

                    dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

                        dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
                        dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

                            // FTP, SMB and box settings are copied as they stand, passwords
                            // included, whatever the entry's send mode.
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

                        dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

                        dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

                            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

                        dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                        dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
                        // S/MIME address fields and certificate data are carried across unchanged.
                        dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                        dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                        dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                        dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                        dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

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
                        dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                        dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

                            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

                                // The timer's hour and minute are copied separately, with no range
                                // check.
                                dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                                dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

                        dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                        dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

                            // The V31 iFax capability and resolution values are strings while V79
                            // uses booleans, so each one goes through CCommon.ChengeBoolean. The
                            // paper width and compression flags below are copied directly.
                            dest.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability);

                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

                                dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                                dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                                dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

                // The V31 and V79 edit flags are different enums, so the flag is translated by
                // CCommon.GetEditFlag rather than copied.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            // Returns the same object that the caller's dest now refers to.
            return dest;
        }
    }
}
