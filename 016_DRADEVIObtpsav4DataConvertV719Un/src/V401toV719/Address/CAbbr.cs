/*
 * Converts address-book entries from the V4.01 data objects into V7.19 data objects.
 * CreateCollection keeps only entries whose send mode passes IsEnableSendMode and maps each of
 * them through ConvertItem. MoveCollection reuses ConvertItem to overwrite selected entries of an
 * existing destination list in place. ConvertItem copies fields one by one, fixes two
 * reference-licence values and turns resolution strings into booleans through ChengeBoolean. Both
 * Convert overloads keep every entry and fill each new object by reflection after SetDefault, and
 * every path ends by mapping the edit flag through CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V401toV719.Address
{
    /// <summary>
    /// アドレス帳の変換クラスです
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// ソースのアドレス帳から、変換先のアドレス帳を作成します
        /// </summary>
        /// <param name="sourceList">変換もとのアドレス帳</param>
        /// <returns>変換先のアドレス帳</returns>
        public static DataObjectV719.Device.Address.CAbbrCollection CreateCollection(DataObjectV401.Device.Address.CAbbrCollection sourceList)
        {
            // The result is a new list and the source list is only read; an empty source gives an
            // empty list.
            DataObjectV719.Device.Address.CAbbrCollection destList = new DataObjectV719.Device.Address.CAbbrCollection();

            // A null sourceList makes the foreach throw before any entry is read.
            foreach (DataObjectV401.Device.Address.CAbbr sourceItem in sourceList)
            {
                // Starting from null makes ConvertItem create a fresh destination object for each
                // entry.
                DataObjectV719.Device.Address.CAbbr destItem = null;

                // Entries whose send mode is None, Fax or Ifax are dropped, so the result can be
                // shorter than the source and its positions need not line up with the source
                // positions.
                if (IsEnableSendMode(sourceItem))
                {
                    // ConvertItem returns the object it filled, and that object is what gets
                    // added.
                    destList.Add(ConvertItem(sourceItem, ref destItem));
                }
            }
            // The returned list keeps the source order of the entries that passed the filter.
            return destList;
        }

        /// <summary>
        /// ソースのアドレス帳から、変換先のアドレス帳を指定した位置から全件書き変えます
        /// </summary>
        /// <param name="sourceList">変更もとのアドレス帳</param>
        /// <param name="destList">変更先のアドレス帳</param>
        /// <param name="intStartIndex">変換先アドレス帳の開始位置</param>
        /// <returns>データの移動件数</returns>
        public static int MoveCollection(DataObjectV401.Device.Address.CAbbrCollection sourceList, ref DataObjectV719.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Starts as null; Array.Resize below creates it on the first match, so it stays null
            // when no slot qualifies.
            int[] aryIndex = null; // 編集対象の変更なし際の配列
            int intCountNoEdit = 0; // 編集対象の変更なしカウンタ
            // Counts the source entries written into destination slots; this count is also the
            // return value.
            int intCountMove = 0; // 変更済みカウンタ

            // The test is at most Count - 1, so a start index past the last position, or an
            // empty destination, skips all work and returns 0.
            if (intStartIndex <= destList.Count - 1)
            {
                //編集対象の変更なし際の配列作成
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Collects the positions from intStartIndex onward whose flag is Modified or
                    // Appended, and entries with any other flag are left as they are. Positions
                    // before intStartIndex are never touched. intStartIndex is used directly as an
                    // index, so it is expected to be zero or more.
                    switch (destList[i].EditFlag)
                    {
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                            // Grows the array by one element per match, and Array.Resize creates a
                            // new array when aryIndex is null. Example: with Count 5, start 1 and
                            // flags at positions 1 to 4 of Modified, Registered, Appended and
                            // Modified, the result is aryIndex [1, 3, 4] and intCountNoEdit 3.
                            Array.Resize(ref aryIndex, intCountNoEdit + 1);
                            aryIndex[intCountNoEdit] = i;
                            intCountNoEdit++;
                            break;
                    }
                }

                // With no collected slot, nothing is written and 0 is returned.
                if (intCountNoEdit > 0)
                {
                    //アドレス帳件数分データを移動する
                    foreach (DataObjectV401.Device.Address.CAbbr sourceItem in sourceList)
                    {
                        // Only source entries flagged Registered, Deleted or Modified are
                        // considered. Entries with other flags, and entries that fail the
                        // send-mode test, do not use up a slot.
                        switch (sourceItem.EditFlag)
                        {
                            case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // The check intCountMove < intCountNoEdit stops writing once every
                                // collected slot is used, which keeps aryIndex from being read
                                // past its last element.
                                if (IsEnableSendMode(sourceItem) && intCountMove < intCountNoEdit)
                                {
                                    // The n-th accepted source entry goes into the n-th collected
                                    // slot. If more source entries qualify than there are slots,
                                    // the extra entries are passed over.
                                    DataObjectV719.Device.Address.CAbbr destItem = destList[aryIndex[intCountMove]];
                                    // destItem is not null here, so ConvertItem writes into the
                                    // existing list entry instead of creating a new one, and it
                                    // also replaces that entry's EditFlag from the source flag.
                                    // Continuing the example, four qualifying source entries fill
                                    // positions 1, 3 and 4, and the fourth entry is passed over.
                                    ConvertItem(sourceItem, ref destItem);
                                    intCountMove++;
                                }
                                break;
                        }
                    }
                }
            }
            // Returns how many slots were overwritten, which is never more than the number of
            // collected slots; in the example it is 3.
            return intCountMove;
        }

        /// <summary>
        /// アドレス帳が有効なアドレス帳か判断します
        /// </summary>
        /// <param name="source">アドレス帳</param>
        private static bool IsEnableSendMode(DataObjectV401.Device.Address.CAbbr source)
        {
            // Only the send mode reported by the entry decides the result; no other field is
            // examined.
            DataObjectV401.Device.Common.CEnumDefine.SendModeType type = source.WhatIsMySendMode();
            // None, Fax and Ifax are the only rejected modes.
            if (type == DataObjectV401.Device.Common.CEnumDefine.SendModeType.None ||
                type == DataObjectV401.Device.Common.CEnumDefine.SendModeType.Fax ||
                type == DataObjectV401.Device.Common.CEnumDefine.SendModeType.Ifax)
            {
                return false;
            }
            // Any send mode other than the three above counts as enabled.
            return true;
        }

        /// <summary>
        /// 変換元のアドレス帳から、変換先のアドレス帳へ変換を行います
        /// </summary>
        /// <param name="source">変換もと</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換先のアドレス帳</returns>
        public static DataObjectV719.Device.Address.CAbbr ConvertItem(DataObjectV401.Device.Address.CAbbr source,
                                                                       ref DataObjectV719.Device.Address.CAbbr dest)
        {
            // 変換先がnullだったら、変換先を作成する
            if (dest == null)
            {
                // A null dest gets a new object. Otherwise the caller's object is updated in place
                // and the same reference is returned, which MoveCollection relies on to change
                // entries inside its list.
                dest = new DataObjectV719.Device.Address.CAbbr();
            }

            //Outputコレクションの値を作成・AbbrNo
            dest.AbbrNo = source.AbbrNo;
            //Outputコレクションの値を作成・Name
            dest.Name = source.Name;
            //Outputコレクションの値を作成・SearchKey
            dest.SearchKey = source.SearchKey;
            //Outputコレクションの値を作成・IsWellUse
            dest.IsWellUse = source.IsWellUse;

            //Outputコレクションの値を作成・CommunicationSetting
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            //Outputコレクションの値を作成・ReferLicence
            dest.ReferLicence = new DataObjectV719.Device.Address.Parameter.CReferLicence();
            //Outputコレクションの値を作成・ReferLicence・UseReferLicence
            dest.ReferLicence.UseReferLicence = "Level";
            //Outputコレクションの値を作成・ReferLicence・ReferPossibleLevel
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            //Outputコレクションの値を作成・ReferLicence・ReferGroupNo
            dest.ReferLicence.ReferGroupNo = "0";

            //Outputコレクションの値を作成・SendConfiguration
            //Outputコレクションの値を作成・SendConfiguration・SendGroup
            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            //Outputコレクションの値を作成・SendConfiguration・NotificationMode
            //Outputコレクションの値を作成・SendConfiguration・NotificationMode・IsNotification
            dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            //Outputコレクションの値を作成・SendConfiguration・NotificationMode・EmailMode_ToInfo
            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            //Outputコレクションの値を作成・SendConfiguration・EmailInfo
            //Outputコレクションの値を作成・SendConfiguration・EmailInfo・SubjectNo
            dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            //Outputコレクションの値を作成・SendConfiguration・EmailInfo・ContentsNo
            dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            //Outputコレクションの値を作成・SendConfiguration・TargetAddressType
            dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・SendMode
            dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・EmailMode_ToInfo
            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・FtpServerMode
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・FtpServerMode・User
            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・FtpServerMode・Password
            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・FtpServerMode・Folder
            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・FtpServerMode・Address
            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・FtpServerMode・PortNo
            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・FtpServerMode・IsProxy
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・FtpServerMode・IsAnonymous
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・FtpServerMode・IsPassive
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・SmbMode
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・SmbMode・Host
            dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・SmbMode・User
            dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・SmbMode・Password
            dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・SmbMode・Folder
            dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・BoxMode
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・BoxMode・Name
            dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・BoxMode・BoxID
            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・FaxMode・PhoneNumber
            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・IfaxMode・ToInfo
            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・SipFaxMode・PhoneNumber
            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・IPAddressFaxMode
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・IPAddressFaxMode・Host
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・IPAddressFaxMode・PortNo
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・AbbrNo
            dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・GroupAbbrNo
            dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・WebDavMode
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・WebDavMode・Address
            dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・WebDavMode・Folder
            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・WebDavMode・IsProxy
            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・WebDavMode・IsSsl
            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・WebDavMode・Password
            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・WebDavMode・PortNo
            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・WebDavMode・User
            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・SmimeSetting
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・SmimeSetting・AddressNo
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・SmimeSetting・AddressType
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・SmimeSetting・CertSize
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・SmimeSetting・CertData
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            //Outputコレクションの値を作成・SendConfiguration・AddressInfo・SmimeData
            dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            //Outputコレクションの値を作成・FaxConfiguration
            //Outputコレクションの値を作成・FaxConfiguration・NetworkFaxMode・Model
            dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            //Outputコレクションの値を作成・FaxConfiguration・FaxCommonMode
            //Outputコレクションの値を作成・FaxConfiguration・FaxCommonMode・FaxCapability
            dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            //Outputコレクションの値を作成・FaxConfiguration・FaxCommonMode・CommLine
            //Outputコレクションの値を作成・FaxConfiguration・FaxCommonMode・CommLine・IsAutoInfo
            dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            //Outputコレクションの値を作成・FaxConfiguration・FaxCommonMode・CommLine・Line
            dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            //Outputコレクションの値を作成・FaxConfiguration・FaxCommonMode・IsOverseas
            dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            //Outputコレクションの値を作成・FaxConfiguration・FaxCommonMode・IsEcmOFF
            dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            //Outputコレクションの値を作成・FaxConfiguration・FaxCommonMode・IsV34ModemOFF
            dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            //Outputコレクションの値を作成・FaxConfiguration・FaxCommonMode・InOutSide
            //Outputコレクションの値を作成・FaxConfiguration・FaxCommonMode・InOutSide・Enable
            dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            //Outputコレクションの値を作成・FaxConfiguration・FaxCommonMode・InOutSide・Side
            dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            //Outputコレクションの値を作成・FaxConfiguration・FaxCommonMode・NumberOfOriginal
            dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            //Outputコレクションの値を作成・FaxConfiguration・FaxCommonMode・IsCheck
            dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            //Outputコレクションの値を作成・FaxConfiguration・FaxSendMode
            //Outputコレクションの値を作成・FaxConfiguration・FaxSendMode・IsQuickSend
            dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            //Outputコレクションの値を作成・FaxConfiguration・FaxSendMode・IsPasswordSend
            dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            //Outputコレクションの値を作成・FaxConfiguration・FaxSendMode・IsPollingSend
            dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            //Outputコレクションの値を作成・FaxConfiguration・FaxSendMode・IsFCode
            dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            //Outputコレクションの値を作成・FaxConfiguration・FaxSendMode・IdSend
            dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            //Outputコレクションの値を作成・FaxConfiguration・FaxSendMode・Timer
            //Outputコレクションの値を作成・FaxConfiguration・FaxSendMode・Timer・IsEnable
            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            //Outputコレクションの値を作成・FaxConfiguration・FaxSendMode・Timer・TimeAccessValue
            //Outputコレクションの値を作成・FaxConfiguration・FaxSendMode・Timer・TimeAccessValue・Hour
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            //Outputコレクションの値を作成・FaxConfiguration・FaxSendMode・Timer・TimeAccessValue・Minute
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            //Outputコレクションの値を作成・FaxConfiguration・FaxSendMode・TxSUB
            dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            //Outputコレクションの値を作成・FaxConfiguration・FaxSendMode・TxPWD
            dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            //Outputコレクションの値を作成・FaxConfiguration・IfaxMode
            //Outputコレクションの値を作成・FaxConfiguration・IfaxMode・Capability
            //Outputコレクションの値を作成・FaxConfiguration・IfaxMode・Capability・IfaxCapability
            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            //Outputコレクションの値を作成・FaxConfiguration・IfaxMode・Capability・ResolutionCapability
            //Outputコレクションの値を作成・FaxConfiguration・IfaxMode・Capability・ResolutionCapability・IsResol200_100
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            //Outputコレクションの値を作成・FaxConfiguration・IfaxMode・Capability・ResolutionCapability・IsResol200_200
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            //Outputコレクションの値を作成・FaxConfiguration・IfaxMode・Capability・ResolutionCapability・IsResol300_300
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            //Outputコレクションの値を作成・FaxConfiguration・IfaxMode・Capability・ResolutionCapability・IsResol400_400
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            //Outputコレクションの値を作成・FaxConfiguration・IfaxMode・Capability・ResolutionCapability・IsResol600_600
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            //Outputコレクションの値を作成・FaxConfiguration・IfaxMode・Capability・PaperCapability
            //Outputコレクションの値を作成・FaxConfiguration・IfaxMode・Capability・PaperCapability・IsFaxOriginalWidth1
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            //Outputコレクションの値を作成・FaxConfiguration・IfaxMode・Capability・PaperCapability・IsFaxOriginalWidth2
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            //Outputコレクションの値を作成・FaxConfiguration・IfaxMode・Capability・PaperCapability・IsFaxOriginalWidth3
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            //Outputコレクションの値を作成・FaxConfiguration・IfaxMode・Capability・Compression
            //Outputコレクションの値を作成・FaxConfiguration・IfaxMode・Capability・Compression・IsMh
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            //Outputコレクションの値を作成・FaxConfiguration・IfaxMode・Capability・Compression・IsMr
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            //Outputコレクションの値を作成・FaxConfiguration・IfaxMode・Capability・Compression・IsMmr
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            //Outputコレクションの値を作成・FaxConfiguration・IfaxMode・Capability・Compression・IsJbig
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            //Outputコレクションの値を作成・EditFlag
            dest.EditFlag = V401toV719.Common.CCommon.GetEditFlag(source.EditFlag);
            // By this point ReferLicence has been replaced by a new object: UseReferLicence is
            // always "Level", ReferGroupNo is always "0", and only ReferPossibleLevel comes from
            // the source. The five resolution flags are read from strings through ChengeBoolean,
            // every other field is copied as it is, and EditFlag is mapped last through
            // CCommon.GetEditFlag.
            return dest;
        }

        /// <summary>
        /// 文字列の設定値をbool値に変換します
        /// </summary>
        /// <param name="strParam">設定値</param>
        /// <returns>設定値</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string counts as false rather than being passed to Convert.ToBoolean.
            if (strParam == "")
            {
                return false;
            }

            // Convert.ToBoolean accepts "True" or "False" in any letter case, with surrounding
            // white space, and returns false for null. It throws FormatException for any other
            // text, such as "1".
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// ソースの値を変換のうえデスティネーションを作成します
        /// </summary>
        /// <param name="sourceList">アドレス帳情報</param>
        /// <returns>アドレス帳情報</returns>
        public static DataObjectV719.Device.Address.CAbbrCollection Convert(DataObjectV401.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this method applies no send-mode filter, so the result has
            // one entry per source entry, in the same order.
            DataObjectV719.Device.Address.CAbbrCollection destList = new DataObjectV719.Device.Address.CAbbrCollection();

            foreach (DataObjectV401.Device.Address.CAbbr sourceItem in sourceList)
            {
                // Resolves to the single-entry Convert overload below, not to ConvertItem.
                destList.Add(Convert(sourceItem));
            }
            return destList;
        }
        /// <summary>
        /// ソースの値を変換のうえデスティネーションを作成します
        /// </summary>
        /// <param name="source">アドレス帳</param>
        /// <returns>アドレス帳</returns>
        public static DataObjectV719.Device.Address.CAbbr Convert(DataObjectV401.Device.Address.CAbbr source)
        {
            // Each call builds a new object, and nothing from an existing destination is reused.
            DataObjectV719.Device.Address.CAbbr dest = new DataObjectV719.Device.Address.CAbbr();
            // Runs before the transfer, so values written afterward by the transfer and by the
            // EditFlag line take precedence over these defaults.
            dest.SetDefault(true);
            // 直接代入できないプロパティについて変換する
            {
                // Transfer takes its target as a ref object, so the destination is held in an
                // object variable. Because dest is a reference type, both variables refer to the
                // same instance.
                object oDest = dest;
                // Only dest is returned afterward, so the result reflects changes made to that
                // instance; any object that Transfer might assign to oDest would not be returned.
                CTransferByReflection.Transfer(source, ref oDest, CTransferByReflection.CopyMethod.PropToField);
            }
            // Set after the transfer so the mapped flag replaces whatever the transfer left in
            // EditFlag.
            dest.EditFlag = V401toV719.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
