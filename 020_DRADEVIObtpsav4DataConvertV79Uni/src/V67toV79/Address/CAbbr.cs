/*
 * Converts V67 address book entries into V79 entries, either into a new collection or by writing
 * into free slots of an existing V79 list. CreateCollection and MoveCollection drop entries whose
 * send mode is NotRegistered and map each remaining entry field by field through ConvertItem,
 * which can fill a caller-supplied object in place. The two Convert overloads instead build every
 * entry, unfiltered, by reflection-based transfer onto a defaulted object. Each path sets the edit
 * flag through CCommon.GetEditFlag after the other fields.
 */
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V67toV79.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using System;
using System.Linq;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V67toV79.Address
{
    /// <summary>
    /// アドレス帳アベイラブルを変換する
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// Each accepted entry gets a newly allocated V79 object, because dest is null on every
        /// pass and ConvertItem allocates when it sees null; source order is kept, and a null
        /// sourceList throws when enumerated.
        /// </summary>
        public static CAbbrCollection CreateCollection(DataObjectV67.Device.Address.CAbbrCollection sourceList)
        {
            CAbbrCollection destList = new CAbbrCollection();
            
            foreach (DataObjectV67.Device.Address.CAbbr source in sourceList)
            {
                DataObjectV79.Device.Address.CAbbr dest = null;

                // 送信モードが不適切なデータは除外
                if (!IsEnableSendMode(source))
                {
                    continue;
                }

                destList.Add(CAbbr.ConvertItem(source, ref dest));
            }
            return destList;
        }


        /// <summary>
        /// Overwrites free slots of destList, from intStartIndex onward, with converted source
        /// entries and returns how many slots were written. A slot counts as free when its edit
        /// flag is Appended or NotRegistered. Example: six slots, intStartIndex 2, free slots at 3
        /// and 5 give indexArr {3, 5}; if three source entries qualify, the first two go into slots
        /// 3 and 5, the loop stops and 2 is returned. destList itself is not replaced, only its
        /// items are changed.
        /// </summary>
        public static int MoveCollection(DataObjectV67.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {

            int[] indexArr = null;
            int intIndexModify = 0;
            int intSetDestIndex = 0;
            // When intStartIndex is past the last slot, nothing is scanned and 0 is returned.
            if (intStartIndex <= destList.Count - 1)//アドレス帳登録数上限未満です
            {
                //
                //転送先の登録位置をリストアップ
                //
                for (int destIndex = intStartIndex; destIndex <= destList.Count - 1; destIndex++)
                {
                    if (destList[destIndex].EditFlag == CEnumDefine.EEditFlag.Appended
                        || destList[destIndex].EditFlag == CEnumDefine.EEditFlag.NotRegistered)
                    {
                        // indexArr grows by one element per free slot: a new array one longer is
                        // allocated and the old entries are copied over. The Math.Min always
                        // resolves to the old length, and after the loop intIndexModify equals
                        // indexArr.Length.
                        int[] indexArrBak = indexArr;
                        indexArr = new int[(int)(intIndexModify + 1)];
                        if (indexArrBak != null)
                        {
                            Array.Copy(indexArrBak, indexArr, Math.Min(intIndexModify + 1, indexArrBak.Length));
                        }
                        indexArr[intIndexModify] = destIndex;
                        intIndexModify++;
                    }
                }
                // With no free slot, the source list is not read at all.
                if (intIndexModify > 0)
                {
                    //
                    // 転送
                    //
                    foreach (DataObjectV67.Device.Address.CAbbr source in sourceList)
                    {
                        //送信モードが不適切なデータは除外
                        if (!IsEnableSendMode(source))
                        {
                            continue;
                        }
                        //転送
                        DataObjectV67.Device.Common.CEnumDefine.EEditFlag sourceEditFlag = source.EditFlag;
                        // Only source entries whose edit flag is numerically below NotRegistered
                        // and is not Appended are transferred, so this test depends on the value
                        // order of the V67 EEditFlag enum; skipped entries use up no slot.
                        if (sourceEditFlag < DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            && sourceEditFlag != DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended)
                        {
                            // Stops once every collected slot is used; any remaining qualifying
                            // source entries are dropped and not counted.
                            if (intSetDestIndex >= intIndexModify)
                            {
                                break;
                            }
                            DataObjectV79.Device.Address.CAbbr dest = destList[indexArr[intSetDestIndex]];
                            // dest is the existing slot object here, so ConvertItem overwrites it
                            // in place instead of allocating a new one.
                            ConvertItem(source, ref dest);
                            intSetDestIndex++;
                        }
                    }
                }
            }
            return intSetDestIndex;
        }

        /// <summary>
        /// Returns false only when WhatIsMySendMode reports NotRegistered; every other mode is
        /// accepted.
        /// </summary>
        private static bool IsEnableSendMode(DataObjectV67.Device.Address.CAbbr source)
        {
            DataObjectV67.Device.Common.CEnumDefine.SendModeType mode = source.WhatIsMySendMode();

            // 送信モードが不明なデータは除外する
            // またはファクス転送モードを除外
            if (mode == DataObjectV67.Device.Common.CEnumDefine.SendModeType.NotRegistered||(mode>=DataObjectV67.Device.Common.CEnumDefine.SendModeType.NotRegistered&&mode<=DataObjectV67.Device.Common.CEnumDefine.SendModeType.NotRegistered))
            {
                return false;
            }

            return true;
        }
        /// <summary>
        /// 指定されたアドレス帳アベイラブルを変換する
        /// </summary>
        /// <param name="source">変換元のアドレス帳アベイラブル</param>
        /// <param name="dest">変換先のアドレス帳アベイラブル</param>
        /// <returns>変換されたアドレス帳アベイラブル</returns>
        public static DataObjectV79.Device.Address.CAbbr ConvertItem(DataObjectV67.Device.Address.CAbbr source, ref DataObjectV79.Device.Address.CAbbr dest)
        {
            //パフォーマンス向上のためnewを使用します
            if (dest == null)
            {
                // A null dest gets a fresh object, which also reaches the caller through the ref
                // parameter; a non-null dest is reused and overwritten field by field.
                dest = new DataObjectV79.Device.Address.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is always replaced by a new object with its mode fixed to "Level" and
            // its group number to "0", so only the reference level comes from the source.
            dest.ReferLicence = new CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            var sourceSendConfiguration = source.SendConfiguration;
            // The nested objects of dest, such as SendConfiguration and everything below it, are
            // read here and not created, so they must already exist on dest; a null one throws
            // when its members are assigned.
            CSendConfiguration destSendConfiguration = dest.SendConfiguration;

            destSendConfiguration.SendGroup = sourceSendConfiguration.SendGroup;

            var sourceNotificationMode = sourceSendConfiguration.NotificationMode;
            CNotificationMode destNotificationMode = destSendConfiguration.NotificationMode;

            destNotificationMode.IsNotification = sourceNotificationMode.IsNotification;

            destNotificationMode.EmailMode.ToInfo = sourceNotificationMode.EmailMode.ToInfo;

            var sourceEmailInfo = sourceSendConfiguration.EmailInfo;
            CEmailInfo destEmailInfo = destSendConfiguration.EmailInfo;

            destEmailInfo.SubjectNo = sourceEmailInfo.SubjectNo;
            destEmailInfo.ContentsNo = sourceEmailInfo.ContentsNo;

            destSendConfiguration.TargetAddressType = sourceSendConfiguration.TargetAddressType;

            var sourceAddressInfo = sourceSendConfiguration.AddressInfo;
            CAddressInfo destAddressInfo = destSendConfiguration.AddressInfo;

            destAddressInfo.SendMode = sourceAddressInfo.SendMode;

            destAddressInfo.EmailMode.ToInfo = sourceAddressInfo.EmailMode.ToInfo;

            var sourceFtpServerMode = sourceAddressInfo.FtpServerMode;
            CFtpServerMode destFtpServerMode = destAddressInfo.FtpServerMode;

            destFtpServerMode.User = sourceFtpServerMode.User;
            destFtpServerMode.Password = sourceFtpServerMode.Password;
            destFtpServerMode.Folder = sourceFtpServerMode.Folder;
            destFtpServerMode.Address = sourceFtpServerMode.Address;
            destFtpServerMode.PortNo = sourceFtpServerMode.PortNo;
            destFtpServerMode.IsProxy = sourceFtpServerMode.IsProxy;
            destFtpServerMode.IsAnonymous = sourceFtpServerMode.IsAnonymous;
            destFtpServerMode.IsPassive = sourceFtpServerMode.IsPassive;

            var sourceSmbMode = sourceAddressInfo.SmbMode;
            CSmbMode destSmbMode = destAddressInfo.SmbMode;

            destSmbMode.Host = sourceSmbMode.Host;
            destSmbMode.User = sourceSmbMode.User;
            destSmbMode.Password = sourceSmbMode.Password;
            destSmbMode.Folder = sourceSmbMode.Folder;

            var sourceBoxMode = sourceAddressInfo.BoxMode;
            CBoxMode destBoxMode = destAddressInfo.BoxMode;

            destBoxMode.Name = sourceBoxMode.Name;
            destBoxMode.BoxID = sourceBoxMode.BoxID;

            destAddressInfo.FaxMode.PhoneNumber = sourceAddressInfo.FaxMode.PhoneNumber;

            destAddressInfo.IfaxMode.ToInfo = sourceAddressInfo.IfaxMode.ToInfo;

            destAddressInfo.SipFaxMode.PhoneNumber = sourceAddressInfo.SipFaxMode.PhoneNumber;

            var sourceIPAddressFaxMode = sourceAddressInfo.IPAddressFaxMode;
            CIPAddressFaxMode destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;

            destIPAddressFaxMode.Host = sourceIPAddressFaxMode.Host;
            destIPAddressFaxMode.PortNo = sourceIPAddressFaxMode.PortNo;

            var sourceWebDavMode = sourceAddressInfo.WebDavMode;
            CWebDavMode destWebDavMode = destAddressInfo.WebDavMode;

            destWebDavMode.Address = sourceWebDavMode.Address;
            destWebDavMode.Folder = sourceWebDavMode.Folder;
            destWebDavMode.IsProxy = sourceWebDavMode.IsProxy;
            destWebDavMode.IsSsl = sourceWebDavMode.IsSsl;
            destWebDavMode.Password = sourceWebDavMode.Password;
            destWebDavMode.PortNo = sourceWebDavMode.PortNo;
            destWebDavMode.User = sourceWebDavMode.User;

            destAddressInfo.AbbrNo = sourceAddressInfo.AbbrNo;

            destAddressInfo.GroupAbbrNo = sourceAddressInfo.GroupAbbrNo;

            destAddressInfo.SmimeSetting.AddressNo = sourceAddressInfo.SmimeSetting.AddressNo;
            destAddressInfo.SmimeSetting.AddressType = sourceAddressInfo.SmimeSetting.AddressType;
            destAddressInfo.SmimeSetting.CertSize = sourceAddressInfo.SmimeSetting.CertSize;
            destAddressInfo.SmimeSetting.CertData = sourceAddressInfo.SmimeSetting.CertData;

            destAddressInfo.SmimeData = sourceAddressInfo.SmimeData;
            var sourceFaxConfiguration = source.FaxConfiguration;
            CFaxConfiguration destFaxConfiguration = dest.FaxConfiguration;

            destFaxConfiguration.NetworkFaxMode.Model = sourceFaxConfiguration.NetworkFaxMode.Model;
            var sourceFaxCommonMode = sourceFaxConfiguration.FaxCommonMode;
            CFaxCommonMode destFaxCommonMode = destFaxConfiguration.FaxCommonMode;

            destFaxCommonMode.FaxCapability = sourceFaxCommonMode.FaxCapability;

            var sourceCommLine = sourceFaxCommonMode.CommLine;
            CCommLine destCommLine = destFaxCommonMode.CommLine;

            destCommLine.IsAutoInfo = sourceCommLine.IsAutoInfo;
            destCommLine.Line = sourceCommLine.Line;

            destFaxCommonMode.IsOverseas = sourceFaxCommonMode.IsOverseas;
            destFaxCommonMode.IsEcmOFF = sourceFaxCommonMode.IsEcmOFF;
            destFaxCommonMode.IsV34ModemOFF = sourceFaxCommonMode.IsV34ModemOFF;

            var sourceInOutSide = sourceFaxCommonMode.InOutSide;
            CInOutSide destInOutSide = destFaxCommonMode.InOutSide;

            destInOutSide.Enable = sourceInOutSide.Enable;
            destInOutSide.Side = sourceInOutSide.Side;

            destFaxCommonMode.NumberOfOriginal = sourceFaxCommonMode.NumberOfOriginal;
            destFaxCommonMode.IsCheck = sourceFaxCommonMode.IsCheck;

            var sourceFaxSendMode = sourceFaxConfiguration.FaxSendMode;
            CFaxSendMode destFaxSendMode = destFaxConfiguration.FaxSendMode;

            destFaxSendMode.IsQuickSend = sourceFaxSendMode.IsQuickSend;
            destFaxSendMode.IsPasswordSend = sourceFaxSendMode.IsPasswordSend;
            destFaxSendMode.IsPollingSend = sourceFaxSendMode.IsPollingSend;
            destFaxSendMode.IsFCode = sourceFaxSendMode.IsFCode;
            destFaxSendMode.IdSend = sourceFaxSendMode.IdSend;

            var sourceTimer = sourceFaxSendMode.Timer;
            CTimer destTimer = destFaxSendMode.Timer;

            destTimer.IsEnable = sourceTimer.IsEnable;

            var sourceTimeAccessValue = sourceTimer.TimeAccessValue;
            CTimeAccessValue destTimeAccessValue = destTimer.TimeAccessValue;

            destTimeAccessValue.Hour = sourceTimeAccessValue.Hour;
            destTimeAccessValue.Minute = sourceTimeAccessValue.Minute;          

            destFaxSendMode.TxSUB = sourceFaxSendMode.TxSUB;
            destFaxSendMode.TxPWD = sourceFaxSendMode.TxPWD;

            var sourceCapability = sourceFaxConfiguration.IfaxMode.Capability;
            CCapability destCapability = destFaxConfiguration.IfaxMode.Capability;

            destCapability.IfaxCapability = sourceCapability.IfaxCapability;

            var sourceResolutionCapability = sourceCapability.ResolutionCapability;
            CResolutionCapability destResolutionCapability = destCapability.ResolutionCapability;

            // The V67 resolution flags are strings while the V79 ones are booleans, so each value
            // goes through ChengeBoolean.
            destResolutionCapability.IsResol200_100 = ChengeBoolean(sourceResolutionCapability.Resol200_100);
            destResolutionCapability.IsResol200_200 = ChengeBoolean(sourceResolutionCapability.Resol200_200);
            destResolutionCapability.IsResol300_300 = ChengeBoolean(sourceResolutionCapability.Resol300_300);
            destResolutionCapability.IsResol400_400 = ChengeBoolean(sourceResolutionCapability.Resol400_400);
            destResolutionCapability.IsResol600_600 = ChengeBoolean(sourceResolutionCapability.Resol600_600);
            
            var sourcePaperCapability = sourceCapability.PaperCapability;
            CPaperCapability destPaperCapability = destCapability.PaperCapability;

            destPaperCapability.IsFaxOriginalWidth1 = sourcePaperCapability.IsFaxOriginalWidth1;
            destPaperCapability.IsFaxOriginalWidth2 = sourcePaperCapability.IsFaxOriginalWidth2;
            destPaperCapability.IsFaxOriginalWidth3 = sourcePaperCapability.IsFaxOriginalWidth3;
            
            var sourceCompression = sourceCapability.Compression;
            CCompression destCompression = destCapability.Compression;

            destCompression.IsMh = sourceCompression.IsMh;
            destCompression.IsMr = sourceCompression.IsMr;
            destCompression.IsMmr = sourceCompression.IsMmr;
            destCompression.IsJbig = sourceCompression.IsJbig;
            // The edit flag is mapped through CCommon.GetEditFlag rather than copied, and it is
            // assigned after all other fields.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;

        }

        private static bool ChengeBoolean(string strParam)
        {
            // An empty string gives false. Anything else goes to Convert.ToBoolean, which returns
            // false for null, accepts "True" or "false" in any letter case with surrounding white
            // space, and throws FormatException for other text such as "1".
            if (strParam == "")
            { 
                return false;
            }
            else
            {
                return System.Convert.ToBoolean(strParam);
            }
        }
        /// <summary>
        /// Unlike CreateCollection, every source entry is converted, including those with a
        /// NotRegistered send mode, and each one goes through the reflection-based overload rather
        /// than ConvertItem.
        /// </summary>
        public static CAbbrCollection Convert(DataObjectV67.Device.Address.CAbbrCollection sourceList)
        {
            CAbbrCollection destList = new CAbbrCollection();

            foreach (DataObjectV67.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// 指定されたアドレス帳アベイラブルを変換する
        /// </summary>
        /// <param name="source">変換元のアドレス帳アベイラブル</param>
        /// <returns>変換されたアドレス帳アベイラブル</returns>
        public static DataObjectV79.Device.Address.CAbbr Convert(DataObjectV67.Device.Address.CAbbr source)
        {
            DataObjectV79.Device.Address.CAbbr dest = new DataObjectV79.Device.Address.CAbbr();
            // SetDefault runs before the transfer so any field the transfer does not write keeps
            // its default value.
            dest.SetDefault(true);

            // Transfer takes its target as a ref object, so the entry is passed through an object
            // variable. dest is returned rather than cAddress, so the result relies on Transfer
            // filling that object in place. The edit flag is assigned after the transfer, so the
            // mapped value replaces any flag the transfer copied.
            object cAddress = dest;
            DataConvertV79.UnityToUnity.CTransferByReflection.Transfer(
                source,
                ref cAddress,
                DataConvertV79.UnityToUnity.CTransferByReflection.CopyMethod.PropToField);


            //編集フラグをV7.9⇔V7.6を比較して、場合に応じて変更
            dest.EditFlag = CCommon.GetEditFlag((DataObjectV67.Device.Common.CEnumDefine.EEditFlag)source.EditFlag);

            return dest;

        }
    }

}
