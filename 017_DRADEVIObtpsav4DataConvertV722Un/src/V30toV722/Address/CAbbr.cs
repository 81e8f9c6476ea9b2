// Written from the V30toV711 copy of this class in DataConvertV711 (014), read as V7.22.
using System;
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.Common;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.Address
{
    /// <summary>
    /// CAbbrを変換するクラス
    /// </summary>
    public class CAbbr
    {
        #region 共通メソッド
        /// <summary>
        /// CAbbrを変換する
        /// </summary>
        /// <param name="sourceList">V30変換を変換する</param>
        public static DataObjectV722.Device.Address.CAbbrCollection CreateCollection(DataObjectV30.Device.Address.CAbbrCollection sourceList)
        {
            // The result holds only entries with a supported send mode, so its count can be
            // smaller than the source count.
            var destColl = new DataObjectV722.Device.Address.CAbbrCollection();

            // ソース側をループする
            foreach (DataObjectV30.Device.Address.CAbbr source in sourceList)
            {
                // Declared inside the loop, so each pass starts from null and no entry built on an
                // earlier pass can be written over by a later one.
                DataObjectV722.Device.Address.CAbbr destItem = null;
                // SMBの場合は変換しない
                if (IsEnableSendMode(source))
                {
                    // destItem starts as null on each pass, so ConvertItem always creates a new
                    // entry here.
                    destColl.Add(ConvertItem(source, ref destItem));
                }
            };
            // The source collection is only read. An empty source gives an empty collection, and a
            // null source throws when the foreach starts.
            return destColl;
        }


        /// <summary>
        /// CAbbrを変換する
        /// </summary>
        /// <param name="sourceList">V30変換を変換する</param>
        public static int MoveCollection(DataObjectV30.Device.Address.CAbbrCollection sourceList, ref DataObjectV722.Device.Address.CAbbrCollection destList, int intStartIndex)
        {

            // destIndex grows by one slot for each matching target and collects the destination
            // positions that may be overwritten.
            int[] destIndex = null;
            // intSize is both the number of writable destination slots found and the current
            // length of destIndex.
            int intSize = 0;
            // intCount counts how many slots have been filled. It is also the value returned, and
            // it never exceeds intSize.
            int intCount = 0;

            // Only the list reference is copied, so ConvertItem writes into the entries the
            // caller's list already holds. The caller's destList variable itself is never
            // reassigned.
            var tmpDestList = destList;
            // 移動先のカウントが、ゼロ以上の場合
            if (intStartIndex <= tmpDestList.Count - 1)
            {
                // ソースの件数分ループ
                for (int i = intStartIndex; i <= tmpDestList.Count - 1; i++)
                {
                    // 移動先がADDとCHANGEならば、配列にセットする
                    DataObjectV722.Device.Common.CEnumDefine.EEditFlag TargetEditFlag = tmpDestList[i].EditFlag;
                    // Only destinations flagged Add or DepartmentEdit are open to being
                    // overwritten by source entries.
                    if (TargetEditFlag == CEnumDefine.EEditFlag.Appended || TargetEditFlag == CEnumDefine.EEditFlag.Modified)
                    {
                        // 配列のサイズ数を変更する
                        int[] WkDestIndex = destIndex;
                        // The array is rebuilt one longer each time and the old contents are
                        // copied over, so growing it is quadratic in the number of matches.
                        destIndex = new int[intSize + 1];
                        // On the first match the old array is null and nothing is copied. On later
                        // matches it holds intSize indexes, so Math.Min copies exactly intSize of
                        // them. For example, with two indexes already stored, the new array has
                        // length 3 and receives those two before the third is added.
                        if (WkDestIndex != null)
                        {
                            // The new array is one slot longer than the old one, so the copied
                            // values keep their positions and the last slot stays free for the
                            // index stored next.
                            System.Array.Copy(WkDestIndex, destIndex, Math.Min(intSize + 1, WkDestIndex.Length));
                        }
                        // The loop runs upward from intStartIndex, so the slots are stored in
                        // ascending list order and source entries fill them front to back. Worked
                        // example: Count 5, intStartIndex 2, flags at 2, 3 and 4 of Appended,
                        // Registered and Modified give destIndex [2, 4] and intSize 2.
                        destIndex[intSize] = i;

                        // サイズを加算
                        intSize = intSize + 1;
                    }
                }

                // サイズがゼロ以上の場合、移動する
                if (intSize > 0)
                {

                    // ソースの件数分ループ
                    foreach (DataObjectV30.Device.Address.CAbbr source in sourceList)
                    {
                        // Once every collected slot is filled, the loop stops. Remaining source
                        // entries are neither converted nor appended to the list.
                        if (intCount >= intSize) break;
                        // ソースの編集フラグ
                        DataObjectV30.Device.Common.CEnumDefine.EEditFlag enumEdit = source.EditFlag;

                        // ソースの編集フラグが、NO、UNREGISTED、Addの場合
                        if (enumEdit == DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered || enumEdit == DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered || enumEdit == DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended)
                        {
                            // A source entry that fails the send-mode test uses up no slot. The
                            // next eligible source entry takes that destination position instead.
                            if (IsEnableSendMode(source))
                            {
                                // 変換して、移動先に詰める
                                var TargetDest = tmpDestList[destIndex[intCount]];
                                // Overwrites the existing destination entry in place, including
                                // its EditFlag, which comes from the source.
                                ConvertItem(source, ref TargetDest);
                                // Continuing the example: if the first two eligible sources are
                                // converted, positions 2 and 4 are overwritten and the method
                                // returns 2. When intStartIndex is past the end of the list,
                                // nothing is touched and the method returns 0.
                                intCount = intCount + 1;
                            }
                        }
                    }
                }
            }
            // 移動件数を返す
            return intCount;
        }
        #region 個別メソッド
        /// <summary>
        /// SMBかどうかを判定
        /// </summary>
        private static bool IsEnableSendMode(DataObjectV30.Device.Address.CAbbr source)
        {
            // SMB, SME and SMI destinations are rejected; every other send mode, including any
            // added later, is accepted.
            DataObjectV30.Device.Common.CEnumDefine.SendModeType MyCEnum = source.WhatIsMySendMode();
            // WhatIsMySendMode is called once, and its result is compared against the enum members
            // named here.
            if (MyCEnum == DataObjectV30.Device.Common.CEnumDefine.SendModeType.Smb ||
                MyCEnum == DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                MyCEnum == DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered)

            {
                // A false result keeps the entry out of CreateCollection and stops it from taking
                // a slot in MoveCollection.
                return false;
            }
            // Any send-mode value not named in the test above counts as convertible.
            return true;
        }
        /// <summary>
        /// CAbbrを変換する
        /// </summary>
        /// <param name="source">V30変換</param>
        /// <param name="dest">V4変換</param>
        public static DataObjectV722.Device.Address.CAbbr ConvertItem(DataObjectV30.Device.Address.CAbbr source, ref DataObjectV722.Device.Address.CAbbr dest)
        {


            // A null destination is created; otherwise the existing entry is overwritten in place
            // and returned.
            if (dest == null)
            {
                // dest is passed by ref, so the caller's variable also receives the newly created
                // entry.
                dest = new DataObjectV722.Device.Address.CAbbr();
            }

            // v4Abbr is only an alias for dest. Every assignment below changes the object the
            // caller holds.
            var v4Abbr = dest;

            // The top-level identity and search fields are copied across unchanged, with no
            // validation or renumbering.
            v4Abbr.AbbrNo = source.AbbrNo;
            v4Abbr.Name = source.Name;
            v4Abbr.SearchKey = source.SearchKey;
            v4Abbr.IsWellUse = source.IsWellUse;
            v4Abbr.EnableCommunicationSetting = source.EnableCommunicationSetting;

            //利用者制限
            v4Abbr.ReferLicence = new DataObjectV722.Device.Address.Parameter.CReferLicence();
            //Level＜対象ユーザーを指定する＞
            v4Abbr.ReferLicence.UseReferLicence = "Level";
            // ReferLicence is replaced with a new object on every call, so anything the old
            // destination held there is discarded. Only the referable level comes from the source,
            // and the mode is fixed to Level with group 0. This line throws if the source has no
            // ReferLicence.
            v4Abbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            //Group＜部門を指定する＞
            v4Abbr.ReferLicence.ReferGroupNo = "0";//クリア

            //送信先設定情報
            DataObjectV722.Device.Address.Parameter.CSendConfiguration v4SendConfiguration = v4Abbr.SendConfiguration;
            // Unlike ReferLicence, SendConfiguration and the nested objects below are reused, not
            // replaced. When an existing entry is overwritten, any of their fields not assigned
            // here keep their old values.
            v4SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            //宛先設定通知方法
            DataObjectV722.Device.Address.Parameter.CNotificationMode v4NotificationMode = v4SendConfiguration.NotificationMode;
            // Notification settings are copied one field at a time into the existing
            // NotificationMode object.
            v4NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            DataObjectV722.Device.Address.Parameter.CEmailMode v4CmodeEmail = v4NotificationMode.EmailMode;
            // ToInfo is taken as is from the source's notification e-mail mode.
            v4CmodeEmail.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            //Eメール情報
            DataObjectV722.Device.Address.Parameter.CEmailInfo v4EmailInfo = v4SendConfiguration.EmailInfo;
            // Subject and body numbers are copied unchanged. Nothing here checks whether they
            // refer to existing entries.
            v4EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            v4EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            //宛先操作方類
            v4SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            //宛先情報
            DataObjectV722.Device.Address.Parameter.CAddressInfo v4AddressInfo = v4SendConfiguration.AddressInfo;
            // The send mode is copied without filtering. The SMB test exists only in the
            // collection methods, so calling ConvertItem directly converts every send mode.
            v4AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            //E-メール通知モード
            v4AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            //FTPサーバモード
            DataObjectV722.Device.Address.Parameter.CFtpServerMode v4FtpServerMode = v4AddressInfo.FtpServerMode;
            // All FTP server fields are copied one by one into the existing FtpServerMode object,
            // with no checks on their values.
            v4FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            v4FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            v4FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            v4FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            // The port number is taken over without a range check.
            v4FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            v4FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            v4FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            v4FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            //SMB送信モード
            DataObjectV722.Device.Address.Parameter.CSmbMode v4SmbMode = v4AddressInfo.SmbMode;
            // The SMB fields are still copied even though SMB-mode entries are filtered out before
            // this method is called from the collection methods.
            v4SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            // The remaining SMB fields follow the same direct copy as Host.
            v4SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            v4SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            v4SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            //ボックス送信モード
            DataObjectV722.Device.Address.Parameter.CBoxMode v4BoxMode = v4AddressInfo.BoxMode;
            // The box name and box ID are both copied straight from the source box mode.
            v4BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            v4BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            //ファクス送信モード
            v4AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            //Iメール送信モード
            v4AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            //SIPファックス送信モード
            v4AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            //IPアドレスファックス送信モード
            DataObjectV722.Device.Address.Parameter.CIPAddressFaxMode v4IPAddressFaxMode = v4AddressInfo.IPAddressFaxMode;
            // Host and port for IP-address fax are copied together from the source's
            // IPAddressFaxMode.
            v4IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            v4IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // This AbbrNo lives inside AddressInfo and is set from its own source field,
            // separately from the top-level AbbrNo copied earlier.
            v4AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            // The group abbreviation number is likewise copied without a lookup.
            v4AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            //WebDAVモード
            // V4では使われなくなったので変換しない
            var v4WebDavMode = v4AddressInfo.WebDavMode;

            //FAX設定
            DataObjectV722.Device.Address.Parameter.CFaxConfiguration v4FaxConfiguration = v4Abbr.FaxConfiguration;

            //機種情報
            v4FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            //Fax共通設定
            DataObjectV722.Device.Address.Parameter.CFaxCommonMode v4FaxCommonMode = v4FaxConfiguration.FaxCommonMode;
            // FaxCapability is assigned directly, so the source and destination types are the same
            // or convert implicitly.
            v4FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            //発信回線
            DataObjectV722.Device.Address.Parameter.CCommLine v4CommLine = v4FaxCommonMode.CommLine;
            // The line-selection settings are copied into the existing CommLine object.
            v4CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            v4CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            // The overseas, ECM and V34 switches are copied as they stand.
            v4FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            v4FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            v4FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            //原稿向き
            DataObjectV722.Device.Address.Parameter.CInOutSide v4InOutSide = v4FaxCommonMode.InOutSide;
            // Enable and Side for original orientation are copied as a pair.
            v4InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            v4InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            //原稿枚数
            v4FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;

            //送信前の宛先確認
            v4FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            //Fax送信モード
            DataObjectV722.Device.Address.Parameter.CFaxSendMode v4FaxSendMode = v4FaxConfiguration.FaxSendMode;
            // Each fax send switch is copied one to one. No combination of flags is checked or
            // cleared.
            v4FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            v4FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            v4FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            v4FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            // IdSend is assigned directly from the source.
            v4FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            DataObjectV722.Device.Address.Parameter.CTimer v4Timer = v4FaxSendMode.Timer;
            // The timer's enable flag is copied separately from its time value below.
            v4Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            DataObjectV722.Device.Address.Parameter.CTimeAccessValue v4TimeAccessValue = v4Timer.TimeAccessValue;
            // Hour and minute are copied without a range check. A disabled timer still carries its
            // source time.
            v4TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            v4TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            // TxSUB and TxPWD are passed through unchanged.
            v4FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            v4FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            //Iメールモード
            DataObjectV722.Device.Address.Parameter.CCapability v4Capability = v4FaxConfiguration.IfaxMode.Capability;
            // The older format stores these capabilities as strings. An empty string becomes
            // false, and any other non-boolean text throws and aborts the conversion.
            v4Capability.IsIfaxCapability = DataConvertV722.UnityToUnity.V30toV722.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability);

            // Each resolution flag is read from the source and turned into a boolean by
            // CCommon.ChengeBoolean, the same helper used for IfaxCapability.
            DataObjectV722.Device.Address.Parameter.CResolutionCapability v4ResolutionCapability = v4Capability.ResolutionCapability;
            v4ResolutionCapability.IsResol200_100 = DataConvertV722.UnityToUnity.V30toV722.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            // Same conversion as the line above, for the 200x200 flag.
            v4ResolutionCapability.IsResol200_200 = DataConvertV722.UnityToUnity.V30toV722.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            v4ResolutionCapability.IsResol300_300 = DataConvertV722.UnityToUnity.V30toV722.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            v4ResolutionCapability.IsResol400_400 = DataConvertV722.UnityToUnity.V30toV722.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            // Any exception from ChengeBoolean leaves dest partly written, because every field
            // above has already been assigned.
            v4ResolutionCapability.IsResol600_600 = DataConvertV722.UnityToUnity.V30toV722.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            // Paper widths are assigned directly without ChengeBoolean, so these source members
            // already fit the boolean destination properties.
            DataObjectV722.Device.Address.Parameter.CPaperCapability v4PaperCapability = v4Capability.PaperCapability;
            v4PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            v4PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            // All three original-width flags are copied.
            v4PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            // The compression flags, like the paper flags, need no string conversion.
            DataObjectV722.Device.Address.Parameter.CCompression v4Compression = v4Capability.Compression;
            v4Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            v4Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            v4Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            // JBIG is the last Internet-fax capability copied. The edit flag is mapped after it
            // through CCommon.GetEditFlag.
            v4Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            //編集フラグ
            v4Abbr.EditFlag = DataConvertV722.UnityToUnity.V30toV722.Common.CCommon.GetEditFlag(source.EditFlag);

            // The returned object is the same one left in the ref argument. CreateCollection adds
            // it to its result, while MoveCollection ignores the return value and relies on the
            // in-place change.
            return dest;
        }


        #endregion
        #endregion
    }
}
