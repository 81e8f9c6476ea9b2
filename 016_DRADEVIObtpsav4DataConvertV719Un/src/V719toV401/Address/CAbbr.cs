// Written from the V79toV401 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV401.Common;

#region using 使用クラスリスト
using DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter;
using DataObject79 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DataObject401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address;
using DataObjectCommon79 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
#endregion using 使用クラスリスト

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV401.Address
{
    /// <summary>
    /// アドレス帳 単一アドレスコンバータ
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// アドレス帳 単一アドレスオブジェクトコレクション生成処理
        /// ※マルチコンバータ
        /// </summary>
        /// <remarks>
        /// 自身のCシェル-ドライバ間データオブジェクト変数へ変換し返却する
        /// </remarks>
        /// <param name="sourceList">変換元</param>
        public static CAbbrCollection CreateCollection(DataObject79.CAbbrCollection sourceList)
        {
            // A new collection is built on every call and the source collection is only read; an
            // empty source gives an empty result.
            CAbbrCollection destList = new CAbbrCollection();

            foreach (DataObject79.CAbbr source in sourceList)
            {
                // dest is reset to null on each pass, so ConvertItem allocates a new entry for
                // every source instead of overwriting the previous one. Sources whose send mode is
                // NotRegistered are skipped, so the result can be shorter than sourceList; for
                // example, four sources with one NotRegistered give three entries.
                DataObject401.CAbbr dest = null;
                if (IsEnableSendMode(source))
                    destList.Add(ConvertItem(source, ref dest));
            }

            return destList;
        }

        /// <summary>
        /// アドレス帳 単一アドレスオブジェクトコレクション生成処理
        /// ※マルチコンバータ
        /// </summary>
        /// <remarks>
        /// 自身のCシェル-ドライバ間データオブジェクト変数へ変換し返却する
        /// </remarks>
        /// <param name="sourceList">変換元</param>
        /// <param name="destList">変換先</param>
        /// <param name="intStartIndex">変換先開始インデックス</param>
        /// <returns>変換数</returns>
        public static int MoveCollection(DataObject79.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            // indexList grows one slot at a time through Array.Resize, which allocates the array
            // on the first call while it is still null. indexCount tracks how many free slots were
            // found, and count tracks how many of them were written.
            int[] indexList = null;
            int indexCount = 0;
            int count = 0;

            // Nothing is written when the start index is past the last index; an empty
            // destination returns zero.
            if (intStartIndex <= destList.Count - 1)
            {
                // First pass: record, in ascending order, each destination position from
                // intStartIndex onward whose entry is marked Appended or Registered; only these
                // positions are overwritten later. Example: with 5 entries, start 2 and flags
                // Appended, Deleted, Registered at positions 2 to 4, indexList becomes {2, 4}.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case CEnumDefine.EEditFlag.Appended:
                        case CEnumDefine.EEditFlag.Registered:
                            Array.Resize(ref indexList, indexCount + 1);
                            indexList[indexCount] = i;
                            indexCount++;
                            break;
                    }
                }

                // With no such slot the source list is not read at all, and zero is returned.
                if (indexCount > 0)
                {
                    // Second pass: sources are read in collection order, and only those flagged
                    // Appended or Registered are considered. Continuing the example, sources A
                    // (Registered), B (Modified), C (Appended but send mode NotRegistered) and D
                    // (Appended) put A into slot 2 and D into slot 4, and the method returns 2.
                    foreach (DataObject79.CAbbr source in sourceList)
                    {
                        // Stops once every recorded slot has been filled, so later sources are
                        // never inspected.
                        if (count >= indexCount) break;
                        switch (source.EditFlag)
                        {
                            case DataObjectCommon79.CEnumDefine.EEditFlag.Appended:
                            case DataObjectCommon79.CEnumDefine.EEditFlag.Registered:
                                // Each source entry that passes this filter takes the next free
                                // slot, so the first free slot gets the first such entry. Accepted
                                // entries beyond the free slots are not written.
                                if (IsEnableSendMode(source))
                                {
                                    // The existing destination object is passed by reference and
                                    // is not null, so ConvertItem rewrites it in place rather than
                                    // allocating. The collection keeps the same object at that
                                    // position, and its EditFlag becomes the value mapped from the
                                    // source's flag.
                                    DataObject401.CAbbr dest = destList[indexList[count]];
                                    ConvertItem(source, ref dest);
                                    count++;
                                }
                                break;
                        }
                    }
                }
            }

            // Counts written slots only. It is at most the number of free slots found, and
            // destList's length is never changed.
            return count;
        }

        /// <summary>
        /// アドレス帳 送信モード判定処理
        /// </summary>
        /// <remarks>
        /// プッシュ型宛先は対象外
        /// </remarks>
        /// <param name="source">変換元</param>
        private static bool IsEnableSendMode(DataObject79.CAbbr source)
        {
            // The send mode is read from the source entry itself; only NotRegistered excludes the
            // entry, and any other value counts as sendable.
            DataObjectCommon79.CEnumDefine.SendModeType mode = source.WhatIsMySendMode();

            switch (mode)
            {
                case DataObjectCommon79.CEnumDefine.SendModeType.NotRegistered:
                    return false;
                default:
                    return true;
            }
        }

        /// <summary>
        /// アドレス帳 単一アドレスオブジェクト生成処理
        /// </summary>
        /// <remarks>
        /// 自身のCシェル-ドライバ間データオブジェクト変数へ変換し返却する
        /// </remarks>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        public static DataObject401.CAbbr ConvertItem(DataObject79.CAbbr source, ref DataObject401.CAbbr dest)
        {
            // A caller may pass null to get a new object, or an existing one to overwrite it;
            // either way the same object is returned and also left in dest. No SetDefault call is
            // made here, so any member not assigned below keeps whatever value the object already
            // held.
            if (dest == null)
            {
                dest = new DataObject401.CAbbr();
            }

            // Members are copied one by one here, not by reflection as in Convert. A member
            // present on both data objects is carried over only if a line here assigns it.
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            //V4.0で追加
            dest.ReferLicence = new CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level"; //情報無し=レベル設定利用
            // The reference licence object is replaced, not updated. Only the permitted level is
            // taken from the source; the licence mode and the group number are fixed values, so
            // the result's group number is always "0".
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            #region SendConfiguration

            // The nested SendConfiguration, AddressInfo and per-mode objects on dest are written
            // through, not replaced, so they must already exist on dest when this runs.
            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            // V3.4で追加
            dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // FTP, SMB, box, fax, IFAX, SIP fax, IP address fax and WebDAV settings are all copied
            // whatever SendMode holds, so an entry carries the values of every mode, not only the
            // active one.
            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            //V2.0で追加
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

            // V3.4で追加
            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            // V4.0で追加
            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // V5.0で追加
            dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            // V5.1で追加
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            #endregion SendConfiguration

            #region FaxConfiguration

            //V4.0で追加 NetworkFaxMode
            dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            //V4.0で追加 FaxCommonMode
            dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            // Line is copied as it stands. The check below does not change Line; it only touches
            // another member of the same object.
            dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            // V4.0追加レスポンスの値による変更[Line3/4は指定不可の値のため、解除する]
            if (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3")
             || source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))
            {
                // Runs only when the source line equals Line3 or Line4; Line keeps the copied
                // value, and the CommLine member of the same object is set to None.
                dest.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None";
            }

            dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            //V4.0で追加 FaxSendMode
            dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            //V4.0で追加 IfaxMode
            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            // The source holds resolution support as text, and ChengeBoolean turns each value into
            // a bool. An empty value becomes false; text that is neither true nor false throws,
            // which aborts the conversion of the whole item.
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            // Paper width and compression values are copied without any conversion.
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            #endregion

            // EditFlag is set last, through CCommon.GetEditFlag, because the two versions use
            // separate enum types. A source flag outside the mapped names becomes the destination
            // enum's default value.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

        /// <summary>
        /// 文字列表記bool判定処理
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        private static bool ChengeBoolean(string strParam)
        {
            // Empty text is handled before parsing because System.Convert.ToBoolean throws
            // FormatException on an empty string.
            if (strParam == "")
            {
                return false;
            }

            // Parsing ignores case and surrounding white space, so "True", "true" and " false "
            // all work. A null reference gives false, and any other text, such as "1", throws
            // FormatException.
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// アドレス帳 単一アドレスオブジェクトコレクション生成処理
        /// </summary>
        /// <remarks>
        /// 自身のCシェル-ドライバ間データオブジェクト変数へ変換し返却する
        /// </remarks>
        /// <param name="sourceList">変換元</param>
        public static DataObject401.CAbbrCollection Convert(DataObject79.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, no send-mode filter is applied: one destination entry is
            // added for each source entry, in source order.
            DataObject401.CAbbrCollection destList = new DataObject401.CAbbrCollection();

            foreach (DataObject79.CAbbr source in sourceList)
            {
                DataObject401.CAbbr dest = Convert(source);
                destList.Add(dest);
            }

            return destList;
        }

        /// <summary>
        /// アドレス帳 単一アドレスオブジェクト生成処理
        /// </summary>
        /// <remarks>
        /// 自身のCシェル-ドライバ間データオブジェクト変数へ変換し返却する
        /// </remarks>
        /// <param name="source">変換元</param>
        public static DataObject401.CAbbr Convert(DataObject79.CAbbr source)
        {
            DataObject401.CAbbr dest = new DataObject401.CAbbr();

            // Defaults are applied first, so any destination member that the reflection copy does
            // not reach still holds a set value.
            dest.SetDefault(true);

            object dest2 = dest;
            // Values are copied by reflection from the source's fields to the destination's
            // properties, as the FieldToProp method selects. dest2 exists only because the ref
            // parameter is typed object.
            CTransferByReflection.Transfer(source, ref dest2, CTransferByReflection.CopyMethod.FieldToProp);

            // Assigned after the transfer, so the mapped flag replaces whatever the reflection
            // copy left in that property.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
