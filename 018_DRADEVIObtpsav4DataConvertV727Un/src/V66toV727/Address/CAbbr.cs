// Written from the V66toV79 copy of this class in DataConvertV79 (020), read as V7.27.
using System;
using DataConvert = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V66toV727.Common.CCommon;
using DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common;
using DataObject66 = DRADEVIO.bt.psa.v4.DataObjectV66;
using DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address;
using DataObject = DRADEVIO.bt.psa.v4.DataObjectV727;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V66toV727.Address
{
    /// <summary>
    /// 短縮登録情報を変換します
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 送信コレクション変換メソッド
        /// </summary>
        /// <param name="sourceList">変換元のリスト</param>
        /// <returns>変換先のリスト</returns>
        public static DataObject.Device.Address.CAbbrCollection CreateCollection(DataObject66.Device.Address.CAbbrCollection sourceList)
        {
            // Builds a new destination list holding only the entries that pass IsEnableSendMode,
            // in source order. Entries whose send mode is NotRegistered are dropped, so the result
            // can be shorter than the source and its indexes need not line up with it. An empty
            // source gives an empty list.
            DataObject.Device.Address.CAbbrCollection destList = new DataObject.Device.Address.CAbbrCollection();
            DataObject66.Device.Address.CAbbrCollection A_sourceList = sourceList;
            foreach (DataObject66.Device.Address.CAbbr A_source in A_sourceList)
            {
                // Declared inside the loop so each pass starts from null and ConvertItem allocates
                // a new destination object. If it were kept across passes, the ref parameter would
                // make every later entry overwrite the same object, and that object would be added
                // again.
                DataObject.Device.Address.CAbbr dest = null;
                // MoveCollection applies the same filter, so both paths agree on which entries
                // count as sendable.
                if (CAbbr.IsEnableSendMode(A_source))
                {
                    // ConvertItem both fills dest through the ref parameter and returns it, so the
                    // object added here is the one just created.
                    destList.Add(CAbbr.ConvertItem(A_source, ref dest));
                }
            }
            return destList;
        }

        /// <summary>
        /// 送信部分を差し替え処理を行う
        /// </summary>
        /// <param name="sourceList">変換対象リスト</param>
        /// <param name="destList">変換結果反映後のリスト</param>
        /// <param name="intStartIndex">差し替え開始インデックス</param>
        /// <returns>変換したアイテム数</returns>
        public static int MoveCollection(DataObject66.Device.Address.CAbbrCollection sourceList, ref DataObject.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Holds, in ascending order, the destination indexes of the Deleted slots found at or
            // after intStartIndex. It grows by one element per match.
            int[] aryDestIndex = null;
            // Number of slots collected so far, which is also the length of aryDestIndex.
            int intCounter = 0;
            // Index of the next slot to fill, and also the number of source entries written, which
            // is the return value.
            int intDestIndex = 0;
            DataObject.Device.Address.CAbbrCollection A_destList = destList;
            // When intStartIndex is past the last index, nothing is replaced and 0 is returned.
            if (intStartIndex <= A_destList.Count - 1)
            {
                // Scans from intStartIndex to the end of the list, so entries before the start are
                // never examined or changed.
                for (int intDestPtr = intStartIndex; intDestPtr <= A_destList.Count - 1; intDestPtr++)
                {
                    // Only destination entries flagged Deleted are treated as free slots. Entries
                    // with any other flag are left untouched.
                    DataObject.Device.Common.CEnumDefine.EEditFlag flag = A_destList[intDestPtr].EditFlag;
                    if (flag == DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
                        || flag == DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted)
                    {
                        int[] aryTemp = aryDestIndex;
                        // Grows the array by one and copies the old contents across. aryTemp holds
                        // intCounter elements, so the Math.Min term always copies all of them, and
                        // the new last element is set just below.
                        aryDestIndex = new int[intCounter + 1];
                        if (aryTemp != null)
                        {
                            Array.Copy(aryTemp, aryDestIndex, Math.Min(intCounter + 1, aryTemp.Length));
                        }
                        aryDestIndex[intCounter] = intDestPtr;
                        intCounter++;
                    }
                }

                // With no Deleted slots there is nowhere to write, so the source list is not read
                // and 0 is returned.
                if (intCounter > 0)
                {
                    // Walks the source in order and pairs each qualifying entry with the next free
                    // slot. Example: destination flags [Registered, Deleted, Modified, Deleted]
                    // with start 0 give slots 1 and 3. Source entries [Modified, Deleted,
                    // Appended, Registered], where the Appended one has send mode NotRegistered,
                    // then fill slot 1 from the first entry and slot 3 from the last, and 2 is
                    // returned.
                    foreach (DataObject66.Device.Address.CAbbr A_source in sourceList)
                    {
                        // Stops as soon as every collected slot has been filled, so the remaining
                        // source entries are not inspected.
                        if (intDestIndex >= intCounter) break;
                        var flag = A_source.EditFlag;
                        // Only Registered, Appended and Modified source entries qualify. Any other
                        // flag, such as Deleted, NotRegistered, OnError or OnErrorDuplicate, is
                        // skipped and takes no slot.
                        if (flag == CEnumDefine.EEditFlag.Registered
                            || flag == CEnumDefine.EEditFlag.Appended
                            || flag == CEnumDefine.EEditFlag.Modified)
                        {
                            if (CAbbr.IsEnableSendMode(A_source))
                            {
                                // Slots are filled in order of discovery. Qualifying entries beyond
                                // the deleted slots are not written.
                                DataObject.Device.Address.CAbbr A_dest = A_destList[aryDestIndex[intDestIndex]];
                                // A_dest is the object already stored at the slot, so ConvertItem
                                // writes the converted values into it in place and the list sees
                                // the change without being reassigned.
                                CAbbr.ConvertItem(A_source, ref A_dest);
                                intDestIndex++;
                            }
                        }
                    }
                }
            }
            // The result is at most the number of Deleted slots found, and it is 0 when
            // intStartIndex is out of range or no slot exists.
            return intDestIndex;
        }

        /// <summary>
        /// 送信対象かどうかチェックする
        /// </summary>
        /// <param name="source">変換対象項目</param>
        /// <returns>変換結果</returns>
        private static bool IsEnableSendMode(DataObject66.Device.Address.CAbbr source)
        {
            // NotRegistered is the only send mode that rejects the entry. Every other mode counts
            // as sendable.
            var A_sendMode = source.WhatIsMySendMode();
            if (A_sendMode == CEnumDefine.SendModeType.NotRegistered
            || A_sendMode == CEnumDefine.SendModeType.NotRegistered
            || A_sendMode == CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// 短縮登録項目を変換します
        /// </summary>
        /// <param name="source">変換元短縮登録リスト</param>
        /// <param name="dest">変換後情報項目</param>
        /// <returns>変換後情報項目</returns>
        public static DataObject.Device.Address.CAbbr ConvertItem(DataObject66.Device.Address.CAbbr source, ref DataObject.Device.Address.CAbbr dest)
        {
            // When the caller passes null, a new object is created and handed back through the ref
            // parameter as well as returned. A non-null dest is reused and overwritten field by
            // field.
            if (dest == null)
            {
                dest = new DataObject.Device.Address.CAbbr();
            }
            DataObject.Device.Address.CAbbr A_NewData = dest;

            // Top-level identity and usage fields are copied across unchanged.
            A_NewData.AbbrNo = source.AbbrNo;
            A_NewData.Name = source.Name;
            A_NewData.SearchKey = source.SearchKey;
            A_NewData.IsWellUse = source.IsWellUse;
            A_NewData.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // The referral licence is always replaced by a new object. Only the permitted level
            // comes from the source; the mode is fixed to "Level" and the group number to "0",
            // whatever the source held.
            A_NewData.ReferLicence = new DataObject.Device.Address.Parameter.CReferLicence();
            A_NewData.ReferLicence.UseReferLicence = "Level";
            A_NewData.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            A_NewData.ReferLicence.ReferGroupNo = "0";

            // The remaining nested objects (send configuration, notification, e-mail info, address
            // info and its modes, fax configuration) are taken from dest as they stand and written
            // into. This method creates none of them except ReferLicence, so each must already
            // exist on dest.
            DataObject.Device.Address.Parameter.CSendConfiguration A_NewData_SendConfiguration = A_NewData.SendConfiguration;
            A_NewData_SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            DataObject.Device.Address.Parameter.CNotificationMode A_NewData_SendConfiguration_NotificationMode = A_NewData_SendConfiguration.NotificationMode;
            A_NewData_SendConfiguration_NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            A_NewData_SendConfiguration_NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            DataObject.Device.Address.Parameter.CEmailInfo A_NewData_SendConfiguration_EmailInfo = A_NewData_SendConfiguration.EmailInfo;
            A_NewData_SendConfiguration_EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            A_NewData_SendConfiguration_EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            A_NewData_SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            DataObject.Device.Address.Parameter.CAddressInfo A_NewData_SendConfiguration_AddressInfo = A_NewData_SendConfiguration.AddressInfo;
            // Address info is copied for every transport kind (e-mail, FTP, SMB, box, fax,
            // internet fax, SIP fax, IP-address fax, WebDAV), regardless of which SendMode is
            // selected, so the modes that are not in use still carry their source values.
            A_NewData_SendConfiguration_AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            A_NewData_SendConfiguration_AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            DataObject.Device.Address.Parameter.CFtpServerMode A_NewData_SendConfiguration_AddressInfo_FtpServerMode = A_NewData_SendConfiguration_AddressInfo.FtpServerMode;
            A_NewData_SendConfiguration_AddressInfo_FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            A_NewData_SendConfiguration_AddressInfo_FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            A_NewData_SendConfiguration_AddressInfo_FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            A_NewData_SendConfiguration_AddressInfo_FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            A_NewData_SendConfiguration_AddressInfo_FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            A_NewData_SendConfiguration_AddressInfo_FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            A_NewData_SendConfiguration_AddressInfo_FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            A_NewData_SendConfiguration_AddressInfo_FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            DataObject.Device.Address.Parameter.CSmbMode A_NewData_SendConfiguration_AddressInfo_SmbMode = A_NewData_SendConfiguration_AddressInfo.SmbMode;
            A_NewData_SendConfiguration_AddressInfo_SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            A_NewData_SendConfiguration_AddressInfo_SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            A_NewData_SendConfiguration_AddressInfo_SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            A_NewData_SendConfiguration_AddressInfo_SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            DataObject.Device.Address.Parameter.CBoxMode A_NewData_SendConfiguration_AddressInfo_BoxMode = A_NewData_SendConfiguration_AddressInfo.BoxMode;
            A_NewData_SendConfiguration_AddressInfo_BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            A_NewData_SendConfiguration_AddressInfo_BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            A_NewData_SendConfiguration_AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            A_NewData_SendConfiguration_AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            A_NewData_SendConfiguration_AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            DataObject.Device.Address.Parameter.CIPAddressFaxMode A_NewData_SendConfiguration_AddressInfo_IPAddressFaxMode = A_NewData_SendConfiguration_AddressInfo.IPAddressFaxMode;
            A_NewData_SendConfiguration_AddressInfo_IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            A_NewData_SendConfiguration_AddressInfo_IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            DataObject.Device.Address.Parameter.CWebDavMode A_NewData_SendConfiguration_AddressInfo_WebDavMode = A_NewData_SendConfiguration_AddressInfo.WebDavMode;
            A_NewData_SendConfiguration_AddressInfo_WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            A_NewData_SendConfiguration_AddressInfo_WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            A_NewData_SendConfiguration_AddressInfo_WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            A_NewData_SendConfiguration_AddressInfo_WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            A_NewData_SendConfiguration_AddressInfo_WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            A_NewData_SendConfiguration_AddressInfo_WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            A_NewData_SendConfiguration_AddressInfo_WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // These abbreviation and group abbreviation numbers inside the address info are copied
            // separately from the entry's own AbbrNo set above.
            A_NewData_SendConfiguration_AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            A_NewData_SendConfiguration_AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // The certificate size and data are copied exactly as the source holds them; nothing
            // here checks CertSize against CertData.
            A_NewData_SendConfiguration_AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            A_NewData_SendConfiguration_AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            A_NewData_SendConfiguration_AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            A_NewData_SendConfiguration_AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            A_NewData_SendConfiguration_AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // The fax configuration follows the same pattern: each nested level is fetched from
            // dest and filled from the matching source level.
            var A_NewData_FaxConfiguration = A_NewData.FaxConfiguration;
            A_NewData_FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            var A_NewData_FaxConfiguration_FaxCommonMode = A_NewData_FaxConfiguration.FaxCommonMode;
            A_NewData_FaxConfiguration_FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            var A_NewData_FaxConfiguration_FaxCommonMode_CommLine = A_NewData_FaxConfiguration_FaxCommonMode.CommLine;
            A_NewData_FaxConfiguration_FaxCommonMode_CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            A_NewData_FaxConfiguration_FaxCommonMode_CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            A_NewData_FaxConfiguration_FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            A_NewData_FaxConfiguration_FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            A_NewData_FaxConfiguration_FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            var A_NewData_FaxConfiguration_FaxCommonMode_InOutSide = A_NewData_FaxConfiguration_FaxCommonMode.InOutSide;
            A_NewData_FaxConfiguration_FaxCommonMode_InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            A_NewData_FaxConfiguration_FaxCommonMode_InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            A_NewData_FaxConfiguration_FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            A_NewData_FaxConfiguration_FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            var A_NewData_FaxConfiguration_FaxSendMode = A_NewData_FaxConfiguration.FaxSendMode;
            A_NewData_FaxConfiguration_FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            A_NewData_FaxConfiguration_FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            A_NewData_FaxConfiguration_FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            A_NewData_FaxConfiguration_FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            A_NewData_FaxConfiguration_FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            var A_NewData_FaxConfiguration_FaxSendMode_Timer = A_NewData_FaxConfiguration_FaxSendMode.Timer;
            A_NewData_FaxConfiguration_FaxSendMode_Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            var A_NewData_FaxConfiguration_FaxSendMode_Timer_TimeAccessValue = A_NewData_FaxConfiguration_FaxSendMode_Timer.TimeAccessValue;
            A_NewData_FaxConfiguration_FaxSendMode_Timer_TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            A_NewData_FaxConfiguration_FaxSendMode_Timer_TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            A_NewData_FaxConfiguration_FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            A_NewData_FaxConfiguration_FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            var A_NewData_FaxConfiguration_IfaxMode_Capability = A_NewData_FaxConfiguration.IfaxMode.Capability;
            A_NewData_FaxConfiguration_IfaxMode_Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            var A_NewData_FaxConfiguration_IfaxMode_Capability_ResolutionCapability = A_NewData_FaxConfiguration_IfaxMode_Capability.ResolutionCapability;
            // The source holds each resolution capability as a string, while the destination holds
            // a boolean, so each value passes through ChengeBoolean. An empty string becomes
            // false, and "True" becomes true.
            A_NewData_FaxConfiguration_IfaxMode_Capability_ResolutionCapability.IsResol200_100 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            A_NewData_FaxConfiguration_IfaxMode_Capability_ResolutionCapability.IsResol200_200 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            A_NewData_FaxConfiguration_IfaxMode_Capability_ResolutionCapability.IsResol300_300 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            A_NewData_FaxConfiguration_IfaxMode_Capability_ResolutionCapability.IsResol400_400 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            A_NewData_FaxConfiguration_IfaxMode_Capability_ResolutionCapability.IsResol600_600 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            var A_NewData_FaxConfiguration_IfaxMode_Capability_PaperCapability = A_NewData_FaxConfiguration_IfaxMode_Capability.PaperCapability;
            // The paper-width and compression flags are assigned directly, with no conversion
            // step.
            A_NewData_FaxConfiguration_IfaxMode_Capability_PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            A_NewData_FaxConfiguration_IfaxMode_Capability_PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            A_NewData_FaxConfiguration_IfaxMode_Capability_PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            var A_NewData_FaxConfiguration_IfaxMode_Capability_Compression = A_NewData_FaxConfiguration_IfaxMode_Capability.Compression;
            A_NewData_FaxConfiguration_IfaxMode_Capability_Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            A_NewData_FaxConfiguration_IfaxMode_Capability_Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            A_NewData_FaxConfiguration_IfaxMode_Capability_Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            A_NewData_FaxConfiguration_IfaxMode_Capability_Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            //エディットフラグ設定
            A_NewData.EditFlag = DataConvert.GetEditFlag(source.EditFlag);

            // Returns the same object the ref parameter now refers to, with its edit flag already
            // mapped to the destination enum by CCommon.GetEditFlag.
            return dest;
        }

        /// <summary>
        /// 文字列をBooleanに変換する（空文字はFalse）
        /// </summary>
        /// <param name="A_strParam">文字列</param>
        /// <returns>変換結果</returns>
        private static bool ChengeBoolean(string A_strParam)
        {
            // Only the exact empty string is short-circuited. A null falls through to
            // Convert.ToBoolean, which returns false for a null string.
            if (A_strParam == "")
            {
                return false;
            }
            else
            {
                // Convert.ToBoolean accepts "True" or "False" in any letter case, with surrounding
                // white space, and throws FormatException for anything else, such as "1" or "yes".
                // The exception is not caught here, so it propagates out of ConvertItem.
                return System.Convert.ToBoolean(A_strParam);
            }
        }

        /// <summary>
        /// 短縮登録リストを変換します
        /// 変換先のリストは新規作成
        /// </summary>
        /// <param name="sourceList">変換元短縮リスト</param>
        /// <returns>変換後短縮リスト</returns>
        public static DataObject.Device.Address.CAbbrCollection Convert(DataObject66.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every source entry is converted and kept with no send-mode
            // filter, so the result has the same count and order as the source.
            DataObject.Device.Address.CAbbrCollection destList = new DataObject.Device.Address.CAbbrCollection();

            foreach (DataObject66.Device.Address.CAbbr source in sourceList)
            {
                // Uses the reflection-based single-item Convert rather than ConvertItem, so the
                // fields that reach the destination are decided by CTransferByReflection, not by
                // the explicit copies in ConvertItem.
                destList.Add(CAbbr.Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// 短縮登録項目を変換します
        /// 変換先の項目は新規作成
        /// </summary>
        /// <param name="source">変換元短縮登録リスト</param>
        /// <returns>変換後情報項目</returns>
        public static DataObject.Device.Address.CAbbr Convert(DataObject66.Device.Address.CAbbr source)
        {
            DataObject.Device.Address.CAbbr dest = new DataObject.Device.Address.CAbbr();
            // Defaults are applied before the transfer, so destination members the transfer does
            // not write keep their default values, while the members it does write replace them.
            dest.SetDefault(true);
            // The transfer takes its target as ref object, and C# requires a ref argument to have
            // exactly the parameter's type. So dest is passed through an object-typed local that
            // refers to the same instance.
            object objTemp = dest;
            // The edit flag is reassigned right after this call, so the mapped value replaces
            // whatever the transfer wrote into it.
            CTransferByReflection.Transfer(source, ref objTemp, CTransferByReflection.CopyMethod.PropToField);

            //エディットフラグ設定
            dest.EditFlag = DataConvert.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
