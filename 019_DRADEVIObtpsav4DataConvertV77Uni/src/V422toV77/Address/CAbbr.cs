/*
 * Converts V422 address-book entries into V77 entries. CreateCollection builds a fresh list of the
 * entries whose send mode passes IsEnableSendMode. MoveCollection writes sendable, edited source
 * entries into the already edited slots of an existing V77 list and returns how many it wrote.
 * Both paths go through ConvertItem, which copies fields one by one into a new or supplied V77
 * entry, using ChengeBoolean for the resolution flags and CCommon.GetEditFlag for the edit flag.
 * The two Convert overloads instead copy by reflection onto a defaulted entry and apply no
 * send-mode filter.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V422toV77.Common;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V77 = DRADEVIO.bt.psa.v4.DataObjectV77;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V422toV77.Address
{

    public class CAbbr
    {
        /// <summary>
        /// 送信可能な宛先をコレクションで生成する
        /// </summary>
        /// <param name="sourceList">変換元のContactPersonのコレクション</param>
        /// <returns>送信モードに応じた変換後のDMAextended DistributionのLIstクラス</returns>
        public static CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection sourceList)
        {
            // Each source entry that passes the filter yields one new V77 entry, in source order;
            // an empty source gives an empty list, and a null source throws when the foreach
            // starts.
            CAbbrCollection retList = new CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr source in sourceList)
            {
                // sendItem is reset to null on every pass, so ConvertItem creates a new entry each
                // time instead of overwriting the one added before.
                V77.Device.Address.CAbbr sendItem = null;

                // 送信可能な宛先であるかどうかを判断する
                if (IsEnableSendMode(source))
                {
                    retList.Add(ConvertItem(source, ref sendItem));
                }
            }

            return retList;
        }

        /// <summary>
        /// 送信可能な宛先をシフトさせる
        /// </summary>
        /// <param name="sourceList">ContactPersonのコレクション</param>
        /// <param name="destList"> Abbrextended Address Book用コレクション</param>
        /// <param name="intStartIndex">開始番号</param>
        /// <returns>intermediate Dataの変換数</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection sourceList, ref V77.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Holds the destination indices of Appended or Modified slots in ascending order; it
            // stays null until the first such slot, and afterwards its length always equals
            // intAbbrNoEditCounter.
            int[] intAbbrNoEditList = null;
            int intAbbrNoEditCounter = 0;   // 変更Flag付有効宛先（追加、変更）の件数カウント、
            int nConvertCounter = 0;              // 変換処理件数

            // The cast keeps the same list reference, so entries are changed inside the caller's
            // list; destList itself is never reassigned.
            V77.Device.Address.CAbbrCollection tmpDestList = (V77.Device.Address.CAbbrCollection)destList;

            // With intStartIndex at Count or beyond, the scan is skipped and 0 is returned.
            if (intStartIndex < tmpDestList.Count)
            {
                // 編集データ洗い出し
                for (int i = intStartIndex; i <= tmpDestList.Count - 1; i++)
                {
                    // Only slots from intStartIndex to the end are scanned, so slots before the
                    // start index are never overwritten.
                    V77.Device.Common.CEnumDefine.EEditFlag eEditType = tmpDestList[i].EditFlag;

                    if (eEditType == V77.Device.Common.CEnumDefine.EEditFlag.Appended || eEditType == V77.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        // The index array grows by one element per hit: a new array of length
                        // counter + 1 is allocated and the old contents copied in, so the copy
                        // length works out to the old array's length.
                        int[] tmpIntArray = intAbbrNoEditList;

                        intAbbrNoEditList = new int[intAbbrNoEditCounter + 1];
                        if (tmpIntArray != null)
                            Array.Copy(tmpIntArray, intAbbrNoEditList, Math.Min(intAbbrNoEditCounter + 1, tmpIntArray.Length));

                        intAbbrNoEditList[intAbbrNoEditCounter] = i;
                        intAbbrNoEditCounter++;
                    }
                }

                // 編集データの変換処理
                if (intAbbrNoEditCounter > 0)
                {
                    // 編集対象データ変換
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr source in sourceList)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag eEditType = source.EditFlag;

                        // Deleted source entries are accepted as well as Appended and Modified
                        // ones, so a deleted source can fill an edited slot. Example: start 1 with
                        // Appended at 1, Modified at 3 and Appended at 4 gives slots [1, 3, 4];
                        // sources Deleted/Email, Appended/GroupAbbr, Modified/Fax and Appended/Ftp
                        // go to slot 1, are skipped, go to slot 3 and go to slot 4, and 3 is
                        // returned.
                        if (eEditType == DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended || eEditType == DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                            || eEditType == DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified)
                        {
                            // 送信可能な宛先であるかどうかを判断する
                            if (IsEnableSendMode(source) && nConvertCounter < intAbbrNoEditCounter)
                            {
                                // The nth convertible source entry overwrites the nth edited slot.
                                // Source entries beyond the number of slots found are not converted.
                                V77.Device.Address.CAbbr destItem = tmpDestList[intAbbrNoEditList[nConvertCounter]];
                                // destItem is non-null here, so ConvertItem writes into the
                                // existing slot object, and it also replaces the slot's edit flag
                                // with the mapped source flag.
                                ConvertItem(source, ref destItem);
                                nConvertCounter++;
                            }
                        }
                    }
                }
            }

            // Returns 0 when the start index is at or past the end or no slot was Appended or
            // Modified; the result never exceeds the number of slots found.
            return nConvertCounter;
        }

        /// <summary>
        /// 送信可能な宛先であるかを判定します
        /// </summary>
        /// <param name="source">変換元のContactPersonのアイテム</param>
        /// <returns>送信可能な宛先の場合はtrueを返却</returns>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr source)
        {
            // Only NotRegistered and GroupAbbr are rejected; every listed supported mode and any
            // other value reaching default fall through to true.
            CEnumDefine.SendModeType eSendMode = source.WhatIsMySendMode();
            switch (eSendMode)
            {
                // サポート対象外の場合
                case CEnumDefine.SendModeType.NotRegistered:
                case CEnumDefine.SendModeType.GroupAbbr:
                    return false;

                // サポート対象の場合
                case CEnumDefine.SendModeType.Email:
                case CEnumDefine.SendModeType.Ftp:
                case CEnumDefine.SendModeType.Smb:
                case CEnumDefine.SendModeType.Box:
                case CEnumDefine.SendModeType.Fax:
                case CEnumDefine.SendModeType.Ifax:
                case CEnumDefine.SendModeType.SipFax:
                case CEnumDefine.SendModeType.IPAddressFax:
                case CEnumDefine.SendModeType.WebDav:
                default:
                    break;
            }

            return true;
        }

        /// <summary>
        /// アイテムをコピーする
        /// </summary>
        /// <param name="source">変換元のContactPersonのアイテム</param>
        /// <param name="dest"> Abbrextended Address Bookの単一レコードデータ</param>
        /// <returns> Abbrextended Address Book用単一レコードデータ</returns>
        public static V77.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr source, ref V77.Device.Address.CAbbr dest)
        {
            // When dest is null a new entry is created and assigned back through ref, so the
            // caller's variable and the return value refer to the same object.
            if (dest == null)
                dest = new V77.Device.Address.CAbbr();

            V77.Device.Address.CAbbr a = dest;

            a.AbbrNo = source.AbbrNo;
            a.Name = source.Name;
            a.SearchKey = source.SearchKey;
            a.IsWellUse = source.IsWellUse;
            a.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // 参照権限レベル設定
            a.ReferLicence = new V77.Device.Address.Parameter.CReferLicence();
            // ReferLicence is the one nested object replaced by a new instance. UseReferLicence is
            // fixed to "Level" and ReferGroupNo to "0" whatever the source holds, and only
            // ReferPossibleLevel comes from the source.
            a.ReferLicence.UseReferLicence = "Level";
            a.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            a.ReferLicence.ReferGroupNo = 0.ToString();

            #region 送信タイプの振り分け・送信条件

            #region 送信条件

            // The nested sub-objects from here on are taken from dest and written in place rather
            // than replaced. Any of their fields not assigned here keep the values dest already
            // had, which matters when dest is an existing slot passed in by MoveCollection. Every
            // source sub-object read here must be non-null.
            V77.Device.Address.Parameter.CSendConfiguration tmpSendConfiguration = a.SendConfiguration;
            tmpSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            V77.Device.Address.Parameter.CNotificationMode tmpNotificationMode = tmpSendConfiguration.NotificationMode;
            tmpNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            tmpNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            V77.Device.Address.Parameter.CEmailInfo tmpEmailInfo = tmpSendConfiguration.EmailInfo;
            tmpEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            tmpEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            tmpSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            #endregion 送信条件

            #region 送信先情報

            // Destination details for every send mode are copied whatever SendMode the entry uses,
            // so settings of unused modes carry over too.
            V77.Device.Address.Parameter.CAddressInfo tmpAddressInfo = tmpSendConfiguration.AddressInfo;
            tmpAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            tmpAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            V77.Device.Address.Parameter.CFtpServerMode tmpFtpServerMode = tmpAddressInfo.FtpServerMode;
            tmpFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            tmpFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            tmpFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            tmpFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            tmpFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            tmpFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            tmpFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            tmpFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;


            V77.Device.Address.Parameter.CSmbMode tmpSmbMode = tmpAddressInfo.SmbMode;
            tmpSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            tmpSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            tmpSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            tmpSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            V77.Device.Address.Parameter.CBoxMode tmpBoxMode = tmpAddressInfo.BoxMode;
            tmpBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            tmpBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            tmpAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            tmpAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            tmpAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            V77.Device.Address.Parameter.CIPAddressFaxMode tmpIPAddressFaxMode = tmpAddressInfo.IPAddressFaxMode;
            tmpIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            tmpIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            V77.Device.Address.Parameter.CWebDavMode tmpWebDavMode = tmpAddressInfo.WebDavMode;
            tmpWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            tmpWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            tmpWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            tmpWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            tmpWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            tmpWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            tmpWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            tmpAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            tmpAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            tmpAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            tmpAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            tmpAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            tmpAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            tmpAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            #endregion 送信先情報

            #endregion 送信タイプの振り分け・送信条件

            #region FAX設定値振り分け・FAX設定値

            // The fax settings are likewise copied in full, whether or not the entry's send mode
            // is a fax mode.
            V77.Device.Address.Parameter.CFaxConfiguration tmpFaxConfiguration = a.FaxConfiguration;
            tmpFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            V77.Device.Address.Parameter.CFaxCommonMode tmpFaxCommonMode = tmpFaxConfiguration.FaxCommonMode;
            tmpFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            V77.Device.Address.Parameter.CCommLine tmpCommLine = tmpFaxCommonMode.CommLine;
            tmpCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            tmpCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            tmpFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            tmpFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            tmpFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            V77.Device.Address.Parameter.CInOutSide tmpInOutSide = tmpFaxCommonMode.InOutSide;
            tmpInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            tmpInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            tmpFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;

            tmpFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            V77.Device.Address.Parameter.CFaxSendMode tmpFaxSendMode = tmpFaxConfiguration.FaxSendMode;
            tmpFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            tmpFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            tmpFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            tmpFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            tmpFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            V77.Device.Address.Parameter.CTimer tmpTimer = tmpFaxSendMode.Timer;
            tmpTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            V77.Device.Address.Parameter.CTimeAccessValue tmpTimeAccessValue = tmpTimer.TimeAccessValue;
            tmpTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            tmpTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            tmpFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            tmpFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            V77.Device.Address.Parameter.CCapability tmpCapability = tmpFaxConfiguration.IfaxMode.Capability;
            tmpCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            V77.Device.Address.Parameter.CResolutionCapability tmpResolutionCapability = tmpCapability.ResolutionCapability;
            // The resolution flags are strings in the source and booleans in V77, so each one goes
            // through ChengeBoolean.
            tmpResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            tmpResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            tmpResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            tmpResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            tmpResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            V77.Device.Address.Parameter.CPaperCapability tmpPaperCapability = tmpCapability.PaperCapability;
            tmpPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            tmpPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            tmpPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            V77.Device.Address.Parameter.CCompression tmpCompression = tmpCapability.Compression;
            tmpCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            tmpCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            tmpCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            tmpCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            #endregion FAX設定値振り分け・FAX設定値

            // The edit flag is set after all the field copies, and it is mapped from the V422 enum
            // to the V77 enum rather than assigned directly.
            a.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// 文字列判定
        /// </summary>
        /// <param name="strParam">変換前パラメータ</param>
        /// <returns>変換後の値</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string counts as false. Any other value goes to Convert.ToBoolean, which
            // accepts True or False in any letter case and throws FormatException otherwise; for
            // example "true" gives true and "1" throws, while a null string gives false.
            if (strParam == "")
                return false;

            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// コレクションを変換する
        /// 通常使用しないで下さい。
        /// </summary>
        /// <param name="sourceList">変換元となるアイテム</param>
        /// <returns> Abbrextended Address Bookの単一レコードデータ</returns>
        public static V77.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every source entry is converted, including NotRegistered
            // and GroupAbbr entries, and each goes through the reflection-based single-item
            // Convert rather than ConvertItem.
            V77.Device.Address.CAbbrCollection returnItem = new V77.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr source in sourceList)
            {
                returnItem.Add(CAbbr.Convert(source));
            }

            return returnItem;
        }

        /// <summary>
        /// アイテムを変換する
        /// 通常使用しないで下さい。
        /// </summary>
        /// <param name="source">変換元となるアイテム</param>
        /// <returns>変換後のアイテム</returns>
        public static V77.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr source)
        {
            V77.Device.Address.CAbbr returnItem = new V77.Device.Address.CAbbr();
            // SetDefault runs before the transfer, so fields the transfer does not touch keep
            // their default values.
            returnItem.SetDefault(true);

            object convertBase = returnItem;

            // convertBase is the same object as returnItem, typed as object for the ref parameter,
            // so values copied into it land in returnItem.
            CTransferByReflection.Transfer(source, ref convertBase, CTransferByReflection.CopyMethod.PropToField);

            // EditFlag is assigned after the transfer, so the final flag is the mapped source flag
            // whatever the transfer wrote.
            returnItem.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return returnItem;
        }
    }
}
