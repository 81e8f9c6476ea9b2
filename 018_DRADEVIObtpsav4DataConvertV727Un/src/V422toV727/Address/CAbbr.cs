/*
 * Converts V422 abbreviated address entries to V727 ones in three ways. CreateCollection builds a
 * new list from the entries whose send mode is enabled, filling each one through ConvertItem's
 * field-by-field copy. Convert builds a list from every entry through a default-initialised object
 * and a reflection transfer. MoveCollection writes changed source entries over the Appended or
 * Modified slots of an existing V727 list. CreateCollection and MoveCollection both filter with
 * IsEnableSendMode and both use ConvertItem, and every path ends by mapping the edit flag through
 * CCommon.GetEditFlag.
 */
using System;

using CCommon = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V422toV727.Common.CCommon;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V422toV727.Address
{
    public class CAbbr
    {
        /// <summary>
        /// Keeps the source order and drops the entries IsEnableSendMode rejects. An empty source
        /// gives an empty collection, and a null source throws at the foreach.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr source in sourceList)
            {
                // dest is reset to null on every pass, so ConvertItem allocates a new entry each
                // time instead of refilling the previous one.
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr dest = null;

                if (IsEnableSendMode(source) == true)
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
        /// 低AbbrCollectionを⑽型のリストにつける
        /// </summary>
        /// <param name="sourceList">指定のAbbrCollection</param>
        /// <param name="destList">移酶违AbbrCollection</param>
        /// <param name="intStartIndex">移婴轮ぐ蚩防啶trStartIndexも</param>
        /// <returns>M[み量</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection sourceList,
                                        ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Holds, in list order, the destination indexes that may be overwritten; it stays null
            // when no slot qualifies.
            int[] arrIndexList = null; //EditFlag=2,4のインデックスを格するため
            // Counts the collected indexes in the first pass. It is then reset and reused to count
            // the overwritten entries, and that second count is the return value.
            int intStoreCounter = 0; //移婴量
            int intIndex = 0;

            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbrCollection TargetCollection = destList;

            // The scan runs only when the start index is not past the last index. For example, with
            // Count 5, a start of 4 is scanned and a start of 5 returns 0.
            if (intStartIndex <= TargetCollection.Count - 1)
            {
                // Only destination entries flagged Appended or Modified are collected. Entries
                // with any other flag are passed over, and so are entries before intStartIndex.
                for (intIndex = intStartIndex; intIndex <= TargetCollection.Count - 1; intIndex++)
                {
                    //EditFlag=2,4のインデックスを取得する
                    switch (TargetCollection[intIndex].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified:

                            // The array grows by one slot per match and the old contents are
                            // copied across. The old array always holds exactly intStoreCounter
                            // entries, so Math.Min copies all of them. Example: matches at indexes
                            // 1 and 3 take the array from null to [1] and then to [1,3].
                            int[] intTempIndexList = arrIndexList;

                            //インデックスの列は1つずつ大きくなる
                            arrIndexList = new int[intStoreCounter + 1];
                            if (intTempIndexList != null)
                            {
                                Array.Copy(intTempIndexList, arrIndexList, Math.Min(intStoreCounter + 1, intTempIndexList.Length));
                            }
                            arrIndexList[intStoreCounter] = intIndex;

                            intStoreCounter++;
                            break;
                    }
                }

                //①郡欷饷Flag=2,4,Resetを移片欷趣iれる
                if (0 < intStoreCounter)
                {
                    // The reset means a call that finds slots but has no qualifying source still
                    // returns 0.
                    intStoreCounter = 0;

                    foreach (DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr source in sourceList)
                    {
                        // Stops once every collected slot is filled, so any further qualifying
                        // sources are ignored and arrIndexList is never read past its end.
                        if (intStoreCounter >= arrIndexList.Length) break;
                        // Only sources flagged Modified, Appended or Deleted can take a slot. Any
                        // other flag, or a disabled send mode, skips the source without using up a
                        // slot.
                        switch (source.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                if (IsEnableSendMode(source) == true)
                                {
                                    //DestIndexから始まり移啻DestCollectionに上Index低婴攻荬
                                    DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr dest = TargetCollection[arrIndexList[intStoreCounter]];
                                    ConvertItem(source, ref dest);
                                    intStoreCounter++;
                                }
                                break;
                            default:
                                break;
                        }
                    }
                }
            }
            // Example: Count 5, start 0, with Appended at index 1 and Modified at index 3, gives
            // [1,3]. If three sources qualify, the first two overwrite indexes 1 and 3 and the
            // method returns 2. With no such slot, or with a start past the end, it returns 0 and
            // nothing changes.
            return intStoreCounter;
        }

        /// <summary>
        /// 送ホモード取得。
        /// </summary>
        /// <param name="source">送ホモードを取得するための低</param>
        /// <returns>low.送ホモーﾄ</returns>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr source)
        {
            // The result is false when the entry's send mode is NotRegistered or None, and true
            // for any other value.
            DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.SendModeType sendmode = source.WhatIsMySendMode();
            return (sendmode == DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered || (sendmode == DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.SendModeType.None || sendmode == DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered)) ? false : true;
        }

        /// <summary>
        /// CAbbrのオブジェクトを⑸换氦违CAbbrのオブジェクトに入れる処理。
        /// </summary>
        /// <param name="source">⑸换氦违CAbbr</param>
        /// <param name="dest">⑸换氦违CAbbr</param>
        /// <returns>⒂Aれたファクスオブジェクト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr dest)
        {
            // With a null dest, a new entry is made and handed back through the ref parameter as
            // well as the return value; otherwise the given object is filled in place.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr();
            }
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr destItem = dest;

            //低
            destItem.AbbrNo = source.AbbrNo;
            destItem.Name = source.Name;
            destItem.SearchKey = source.SearchKey;
            destItem.IsWellUse = source.IsWellUse;
            destItem.EnableCommunicationSetting = source.EnableCommunicationSetting;
            //ReferLicence
            destItem.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CReferLicence();
            // The ReferLicence just created takes only ReferPossibleLevel from the source.
            // UseReferLicence is fixed to "Level" and ReferGroupNo to "0", whatever the source
            // held.
            destItem.ReferLicence.UseReferLicence = "Level";
            destItem.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            destItem.ReferLicence.ReferGroupNo = "0";
            //SendConfiguration
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CSendConfiguration destSendConfiguration = destItem.SendConfiguration;
            destSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            //NotificationMode
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CNotificationMode destNotification = destSendConfiguration.NotificationMode;
            destNotification.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destNotification.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            //AbbrCollectionに存在しない要索（Subject,Contents）はＩＤで送る
            //EmailInfo
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CEmailInfo destEmailInfo = destSendConfiguration.EmailInfo;
            destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            destSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            //AddressInfo（送先）
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CAddressInfo destAddressInfo = destSendConfiguration.AddressInfo;
            // Settings for every transport mode are copied whatever SendMode says, so the
            // destination keeps the unused modes' values too.
            destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            //FtpServerMode
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CFtpServerMode destFtpServerMode = destAddressInfo.FtpServerMode;
            destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            //SmbMode
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CSmbMode destSmbMode = destAddressInfo.SmbMode;
            destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            //BoxMode
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CBoxMode destBoxMode = destAddressInfo.BoxMode;
            destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            //FaxMode
            destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            //IfaxMode
            destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            //SipFaxMode
            destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            //IPAddressファクス
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CIPAddressFaxMode destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;
            destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            //WebDavMode
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CWebDavMode destWebDavMode = destAddressInfo.WebDavMode;
            destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            //AddressInfo.AbbrNo,GroupAbbrNo                                            
            destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            //S/MIME
            destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            //FaxConfiguration
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CFaxConfiguration destFaxConfiguration = destItem.FaxConfiguration;
            //NetworkFaxMode
            destFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            //FaxCommonMode
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CFaxCommonMode destFaxCommonMode = destFaxConfiguration.FaxCommonMode;
            destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            //CommLine
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CCommLine destCommLine = destFaxCommonMode.CommLine;
            destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            //InOutSide
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CInOutSide destInOutSide = destFaxCommonMode.InOutSide;
            destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            //FaxSendMode
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CFaxSendMode destFaxSendMode = destFaxConfiguration.FaxSendMode;
            destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            //Timer
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CTimer destTimer = destFaxSendMode.Timer;
            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            //Timer.TimeAccessValue
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CTimeAccessValue destTimeAccessValue = destTimer.TimeAccessValue;
            destTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            //IfaxMode.Capability
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CCapability destCapability = destFaxConfiguration.IfaxMode.Capability;
            destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            //Capability.ResolutionCapability
            //バラメータ型（IntBoolean）が違う場合はBooleanの形に丸める（index=0 falseに、index=1 trueに）
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CResolutionCapability destResolutionCapability = destCapability.ResolutionCapability;
            // Each resolution value is a string on the source and a bool on dest, so it goes
            // through ChengeBoolean, not a plain assignment.
            destResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            //Capability.PaperCapability
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CPaperCapability destPaperCapability = destCapability.PaperCapability;
            destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            //Capability.Compression
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CCompression destCompression = destCapability.Compression;
            destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            // The edit flag is set last and mapped through CCommon.GetEditFlag rather than
            // assigned, because the two versions use different EEditFlag enum types.
            destItem.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// An empty string gives false. Any other text goes to Convert.ToBoolean, which gives false
        /// for null and throws FormatException for text that is not "True" or "False".
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            return strParam != "" ? System.Convert.ToBoolean(strParam) : false;
        }

        /// <summary>
        /// Unlike CreateCollection, this keeps every source entry with no send-mode filter, and
        /// each one goes through the reflection-based Convert instead of ConvertItem. A null list
        /// throws at the foreach.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr();
            // Defaults are set first, so the transfer that follows overwrites them wherever it
            // supplies a value.
            dest.SetDefault(true); //未设置部分赋遗

            // Transfer takes an object-typed reference by ref, so dest is passed through this copy
            // of the reference.
            object oDest = (object)dest;
            //低
            CTransferByReflection.Transfer(source, ref oDest, CTransferByReflection.CopyMethod.PropToField);

            //移婴轮ぐ巍Flag（にリセットを婴{す〉はNon_Record_Edit_Addに逵üする
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
