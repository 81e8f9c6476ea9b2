/*
 * Converts V711 abbreviated addresses into V422 ones, either value by value through ConvertItem or
 * by reflection through the Convert overloads. CreateCollection builds a new list and drops every
 * item whose send mode is NotRegistered or Email. MoveCollection writes qualifying source items
 * into existing destination slots whose edit flag is Appended or Modified, pairs them in order,
 * and returns how many it wrote. ConvertItem fills a supplied object, or makes one when given
 * null, which lets both collection methods share it. The Convert overloads apply no send-mode
 * filter.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV422;
using DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV422.Address
{
    /// <summary>
    /// CAbbrクラスのコンバート
    /// </summary>
    public class CAbbr
    {

        /// <summary>
        /// アビブリストコレクションを作る
        /// </summary>
        /// <param name="sourceList">コンバート済AbbrCollection</param>
        /// <returns>V422のアビブリストコレクション</returns>
        public static DataObjectV422.Device.Address.CAbbrCollection CreateCollection(DataObjectV711.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV422.Device.Address.CAbbrCollection destList = new DataObjectV422.Device.Address.CAbbrCollection();
            foreach (DataObjectV711.Device.Address.CAbbr sourceT in sourceList)
            {
                // destT is reset to null on every pass, so ConvertItem allocates a fresh V422 item
                // each time instead of reusing one from an earlier iteration.
                DataObjectV422.Device.Address.CAbbr destT = null;
                // For sources whose send modes are NotRegistered, Email and any other mode, only
                // the third is added, giving a one-item list; an empty source gives an empty list.
                if (IsEnableSendMode(sourceT))
                {
                    destList.Add(ConvertItem(sourceT, ref destT));
                }
            }
            return destList;
        }

        /// <summary>
        /// 追加・更新されたアビブリにV711のデータをコンバートして移す
        /// </summary>
        /// <param name="sourceList">V711のデータ</param>
        /// <param name="destList">V422のアビブリストコレクション</param>
        /// <param name="intStartIndex">開始インデックス</param>
        /// <returns>コンバートした件数</returns>
        public static int MoveCollection(DataObjectV711.Device.Address.CAbbrCollection sourceList, ref DataObjectV422.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // addedIndexList holds the destination positions to fill and addedIndexLen how many
            // are recorded; destListIndex is both the next position to use and the count returned.
            int[] addedIndexList = null;
            int addedIndexLen = 0;
            int destListIndex = 0;
            int i = 0;
            //更新のeditFlagを持つ項目のインデックス番号を取得する
            if (intStartIndex <= destList.Count - 1)
            {
                // The enclosing test needs intStartIndex within the list, so a start past the last
                // element, or an empty list, converts nothing and returns 0.
                for (i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Only Appended and Modified destination items become targets; an item with
                    // any other flag matches no case and is passed over.
                    switch (destList[i].EditFlag)
                    {
                        case CEnumDefine.EEditFlag.Appended:
                        case CEnumDefine.EEditFlag.Modified:
                            //取得したインデックス番号配列に入れる
                            int[] previousIndexList = addedIndexList;
                            // The array grows by one slot per match: a new array one longer is
                            // made and the old entries are copied in. previousIndexList always has
                            // addedIndexLen entries at this point, so the Math.Min term equals
                            // that length and every earlier index is kept; for matches at 1 and 4,
                            // the array goes from {1} to {1, 4}.
                            addedIndexList = new int[addedIndexLen + 1];
                            if (previousIndexList != null)
                            {
                                Array.Copy(previousIndexList, addedIndexList,
                                    Math.Min(addedIndexLen + 1, previousIndexList.Length));
                            }
                            addedIndexList[addedIndexLen] = i;
                            addedIndexLen += 1;

                            break;
                    }
                }

                // The source pass runs only if some target was found; otherwise nothing is
                // converted and 0 is returned.
                if (addedIndexLen > 0)
                {
                    // Sources and targets are paired by order, not by key. With targets {0, 2} and
                    // sources A Added, B with another flag, C Deleted in Email mode and D
                    // Modified, A is written into slot 0, B is skipped by its flag, C by its send
                    // mode, and D goes into slot 2, so 2 is returned.
                    foreach (DataObjectV711.Device.Address.CAbbr sourceT in sourceList)
                    {
                        switch (sourceT.EditFlag)
                        {
                            // Deleted source items are converted along with Added and Modified
                            // ones; a source with any other flag is skipped.
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Added:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Qualifying source items past the last flagged slot are not
                                // written.
                                if (destListIndex < addedIndexLen && IsEnableSendMode(sourceT))
                                {
                                    // ConvertItem is given the existing destination item, so it
                                    // overwrites that item's values in place; destList itself is
                                    // never reassigned even though it is passed by ref.
                                    DataObjectV422.Device.Address.CAbbr destT = destList[addedIndexList[destListIndex]];
                                    ConvertItem(sourceT, ref destT);
                                    destListIndex += 1;
                                }

                                break;
                        }
                    }
                }
            }

            // The count covers only items actually written, so it is less than the number of
            // targets when too few source items qualify.
            return destListIndex;
        }

        /// <summary>
        /// モードを持たないアドレスを除外する
        /// </summary>
        /// <param name="source">V711のデータ</param>
        /// <returns>true:アビブリに出力する false:アビブリ除外対象</returns>
        private static bool IsEnableSendMode(DataObjectV711.Device.Address.CAbbr source)
        {
            // Any mode other than NotRegistered and Email, including values this switch does not
            // list, falls to default and keeps the item.
            DataObjectV711.Device.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();
            //モードを持っていない場合は対象外
            switch (sendMode)
            {
                case DataObjectV711.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                case DataObjectV711.Device.Common.CEnumDefine.SendModeType.Email:
                    return false;
                default:
                    return true;
            }
        }

        /// <summary>
        /// CAbbrのコンバート
        /// </summary>
        /// <param name="source">コンバート済アビブリ</param>
        /// <param name="dest">V422のアビブリ</param>
        /// <returns>V422のアビブリ</returns>
        public static DataObjectV422.Device.Address.CAbbr ConvertItem(DataObjectV711.Device.Address.CAbbr source, ref DataObjectV422.Device.Address.CAbbr dest)
        {
            // When dest is null, a new item is made and, because dest is by ref, it reaches the
            // caller's variable as well as being returned; otherwise the caller's own object is
            // updated.
            if (dest == null)
            {
                dest = new DataObjectV422.Device.Address.CAbbr();
            }
            
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is replaced with a new object rather than filled in, and only
            // ReferPossibleLevel comes from the source: UseReferLicence is always set to Level and
            // ReferGroupNo to 0, whatever the source held.
            dest.ReferLicence = new CReferLicence();
			dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.ReferGroupNo = "0";
            // From here on, the code writes into the nested configuration objects dest already
            // holds instead of replacing them, so they must exist on dest before this call; the
            // local variables only shorten the paths.
            var sendConfiguration = dest.SendConfiguration;
            sendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            var notificationMode = sendConfiguration.NotificationMode;
            notificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            notificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            var emailInfo = sendConfiguration.EmailInfo;
            emailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            emailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            sendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            var addressInfo = sendConfiguration.AddressInfo;
            addressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            addressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            var ftpServerMode = addressInfo.FtpServerMode;
            ftpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            ftpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            ftpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            ftpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            ftpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            ftpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            ftpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            ftpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            var smbMode = addressInfo.SmbMode;
            smbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            smbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            smbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            smbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            var boxMode = addressInfo.BoxMode;
            boxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            boxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            addressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            addressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            addressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            var iPAddressFaxMode = addressInfo.IPAddressFaxMode;
            iPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            iPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            var webDavMode = addressInfo.WebDavMode;
            webDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            webDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            webDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            webDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            webDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            webDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            webDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            addressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            addressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // The S/MIME values, including the certificate data and its size, are copied as they
            // stand with no conversion.
            addressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            addressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            addressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            addressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            addressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            // The fax settings follow the same pattern, with each value copied into the nested
            // objects dest already holds.
            var faxConfiguration = dest.FaxConfiguration;
            faxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            var faxCommonMode = faxConfiguration.FaxCommonMode;
            faxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            var commLine = faxCommonMode.CommLine;
            commLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            commLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            // Line is copied first, then CommLine is set to "None" when the source Line is "Line3"
            // or "Line4"; otherwise the destination CommLine keeps whatever
            // value it already had.
            if (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") || source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))
            {
                commLine.CommLine = "None";
            }

            faxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            faxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            faxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            var inOutSide = faxCommonMode.InOutSide;
            inOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            inOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            faxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            faxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            var faxSendMode = faxConfiguration.FaxSendMode;
            faxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            faxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            faxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            faxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            faxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            var timer = faxSendMode.Timer;
            timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            var timeAccessValue = timer.TimeAccessValue;
            timeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            timeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            faxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            faxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            var capability = faxConfiguration.IfaxMode.Capability;
            capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            var resolutionCapability = capability.ResolutionCapability;
            // The V711 resolution flags are strings while the V422 ones are booleans, so each flag
            // goes through ChengeBoolean, where an empty string becomes false.
            resolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            resolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            resolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            resolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            resolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            var paperCapability = capability.PaperCapability;
            paperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            paperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            paperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            var compression = capability.Compression;
            compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

			// The V711 and V422 edit flags are separate enum types (V711 has Added where V422 has
			// Appended), so the flag is mapped through GetEditFlag instead of being assigned
			// directly.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// Booleanに変更する処理
        /// </summary>
        /// <param name="strParam">文字型</param>
        /// <returns>BOOLEAN文字型</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // Empty input gives false before any conversion. Other text goes to
            // System.Convert.ToBoolean, which accepts True or False in any letter case with
            // surrounding spaces, gives false for a null string, and throws FormatException for
            // any other text.
            if (strParam == "")
            {
                return false;
            }

            // System is written out because inside this class the name Convert would resolve to
            // the class's own Convert methods.
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// アビブリストコレクションを作る
        /// </summary>
        /// <param name="sourceList">ユーザー情報</param>
        /// <returns>DestList</returns>
        public static DataObjectV422.Device.Address.CAbbrCollection Convert(DataObjectV711.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every source item is kept whatever its send mode, and each
            // goes through the reflection-based overload; an empty source gives an empty list.
            DataObjectV422.Device.Address.CAbbrCollection destList = new DataObjectV422.Device.Address.CAbbrCollection();

            foreach (DataObjectV711.Device.Address.CAbbr item in sourceList)
            {
                destList.Add(Convert(item));
            }

            return destList;
        }

        /// <summary>
        /// アビブリをを作る
        /// </summary>
        /// <param name="source">ユーザー情報</param>
        /// <returns>Dest</returns>
        public static DataObjectV422.Device.Address.CAbbr Convert(DataObjectV711.Device.Address.CAbbr source)
        {
            DataObjectV422.Device.Address.CAbbr dest = new DataObjectV422.Device.Address.CAbbr();
            // Defaults are set first, so any property the transfer does not fill keeps its default
            // value.
            dest.SetDefault(true);
            object destIf = (object)(dest);
            // Transfer takes its target as a ref object, so dest is first held in an object
            // variable.
            CTransferByReflection.Transfer((object)source, ref destIf, CTransferByReflection.CopyMethod.FieldToProp);
            // EditFlag is set after the transfer, so the mapped value replaces whatever the
            // reflection copy wrote there.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
