/*
 * Converts V52 individual abbreviated-dial entries (CAbbr) into V727 CAbbr objects, either as a
 * new collection or by overwriting edited slots of an existing one. CreateCollection and
 * MoveCollection both screen entries through IsEnableSendMode and copy them field by field with
 * ConvertItem, which writes into a target that the caller supplies or that it creates.
 * ChengeBoolean turns string resolution flags into booleans along the way. The Convert overloads
 * take a separate route: they start from a defaulted object, copy values by reflection and apply
 * no send-mode filter. Every path finishes by mapping the entry's edit flag through
 * CCommon.GetEditFlag.
 */
using System;
using System.Diagnostics.CodeAnalysis;


using KM = DRADEVIO.bt.psa.v4.DataObjectV727;
using KMV52 = DRADEVIO.bt.psa.v4.DataObjectV52;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V52toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V52toV727.Address
{
    public class CAbbr
    {

        /// <summary>
        ///  個別短縮データコレクション生成
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        /// <remarks>[Create 2012/06/06] </remarks>
        /// <remarks>[Update 2014/12/08] </remarks>
        public static KM.Device.Address.CAbbrCollection CreateCollection(KMV52.Device.Address.CAbbrCollection sourceList)
        {
            // The collection starts empty, so an empty source gives an empty result. Entries whose
            // send mode is NotRegistered are dropped, so the result can be shorter than the source
            // and its positions need not match the source's.
            KM.Device.Address.CAbbrCollection destList = new KM.Device.Address.CAbbrCollection();
            foreach (KMV52.Device.Address.CAbbr source in sourceList)
            {
                // Because the target is null, ConvertItem allocates a fresh V727 entry for every
                // source item that passes the filter.
                KM.Device.Address.CAbbr dest = null;

                // [OP][ESM]条件を満たさない場合は追加しない
                if (IsEnableSendMode(source) == false)
                {
                    continue;
                }

                destList.Add(ConvertItem(source, ref dest));
            }
            return destList;
        }

        /// <summary>
        /// 個別短縮データコレクション操作
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <returns></returns>
        /// <remarks>[Create 2012/06/06] </remarks>
        /// <remarks>[Update 2014/12/08] </remarks>
        public static int MoveCollection(KMV52.Device.Address.CAbbrCollection sourceList, ref KM.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Holds the destList positions at or after intStartIndex whose edit flag is Modified
            // or Deleted, in ascending order; these are the only slots the method overwrites.
            int[] intDestEditIndexList = null;
            int intDestEditIndexCount = 0;
            // Counts the destList slots overwritten so far and is also the return value.
            int intSetCount = 0;

            //現在の最大値以降の編集Index取得
            if (intStartIndex < destList.Count)
            {
                // When intStartIndex is at or past the end of destList, nothing is scanned and the
                // method returns 0.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    if ((destList[i].EditFlag == KM.Device.Common.CEnumDefine.EEditFlag.Modified)
                        || (destList[i].EditFlag == KM.Device.Common.CEnumDefine.EEditFlag.Deleted))
                    {
                        // The index array grows by one slot for each match. The old array is kept
                        // in intTemp, an array one element larger is allocated, the old entries
                        // are copied back and the new index goes into the last slot. Math.Min
                        // keeps the copy length within intTemp, whose length equals the count
                        // before this match.
                        int[] intTemp = intDestEditIndexList;
                        intDestEditIndexList = new int[intDestEditIndexCount + 1];
                        if (intTemp != null)
                        {
                            Array.Copy(intTemp, intDestEditIndexList, Math.Min(intDestEditIndexCount + 1, intTemp.Length));
                        }
                        intDestEditIndexList[intDestEditIndexCount] = i;
                        intDestEditIndexCount = intDestEditIndexCount + 1;
                    }
                }

                //編集部分の割り当て開始
                if (intDestEditIndexCount > 0)
                {
                    // Source entries are paired with the collected slots by order alone, with no
                    // key. Example: destList has 5 entries and intStartIndex is 2; slot 2 is
                    // Modified, slot 3 unchanged and slot 4 Deleted, giving indices [2, 4].
                    // Sources A (Modified), B (unchanged) and C (Deleted) then write A into slot 2
                    // and C into slot 4, and the method returns 2.
                    foreach (KMV52.Device.Address.CAbbr source in sourceList)
                    {
                        // The loop stops once every collected slot has been filled, so any further
                        // edited source entries are ignored.
                        if (intSetCount >= intDestEditIndexCount) break;
                        switch (source.EditFlag)
                        {
                            case KMV52.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case KMV52.Device.Common.CEnumDefine.EEditFlag.Deleted:

                                // [OP][ESM]条件を満たさない場合は変更しない
                                if (IsEnableSendMode(source) == false)
                                {
                                    // Inside the switch this continue moves on to the next source
                                    // entry, so a rejected entry uses up no destination slot.
                                    continue;
                                }

                                // dest is the object already in destList, so ConvertItem
                                // overwrites it in place and the list needs no reassignment. The
                                // slot's edit flag also becomes the source's mapped flag.
                                KM.Device.Address.CAbbr dest = destList[(intDestEditIndexList[intSetCount])];
                                ConvertItem(source, ref dest);
                                intSetCount = intSetCount + 1;
                                break;
                        }
                    }
                }
            }
            // The result can be smaller than the number of collected slots when too few source
            // entries are edited or allowed by their send mode.
            return intSetCount;
        }

        /// <summary>
        /// はい/いいえ、使用不能状態判定メソッド
        /// </summary>
        /// <param name="source">元データ</param>
        /// <returns></returns>
        /// <remarks>[Create 2014/12/08] </remarks>
        /// <remarks>[Update 2014/12/08] </remarks>
        private static bool IsEnableSendMode(KMV52.Device.Address.CAbbr source)
        {
            // WhatIsMySendMode is evaluated once per call. An entry is rejected only when it
            // reports NotRegistered; any other send mode passes.
            KMV52.Device.Common.CEnumDefine.SendModeType eSendModeType = source.WhatIsMySendMode();
            // [OP][ESM]
            if (eSendModeType == KMV52.Device.Common.CEnumDefine.SendModeType.NotRegistered
                || eSendModeType == KMV52.Device.Common.CEnumDefine.SendModeType.NotRegistered
                || eSendModeType == KMV52.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                // 条件を満たさない場合、設定しない
                return false;
            }

            return true;
        }

        /// <summary>
        /// 個別短縮データコレクションの変換
        /// </summary>
        /// <param name="source">変更前データ</param>
        /// <param name="dest">変更後データ</param>
        /// <returns>変更後データ</returns>
        /// <remarks>[Create 2011/09/01] </remarks>
        /// <remarks>[Update 2012/02/04] </remarks>
        public static KM.Device.Address.CAbbr ConvertItem(KMV52.Device.Address.CAbbr source, ref KM.Device.Address.CAbbr dest)
        {
            // Callers either pass an existing V727 entry, which is overwritten in place, or null.
            // With null, a new entry is created and returned both through the ref parameter and as
            // the return value.
            if (dest == null)
            {
                dest = new KM.Device.Address.CAbbr();
            }

            KM.Device.Address.CAbbr tempDestData = dest;
            tempDestData.AbbrNo = source.AbbrNo;
            tempDestData.Name = source.Name;
            tempDestData.SearchKey = source.SearchKey;
            tempDestData.IsWellUse = source.IsWellUse;
            tempDestData.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is the only nested object replaced rather than updated. It always gets
            // UseReferLicence "Level" and ReferGroupNo "0" whatever the source holds, and only
            // ReferPossibleLevel comes from the source.
            tempDestData.ReferLicence = new KM.Device.Address.Parameter.CReferLicence();
            tempDestData.ReferLicence.UseReferLicence = "Level";
            tempDestData.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            tempDestData.ReferLicence.ReferGroupNo = "0";

            // From here on, values are written through nested objects that dest already holds,
            // such as SendConfiguration, FaxConfiguration and their children. None of them is
            // created here, so they must already exist on dest.
            KM.Device.Address.Parameter.CSendConfiguration tempSendConfiguration = tempDestData.SendConfiguration;
            tempSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            KM.Device.Address.Parameter.CNotificationMode tempNotificationMode = tempSendConfiguration.NotificationMode;
            tempNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            tempNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            KM.Device.Address.Parameter.CEmailInfo tempEmailInfo = tempSendConfiguration.EmailInfo;
            tempEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            tempEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            tempSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            KM.Device.Address.Parameter.CAddressInfo tempAddressInfo = tempSendConfiguration.AddressInfo;
            tempAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            tempAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            KM.Device.Address.Parameter.CFtpServerMode tempFtpServerMode = tempAddressInfo.FtpServerMode;
            tempFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            tempFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            tempFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            tempFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            tempFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            tempFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            tempFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            tempFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            KM.Device.Address.Parameter.CSmbMode tempSmbMode = tempAddressInfo.SmbMode;
            tempSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            tempSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            tempSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            tempSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            KM.Device.Address.Parameter.CBoxMode tempBoxMode = tempAddressInfo.BoxMode;
            tempBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            tempBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            tempAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            tempAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            tempAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            KM.Device.Address.Parameter.CIPAddressFaxMode tempIPAddrFax = tempAddressInfo.IPAddressFaxMode;
            tempIPAddrFax.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            tempIPAddrFax.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            KM.Device.Address.Parameter.CWebDavMode tempWebDavMode = tempAddressInfo.WebDavMode;
            tempWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            tempWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            tempWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            tempWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            tempWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            tempWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            tempWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            tempAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            tempAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            tempAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            tempAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            tempAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            tempAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            // SmimeData is assigned as one value rather than field by field, unlike SmimeSetting
            // above.
            tempAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            KM.Device.Address.Parameter.CFaxConfiguration tempFaxConfig = tempDestData.FaxConfiguration;

            tempFaxConfig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            KM.Device.Address.Parameter.CFaxCommonMode tempFaxCommonMode = tempFaxConfig.FaxCommonMode;
            tempFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            KM.Device.Address.Parameter.CCommLine tempCommLine = tempFaxCommonMode.CommLine;
            tempCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            tempCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            tempFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            tempFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            tempFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            KM.Device.Address.Parameter.CInOutSide tempInOutSide = tempFaxCommonMode.InOutSide;
            tempInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            tempInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            tempFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            tempFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            KM.Device.Address.Parameter.CFaxSendMode tempFaxSendMode = tempFaxConfig.FaxSendMode;
            tempFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            tempFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            tempFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            tempFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            tempFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            KM.Device.Address.Parameter.CTimer tempTimer = tempFaxSendMode.Timer;
            tempTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            KM.Device.Address.Parameter.CTimeAccessValue tempTimeAccessValue = tempTimer.TimeAccessValue;
            tempTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            tempTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            tempFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            tempFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            KM.Device.Address.Parameter.CCapability tempIFaxCapability = tempFaxConfig.IfaxMode.Capability;
            tempIFaxCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            KM.Device.Address.Parameter.CResolutionCapability tempResolution = tempIFaxCapability.ResolutionCapability;
            // The source stores resolution capabilities as strings, and ChengeBoolean turns each
            // one into the boolean that the V727 type uses.
            tempResolution.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            tempResolution.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            tempResolution.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            tempResolution.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            tempResolution.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            KM.Device.Address.Parameter.CPaperCapability tempPaper = tempIFaxCapability.PaperCapability;
            tempPaper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            tempPaper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            tempPaper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            KM.Device.Address.Parameter.CCompression tempComp = tempIFaxCapability.Compression;
            tempComp.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            tempComp.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            tempComp.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            tempComp.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag is set last, after all content, and is mapped from the V52 enum to the
            // V727 enum by CCommon.GetEditFlag.
            tempDestData.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        /// <summary>
        /// An empty string yields false. Any other value goes to Convert.ToBoolean, which accepts
        /// "True" or "False" in any letter case, returns false for null and throws FormatException
        /// for other text.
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
        /// 個別短縮データコレクションの変換
        /// </summary>
        /// <param name="sourceList">変更前データ</param>
        /// <returns>変更後データ</returns>
        /// <remarks>[Create 2011/09/01] </remarks>
        /// <remarks>[Update 2012/03/22] </remarks>
        public static KM.Device.Address.CAbbrCollection Convert(KMV52.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this overload converts every source entry without the
            // send-mode filter, so the result has the same count and order as the source.
            KM.Device.Address.CAbbrCollection destList = new KM.Device.Address.CAbbrCollection();
            foreach (KMV52.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// 個別短縮データの変換
        /// </summary>
        /// <param name="source">変更前データ</param>
        /// <returns>変更後データ</returns>
        /// <remarks>[Create 2014/12/08] </remarks>
        /// <remarks>[Update 2014/12/08] </remarks>
        public static KM.Device.Address.CAbbr Convert(KMV52.Device.Address.CAbbr source)
        {
            // SetDefault(true) runs first so that any member the reflection copy does not reach
            // keeps its default value.
            KM.Device.Address.CAbbr dest = new KM.Device.Address.CAbbr();
            dest.SetDefault(true);
            object destFromStruct = (object)dest;

            // CTransferByReflection.Transfer copies the source's properties into the target's
            // fields, as CopyMethod.PropToField selects, through the object reference passed by
            // ref.
            CTransferByReflection.Transfer(source, ref destFromStruct, CTransferByReflection.CopyMethod.PropToField);

            // The edit flag is set after the transfer, so the mapped V727 value overrides whatever
            // the reflection copy placed there.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
