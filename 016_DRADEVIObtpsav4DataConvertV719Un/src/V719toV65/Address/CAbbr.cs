/*
 * Converts V719 abbreviation (address book) entries into V65 form. CreateCollection builds a new
 * collection through the field-by-field ConvertItem and drops entries that IsEnableSendMode
 * rejects, which are those with a Fax or Ifax send mode. MoveCollection instead writes converted
 * entries into existing V65 slots flagged Modified or Deleted, from a start index onward, and
 * reports how many it filled. Convert copies every entry with no filtering, using a reflection
 * transfer over a defaulted object. Every path sets EditFlag last through CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV65.Address
{
    /// <summary>
    /// 略称情報 コレクションを変換クラスを提供します。
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 略称情報を変換し、パラメーターで受け渡されたコレクションに格納します。<br />
        /// </summary>
        /// <param name="sourceList">コレクションオブジェクト</param>
        /// <returns>変換後のコレクション</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection CreateCollection(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // An empty source gives an empty collection, and a null sourceList makes the foreach
            // throw NullReferenceException.
            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection retVal = new DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr item in sourceList)
            {
                // dest is reset to null on each pass, so ConvertItem creates a fresh object for
                // every entry and no two output entries share an instance.
                DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr dest = null;
                // Entries with a Fax or Ifax send mode are skipped, so the output can be shorter
                // than the input. For example, three entries with one Fax entry give two.
                if (IsEnableSendMode(item))
                {
                    // The returned object is the one ConvertItem created and also assigned to
                    // dest. The collection stores that object.
                    retVal.Add(ConvertItem(item, ref dest));
                }
            }

            // The returned collection holds only the filtered entries, in source order.
            return retVal;
        }

        /// <summary>
        /// 略称情報を変換し、パラメーターで受け渡されたコレクションに格納します。<br />
        /// </summary>
        /// <param name="sourceList">コレクションオブジェクト</param>
        /// <param name="destList">コレクションオブジェクト</param>
        /// <param name="intStartIndex">開始インデックス</param>
        /// <returns>変換後の個数</returns>
        public static int MoveCollection(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList, ref
            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // wkIndex holds the destList indexes of the reusable slots, in ascending order. It
            // stays null when none are found.
            int[] wkIndex = null;
            // intWkIndex is the number of reusable slots found, and it always equals wkIndex's
            // length.
            int intWkIndex = 0;
            // intRetConvert is the value returned, so the method returns 0 unless at least one
            // slot is overwritten.
            int intRetConvert = 0;

            // Nothing is reused when intStartIndex is past the last index. With 5 entries, a
            // start of 5 or more returns 0 at once.
            if (intStartIndex <= destList.Count - 1)
            {
                // 箇所特定
                for (int intItem = intStartIndex; intItem <= destList.Count - 1; intItem++)
                {
                    // Only slots flagged Modified or Deleted can be reused. Slots with any other
                    // flag are never overwritten by this method.
                    if (destList[intItem].EditFlag ==
                        DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified ||
                        destList[intItem].EditFlag ==
                        DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted)
                    {
                        // The array grows by one element per hit. The old contents are copied over
                        // and the new index goes at the end, so the cost is quadratic in the
                        // number of hits.
                        int[] wkIndexItem = wkIndex;
                        // After this line the new array has room for every earlier index plus the
                        // current one.
                        wkIndex = new int[intWkIndex + 1];
                        // Math.Min picks the old length because the old length equals intWkIndex.
                        // For example, with hits at slots 2 and 4 the array goes from {2} to {2,
                        // 4}.
                        if (wkIndexItem != null)
                            Array.Copy(wkIndexItem, wkIndex, Math.Min(intWkIndex + 1, wkIndexItem.Length));

                        // The index is stored before the counter moves, so wkIndex[intWkIndex - 1]
                        // is always the latest hit.
                        wkIndex[intWkIndex] = intItem;
                        // After the scan, intWkIndex is the number of slots that can take a
                        // converted entry.
                        intWkIndex++;
                    }
                }

                // 検索できない場合は解放しない
                if (intWkIndex > 0)
                {
                    // 情報編集
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr item in sourceList)
                    {
                        // Only source entries flagged Registered or Appended are candidates.
                        // Entries with any other flag are ignored and consume no slot.
                        if (item.EditFlag == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered
                            || item.EditFlag ==
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended
                            || item.EditFlag ==
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered)
                        {
                            // Entries with a Fax or Ifax send mode are also skipped without using
                            // a slot. For example, with free slots {2, 4} and candidates A, B
                            // (Fax) and C, A goes to slot 2, B is skipped, C goes to slot 4, and
                            // the method returns 2.
                            if (intRetConvert < intWkIndex && IsEnableSendMode(item))
                            {
                                // intRetConvert is both the count of entries written and the index
                                // of the next free slot. Once every free slot has been used, the
                                // remaining source entries are not written.
                                DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr dest =
                                    destList[wkIndex[intRetConvert]];
                                // Because dest is non-null, ConvertItem overwrites the existing
                                // slot object in place. The collection keeps the same object, and
                                // the return value is not needed.
                                ConvertItem(item, ref dest);
                                intRetConvert++;
                            }
                        }
                    }
                }
            }

            // The result is the number of slots overwritten. It is 0 when the start index is past
            // the end, when no slot is Modified or Deleted, or when no source entry qualifies.
            return intRetConvert;
        }

        /// <summary>
        /// 送信先の種類チェック処理<br />
        /// </summary>
        /// <param name="source">クラスオブジェクト</param>
        /// <returns>送信先の種類</returns>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
        {
            // The decision depends only on the send mode the entry reports about itself.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType sendMode =
                source.WhatIsMySendMode();
            // The condition matches Fax or Ifax; Ifax is listed twice.
            if (sendMode == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.Fax
                || sendMode ==
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.Ifax
                || sendMode ==
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.Ifax)
            {
                // Rejected entries are left out by CreateCollection and cannot fill a slot in
                // MoveCollection.
                return false;
            }
            // Every other send mode is accepted.
            return true;
        }

        /// <summary>
        /// 略称情報を変換し、パラメーターで受け渡されたインスタンスに格納します。<br />
        /// </summary>
        /// <param name="source">略称情報(変換元)</param>
        /// <param name="dest">略称情報(変換先)</param>
        /// <returns>変換後の Address 名前空間</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr
            ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source, ref
                DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr dest)
        {
            // 初期設定
            if (dest == null)
            {
                // A new object is made only when the caller passes null. Otherwise the given
                // object is reused, and any property not assigned below keeps its earlier value.
                dest = new DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr();
            }

            // AbbrNo
            dest.AbbrNo = source.AbbrNo;

            // Name
            dest.Name = source.Name;

            // SearchKey
            dest.SearchKey = source.SearchKey;

            // IsWellUse
            dest.IsWellUse = source.IsWellUse;

            // EnableCommunicationSetting
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is always replaced with a new object. Only the possible level comes
            // from the source, while UseReferLicence is fixed to "Level" and the group number to
            // "0".
            dest.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            #region ---- SendConfiguration START ----

            // From here on the nested parameter objects of dest are used, not created. They, and
            // the matching source objects, must already be non-null or the assignments throw
            // NullReferenceException.
            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CSendConfiguration destSendConfiguration =
                dest.SendConfiguration;

            // SendGroup
            destSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            #region ---- NotificationMode START ----

            // The notification part copies only the on/off flag and the e-mail recipient.
            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CNotificationMode destNotificationMode =
                destSendConfiguration.NotificationMode;

            // IsNotification
            destNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;

            // EmailMode.ToInfo
            destNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            #endregion ---- NotificationMode END ----

            #region ---- EmailInfo START ----

            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CEmailInfo destEmailInfo =
                destSendConfiguration.EmailInfo;

            // SubjectNo
            destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;

            // ContentsNo
            destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            #endregion ---- EmailInfo END ----

            // TargetAddressType
            destSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            #region ---- AddressInfo START ----

            // AddressInfo keeps one sub-object per transfer method (FTP, SMB, box, fax, Ifax, SIP
            // fax, IP address fax, WebDAV), and the values of every one are copied whatever
            // SendMode says.
            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CAddressInfo destAddressInfo =
                destSendConfiguration.AddressInfo;

            #region ---- SendMode START ----

            // SendMode
            destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            #endregion ---- SendMode END ----

            #region ---- EmailMode START ----

            // EmailMode.ToInfo
            destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            #endregion ---- EmailMode END ----

            #region ---- FtpServerMode START ----

            // FTP credentials, including the password, are copied as given, with no
            // transformation.
            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CFtpServerMode destFtpServerMode =
                destAddressInfo.FtpServerMode;

            // User
            destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;

            // Password
            destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;

            // Folder
            destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;

            // Address
            destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;

            // PortNo
            destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;

            // IsProxy
            destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;

            // IsAnonymous
            destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;

            // IsPassive
            destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            #endregion ---- FtpServerMode END ----

            #region ---- SmbMode START ----

            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CSmbMode destSmbMode =
                destAddressInfo.SmbMode;

            // Host
            destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;

            // User
            destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;

            // Password
            destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;

            // Folder
            destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            #endregion ---- SmbMode END ----

            #region ---- BoxMode START ----

            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CBoxMode destBoxMode =
                destAddressInfo.BoxMode;

            // Name
            destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;

            // BoxID
            destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            #endregion ---- BoxMode END ----

            #region ---- FaxMode START ----

            // PhoneNumber
            destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            #endregion ---- FaxMode END ----

            #region ---- IfaxMode START ----

            // ToInfo
            destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            #endregion ---- IfaxMode END ----

            #region ---- SipFaxMode START ----

            // PhoneNumber
            destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            #endregion ---- SipFaxMode END ----

            #region ---- IPAddressFaxMode START ----

            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CIPAddressFaxMode destIPAddressFaxMode =
                destAddressInfo.IPAddressFaxMode;

            // Host
            destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;

            // PortNo
            destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            #endregion ---- IPAddressFaxMode END ----

            #region ---- WebDavMode START ----

            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CWebDavMode destWebDavMode =
                destAddressInfo.WebDavMode;

            // Address
            destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;

            // Folder
            destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;

            // IsProxy
            destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;

            // IsSsl
            destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;

            // Password
            destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;

            // PortNo
            destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;

            // User
            destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            #endregion ---- WebDavMode END ----

            // AbbrNo
            destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;

            // GroupAbbrNo
            destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            #region ---- SmimeSetting START ----

            // The S/MIME certificate size and data are copied as separate values, and nothing here
            // checks that they agree.
            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CSMimeSetting destSmimeSetting =
                destAddressInfo.SmimeSetting;

            // AddressNo
            destSmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;

            // AddressType
            destSmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;

            // CertSize
            destSmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;

            // CertData
            destSmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            #endregion ---- SmimeSetting END ----

            // SmimeData
            destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            #endregion ---- AddressInfo END ----

            #endregion ---- SendConfiguration END ----

            #region ---- FaxConfiguration START ----

            // FaxConfiguration holds the fax options of the entry, separate from the fax address
            // data copied above.
            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CFaxConfiguration destFaxConfiguration =
                dest.FaxConfiguration;

            #region ---- NetworkFaxMode START ----

            // Model
            destFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            #endregion ---- NetworkFaxMode END ----

            #region ---- FaxCommonMode START ----

            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CFaxCommonMode destFaxCommonMode =
                destFaxConfiguration.FaxCommonMode;

            // FaxCapability
            destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            #region ---- CommLine START ----

            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CCommLine destCommLine =
                destFaxCommonMode.CommLine;

            // IsAutoInfo
            destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;

            // Line
            destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            #endregion ---- CommLine END ----

            // IsOverseas
            destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;

            // IsEcmOFF
            destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;

            // IsV34ModemOFF
            destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            #region ---- InOutSide START ----

            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CInOutSide destInOutSide =
                destFaxCommonMode.InOutSide;

            // Enable
            destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;

            // Side
            destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            #endregion ---- InOutSide END ----

            // NumberOfOriginal
            destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;

            // IsCheck
            destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            #endregion ---- FaxCommonMode END ----

            #region ---- FaxSendMode START ----

            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CFaxSendMode destFaxSendMode =
                destFaxConfiguration.FaxSendMode;

            // IsQuickSend
            destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;

            // IsPasswordSend
            destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;

            // IsPollingSend
            destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;

            // IsFCode
            destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;

            // IdSend
            destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            #region ---- Timer START ----

            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CTimer destTimer =
                destFaxSendMode.Timer;

            // IsEnable
            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            #region ---- TimeAccessValue START ----

            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CTimeAccessValue destTimeAccessValue =
                destTimer.TimeAccessValue;

            // Hour
            destTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;

            // Minute
            destTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            #endregion ---- TimeAccessValue END ----

            #endregion ---- Timer END ----

            // TxSUB
            destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;

            // TxPWD
            destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            #endregion ---- FaxSendMode END ----

            #region ---- IfaxMode START ----

            // This is the Ifax capability under FaxConfiguration, a different object from
            // AddressInfo.IfaxMode.
            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CCapability destCapability =
                destFaxConfiguration.IfaxMode.Capability;

            // IfaxCapability
            destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            #region ---- ResolutionCapability START ----

            // The source resolution values are strings and are parsed by ChengeBoolean, while the
            // paper and compression flags below are copied as they are.
            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CResolutionCapability
                destResolutionCapability = destCapability.ResolutionCapability;

            // IsResol200_100
            destResolutionCapability.IsResol200_100 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);

            // IsResol200_200
            destResolutionCapability.IsResol200_200 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);

            // IsResol300_300
            destResolutionCapability.IsResol300_300 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);

            // IsResol400_400
            destResolutionCapability.IsResol400_400 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);

            // IsResol600_600
            destResolutionCapability.IsResol600_600 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            #endregion ---- ResolutionCapability END ----

            #region ---- PaperCapability START ----

            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CPaperCapability destPaperCapability =
                destCapability.PaperCapability;

            // IsFaxOriginalWidth1
            destPaperCapability.IsFaxOriginalWidth1 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;

            // IsFaxOriginalWidth2
            destPaperCapability.IsFaxOriginalWidth2 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;

            // IsFaxOriginalWidth3
            destPaperCapability.IsFaxOriginalWidth3 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            #endregion ---- PaperCapability END ----

            #region ---- Compression START ----

            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CCompression destCompression =
                destCapability.Compression;

            // IsMh
            destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;

            // IsMr
            destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;

            // IsMmr
            destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;

            // IsJbig
            destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            #endregion ---- Compression END ----

            #endregion ---- IfaxMode END ----

            #endregion ---- FaxConfiguration END ----

            //V2 EditFlag
            dest.EditFlag = V719toV65.Common.CCommon.GetEditFlag(source.EditFlag);

            // The same object that was assigned to dest is returned, so callers may use either the
            // return value or the ref argument.
            return dest;
        }

        /// <summary>
        /// "文字列"を　boolに型変換する。　""の場合は　falseにする。
        /// </summary>
        /// <param name="strParam">文字列</param>
        /// <returns>変換後の値</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // Only the exact empty string is mapped to false here. Convert.ToBoolean also returns
            // false for null, accepts "True" or "false" in any case with surrounding white space,
            // and throws FormatException for other text such as "1".
            if (strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// 略称情報を変換し、パラメーターで受け渡されたコレクションに格納します。<br />
        /// </summary>
        /// <param name="sourceList">コレクションオブジェクト</param>
        /// <returns>変換後のコレクション</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection Convert(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this applies no send mode filter, so every source entry,
            // Fax and Ifax included, produces one output entry.
            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection retVal = new DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr item in sourceList)
            {
                // Each entry goes through the reflection-based Convert, not ConvertItem, so the
                // fixed ReferLicence values set in ConvertItem do not apply here.
                retVal.Add(Convert(item));
            }

            return retVal;
        }

        /// <summary>
        /// 略称情報を変換し、パラメーターで受け渡されたインスタンスに格納します。<br />
        /// </summary>
        /// <param name="source">略称情報(変換元)</param>
        /// <returns>変換後の Address 名前空間</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr
            Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
        {
            // Each call starts from a new object, so nothing carries over between entries.
            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr dest =
                new DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr();

            // デフォルト値を設定する
            dest.SetDefault(true);

            // The object-typed variable is needed because Transfer takes its target as ref object.
            // dest is used afterwards, so the code relies on Transfer filling that same object
            // rather than assigning a new one to dest2.
            object dest2 = dest;
            // SetDefault(true) runs before the transfer, so any property the transfer does not
            // reach keeps its default.
            CTransferByReflection.Transfer(source, ref dest2, CTransferByReflection.CopyMethod.FieldToProp);

            // EditFlag
            dest.EditFlag = V719toV65.Common.CCommon.GetEditFlag(source.EditFlag);

            // The returned object carries the mapped EditFlag, which overrides anything the
            // reflection transfer put there.
            return dest;
        }
    }
}
