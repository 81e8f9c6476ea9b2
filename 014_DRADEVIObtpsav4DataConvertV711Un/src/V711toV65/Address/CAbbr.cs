/*
 * Converts V711 address-book entries into V65 entries in three ways. CreateCollection builds a new
 * list that holds only the entries whose send mode is registered. MoveCollection writes converted
 * entries over existing V65 entries that are flagged Modified or Appended from a start index
 * onward, and returns how many it wrote. Convert builds a defaulted V65 object for every entry and
 * copies it through CTransferByReflection. Both CreateCollection and MoveCollection rely on
 * IsEnableSendMode to drop unregistered entries and on ConvertItem for the field-by-field copy.
 * Every path ends by mapping the edit flag through CCommon.GetEditFlag.
 */
using System;
using System.Linq;
using KM = DRADEVIO.bt.psa.v4;
using V711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
using V65 = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address;
using V65Prm = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter;
using CommonV711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV65.Address
{
    /// <summary>
    /// V711用Device.Address.CAbbrからV65用Device.Address.CAbbrへの変換を行う
    /// 個別にプロパティの設定を行う
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// CreateCollection
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection CreateCollection(KM.DataObjectV711.Device.Address.CAbbrCollection sourceList)
        {
            // The result list is always new, and an empty source gives an empty list; a null
            // source throws in the foreach.
            KM.DataObjectV65.Device.Address.CAbbrCollection dest = new KM.DataObjectV65.Device.Address.CAbbrCollection();

            foreach (KM.DataObjectV711.Device.Address.CAbbr source in sourceList)
            {
                // tmpDest is reset to null for each entry, so ConvertItem allocates a fresh object
                // every time instead of reusing the previous one.
                KM.DataObjectV65.Device.Address.CAbbr tmpDest = null;

                // Entries whose send mode is NotRegistered are left out, so the result can be
                // shorter than the source and its positions need not match.
                if (IsEnableSendMode(source))
                {
                    dest.Add(ConvertItem(source, ref tmpDest));
                }
            }

            return dest;
        }

        /// <summary>
        /// MoveCollection(追加・修正された連絡先を引数で渡されたリストのstratIndex以降に追加・更新する)
        /// </summary>
        /// <param name="sourceList">moveCollectionの結果を渡されたリスト</param>
        /// <param name="destList">移動先のリスト</param>
        /// <param name="intStartIndex">移動先の内部データ変更開始位置(intStartIndexより小さい値は変更前のデータを維持する)</param>
        /// <returns>移動先の中で更新された件数</returns>
        public static int MoveCollection(
            KM.DataObjectV711.Device.Address.CAbbrCollection sourceList
            , ref KM.DataObjectV65.Device.Address.CAbbrCollection destList
            , int intStartIndex)
        {
            //イレギュラーのチェック
            if (intStartIndex > destList.Count - 1)
            {
                // With intStartIndex past the last index nothing is moved; for
                // example, with 5 entries any start index of 5 or more returns 0.
                return 0;
            }

            // intDestIndex counts the entries written and also points at the next slot in empIndex
            // to fill; it becomes the return value.
            int intDestIndex = 0;//更新した連絡先の件数(empIndexのIndex)
            
            // empIndex collects the destination positions that may be overwritten, in ascending
            // order, and empIndexCount is how many it holds.
            int[] empIndex = null; //追加/修正のIndexを設定
            int empIndexCount = 0;

            //一度目のLoopで、EditFlagが更新(modify,new)になっている場合
            //Indexを保持するのみにして、ローカルのIndexを更新しない
            for (int i = intStartIndex; i <= destList.Count - 1; i++)
            {
                // Only Modified and Appended destination entries become slots; entries with other
                // flags at or after intStartIndex are kept unchanged.
                switch (destList[i].EditFlag)
                {
                    case KM.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified:
                    case KM.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended:
                        //修正か連番の場合の場合
                        int[] arrayTmp = empIndex;

                        // The array grows by one for each match. Math.Min always yields the old
                        // length, so all earlier positions are copied; for example, [3,4] becomes
                        // [3,4,5] when position 5 matches.
                        empIndex = new int[empIndexCount + 1];
                        if (arrayTmp != null) //前回の結果配列(arrTmp)がNULLではなかったら?
                        {
                            //元のデータに影響を与えないように、ローカル変数(格納場所)を用いて値を設定する
                            Array.Copy(arrayTmp, empIndex, Math.Min(empIndexCount + 1, arrayTmp.Length));
                        }

                        // Positions are stored in the order the loop visits them, which is
                        // ascending from intStartIndex.
                        empIndex[empIndexCount] = i;
                        empIndexCount++;
                        break;

                    default:
                        //何もしない
                        break;
                }
            }

            // With no slots recorded the method returns 0 without reading sourceList, so an empty
            // or unflagged tail changes nothing.
            if (empIndexCount > 0)//Modifyのものが存在する場合はUpdateする
            {
                foreach (KM.DataObjectV711.Device.Address.CAbbr source in sourceList)
                {
                    // Source entries are matched to slots by order, not by AbbrNo. For example,
                    // with slots [3,4,5] and sources A (Registered), B (Blank), C (Modified but
                    // NotRegistered), D (Appended) and E (Modified), A goes to 3, D to 4 and E to
                    // 5, and the method returns 3.
                    switch (source.EditFlag)
                    {
                        case KM.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case KM.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case KM.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                            //EditFlagがModify等と、更新されていない場合も連番で行うこととする
                            if (intDestIndex < empIndexCount && (IsEnableSendMode(source)))//Sendが編集不可能だった場合、連絡先自体が圧縮されているはずのため
                            {
                                // Sendable source entries beyond the recorded slots are not
                                // written.
                                V65.CAbbr cAbbr65 = destList[empIndex[intDestIndex]];
                                // cAbbr65 is the existing list entry and is not null, so
                                // ConvertItem overwrites that object in place rather than
                                // allocating; the list itself is not reassigned.
                                ConvertItem(source,ref cAbbr65);
                                intDestIndex++;
                            }

                            break;
                        default://上記以外(Blankを想定)
                            break;
                    }
                }
            }

            // The return value counts overwritten entries only, and it never exceeds the number of
            // recorded slots.
            return intDestIndex;
        }

        /// <summary>
        /// 連絡先のSendMode取得
        /// </summary>
        private static bool IsEnableSendMode(KM.DataObjectV711.Device.Address.CAbbr source)
        {
            // Only the NotRegistered send mode rejects an entry; every other value, including ones
            // added to the enum later, is treated as sendable.
            KM.DataObjectV711.Device.Common.CEnumDefine.SendModeType eSendModeType = source.WhatIsMySendMode();

            switch (eSendModeType)
            {
                case CommonV711.CEnumDefine.SendModeType.NotRegistered:
                    //ビューアモード等は転送しない
                    return false;
                default:
                    return true;
            }
        }

        /// <summary>
        /// V65の連絡先へ代入
        /// </summary>
        public static V65.CAbbr ConvertItem(KM.DataObjectV711.Device.Address.CAbbr source, ref KM.DataObjectV65.Device.Address.CAbbr dest)
        {
            // With a null dest a new object is created and handed back through the ref parameter;
            // a non-null dest is updated in place and keeps its identity.
            if (dest == null)
            {
                dest = new KM.DataObjectV65.Device.Address.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            //V65の連絡先:ReferLicenceに固定値を設定する
            dest.ReferLicence = new V65Prm.CReferLicence();
            // ReferLicence is replaced with a new object in which only ReferPossibleLevel comes
            // from the source; UseReferLicence and ReferGroupNo are set to the fixed strings shown
            // whatever the source holds.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            //SendConfiguration
            V65Prm.CSendConfiguration destsendConfig = dest.SendConfiguration;
            // From here on, values are written into the sub-objects dest already holds
            // (SendConfiguration, AddressInfo, FaxConfiguration and their children), so those must
            // be non-null on dest before the call.
            destsendConfig.SendGroup = source.SendConfiguration.SendGroup;

            //SendConfiguration/NotificationMode
            V65Prm.CNotificationMode destNotificationMode = destsendConfig.NotificationMode;
            destNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            //SendConfiguration/EmailInfo
            V65Prm.CEmailInfo destEmailInfo = destsendConfig.EmailInfo;
            destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            //-------------------

            destsendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;

            //SendConfiguration/AddressInfo
            V65Prm.CAddressInfo destAddressInfo = destsendConfig.AddressInfo;
            destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            //SendConfiguration/AddressInfo/FtpServerMode
            V65Prm.CFtpServerMode destFtpServerMode = destAddressInfo.FtpServerMode;
            destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            //-------------------

            //SendConfiguration/AddressInfo/SmbMode
            V65Prm.CSmbMode destSmbMode = destAddressInfo.SmbMode;
            destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            //-------------------

            //SendConfiguration/AddressInfo/BoxMode
            V65Prm.CBoxMode destBoxMode = destAddressInfo.BoxMode;
            destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            //-------------------

            destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            //SendConfiguration/AddressInfo/IPAddressFaxMode
            V65Prm.CIPAddressFaxMode destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;
            destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            //-------------------

            //SendConfiguration/AddressInfo/WebDavMode
            V65Prm.CWebDavMode destWebDavMode = destAddressInfo.WebDavMode;
            destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            //-------------------
            destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo; 
            

            //SendConfiguration/AddressInfo/SmimeSetting
            destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            //-------------------

            destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            //FaxConfiguration
            V65Prm.CFaxConfiguration destFaxConfiguration = dest.FaxConfiguration;

            //FaxConfiguration/NetworkFaxMode
            destFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            //-------------------

            //FaxConfiguration/FaxCommonMode
            V65Prm.CFaxCommonMode destFaxCommonMode = destFaxConfiguration.FaxCommonMode;
            destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            //FaxConfiguration/FaxCommonMode/CommLine
            V65Prm.CCommLine destCommLine = destFaxCommonMode.CommLine;
            destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            //-------------------

            destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            //FaxConfiguration/FaxCommonMode/InOutSide
            V65Prm.CInOutSide destInOutSide = destFaxCommonMode.InOutSide;
            destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            //-------------------

            destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            //-------------------

            //FaxConfiguration/FaxSendMode
            V65Prm.CFaxSendMode destFaxSendMode = destFaxConfiguration.FaxSendMode;
            destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            //FaxConfiguration/FaxSendMode/Timer
            V65Prm.CTimer destTimer = destFaxSendMode.Timer;
            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            //-------------------

            //FaxConfiguration/FaxSendMode/Timer/TimeAccessValue
            V65Prm.CTimeAccessValue destTimerAccessValue = destTimer.TimeAccessValue;
            destTimerAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destTimerAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            //-------------------

            destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            //-------------------

            //FaxConfiguration/IfaxMode
            V65Prm.CCapability destIfaxModeCapability = destFaxConfiguration.IfaxMode.Capability;
            destIfaxModeCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            //FaxConfiguration/IfaxMode/ResolutionCapability
            V65Prm.CResolutionCapability destResolutionCapability = destIfaxModeCapability.ResolutionCapability;
            // The source holds these five resolution flags as strings, so they pass through
            // ChengeBoolean; the other capability flags are assigned directly.
            destResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            //-------------------

            //FaxConfiguration/IfaxMode/PaperCapability
            V65Prm.CPaperCapability destPaperCapability = destIfaxModeCapability.PaperCapability;
            destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            //-------------------

            //FaxConfiguration/IfaxMode/Compression
            V65Prm.CCompression destCompression = destIfaxModeCapability.Compression;
            destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            //-------------------
            dest.EditFlag = KM.DataConvertV711.UnityToUnity.V711toV65.Common.CCommon.GetEditFlag(source.EditFlag);
            // The returned object is the same instance that the ref parameter now refers to.
            return dest;
        }

        /// <summary>
        /// FAXの各機能(文字列)->Bool
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string counts as false instead of being passed to Convert.ToBoolean, which
            // would throw a FormatException on it.
            if (strParam == "") return false;
            // Convert.ToBoolean accepts "True" or "False" in any letter case, returns false for
            // null and throws FormatException for any other text, such as "1".
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// Convert
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this overload converts every entry with no send-mode
            // filter, so the result has the same count and order as the source.
            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection dest = new DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr source in sourceList)
            {
                dest.Add(Convert(source));
            }

            return dest;
        }

        /// <summary>
        /// Convert
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr source)
        {
            V65.CAbbr convertDest = new V65.CAbbr();
            // Defaults are set first so that any property the transfer does not write keeps its
            // default value.
            convertDest.SetDefault(true);
            object dest = convertDest;

            // Transfer takes the target as a ref object, so convertDest is passed through the
            // object variable dest.
            CTransferByReflection.Transfer(source, ref dest, CTransferByReflection.CopyMethod.FieldToProp);

            // EditFlag is assigned after the transfer, so this mapped value is the one the result
            // keeps.
            convertDest.EditFlag = KM.DataConvertV711.UnityToUnity.V711toV65.Common.CCommon.GetEditFlag(source.EditFlag);

            // The method returns convertDest, the instance built before the transfer, not whatever
            // dest refers to afterwards.
            return convertDest;
        }
    }
}
