/*
 * Converts V612 address book entries into V711 entries in three ways. CreateCollection builds a
 * new list, skips entries whose send mode is NotRegistered, and maps each kept entry field by
 * field through ConvertItem. MoveCollection writes converted entries into existing V711 slots that
 * are flagged Modified or Appended, starting at a given index, and reports how many it filled.
 * Convert builds a new list of every entry by reflection, starting each target from its defaults.
 * All three paths set the edit flag through Common.CCommon.GetEditFlag, which maps the V612 flag
 * to the V711 one.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common;
using TDV711 = DRADEVIO.bt.psa.v4.DataObjectV711;
using T = DRADEVIO.bt.psa.v4.DataObjectV612;
using CTransferByReflection = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.CTransferByReflection;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V612toV711.Address
{
    /// <summary>
    ///  アドレス帳のコンバートクラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// CAbbr => V711 CAbbrのコンバート方法
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>v711形式</returns>
        public static TDV711.Device.Address.CAbbrCollection CreateCollection(T.Device.Address.CAbbrCollection sourceList)
        {
            // Entries are visited in source order and kept ones are appended in that order. An
            // empty source yields an empty list, and a null source throws in the foreach.
            TDV711.Device.Address.CAbbrCollection ret = new TDV711.Device.Address.CAbbrCollection();

            foreach (T.Device.Address.CAbbr sourceItem in sourceList)
            {
                // destItem is reset to null for each entry, so ConvertItem creates a fresh V711
                // entry for every kept source item instead of reusing one.
                TDV711.Device.Address.CAbbr destItem = null;

                //メール送信機能だけを変換する。
                if (IsEnableSendMode(sourceItem))
                {
                    ret.Add(ConvertItem(sourceItem, ref destItem));
                }
            }

            return ret;
        }

        /// <summary>
        /// Collectionのデータをコンバートする
        /// </summary>
        /// <param name="sourceList">変換元のリスト</param>
        /// <param name="destList">変換先のリスト</param>
        /// <param name="intStartIndex">先方のコンバート開始位置</param>
        /// <returns>変換件数</returns>
        public static int MoveCollection(T.Device.Address.CAbbrCollection sourceList,
                                         ref TDV711.Device.Address.CAbbrCollection destList,
                                         int intStartIndex)
        {
            int[] intArrIndex = null;           //先方のコンバート開始位置以降の編集フラグが追加、変更の要素番号が格納された配列
            int ifCount = 0;                    //intArrIndexに格納されている編集フラグが追加、変更の要素数
            int ifLoop = 0;                     //変換件数

            int intCounter;
            // tempDestList refers to the same collection as destList, so elements changed through
            // it are changed in the caller's list; the ref parameter itself is never reassigned.
            TDV711.Device.Address.CAbbrCollection tempDestList = destList;

            // When intStartIndex is beyond the last index, nothing is scanned
            // and 0 is returned.
            if (intStartIndex <= tempDestList.Count - 1)
            {
                //先方のコンバート開始位置以降の編集フラグが追加、変更の要素番号を取得
                for (intCounter = intStartIndex; intCounter <= tempDestList.Count - 1; intCounter++)
                {
                    // This first pass collects, in ascending order, the indices from intStartIndex
                    // onward whose edit flag is Modified or Appended. Example: with five entries
                    // flagged Registered, Registered, Modified, Registered, Appended and
                    // intStartIndex 1, intArrIndex becomes {2, 4} and ifCount becomes 2.
                    switch (tempDestList[intCounter].EditFlag)
                    {
                        case TDV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case TDV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                            int[] arrTemp = intArrIndex;    //退避用
                            // The array grows by one per match. The old array is kept in arrTemp,
                            // a new one of length ifCount + 1 is made, and the ifCount earlier
                            // indices are copied in before the new index is stored in the last
                            // position.
                            intArrIndex = new int[ifCount + 1];
                            if ((null != arrTemp))
                                Array.Copy(arrTemp, intArrIndex, Math.Min(ifCount + 1, arrTemp.Length));
                            intArrIndex[ifCount] = intCounter;
                            ifCount++;
                            break;
                        default:
                            break;
                    }
                }

                //変更数があった場合のみ処理する。
                if (ifCount > 0)
                {
                    // This second pass converts, in source order, the source entries flagged
                    // Registered, Modified or Appended whose send mode is not NotRegistered,
                    // placing them into the recorded slots. Continuing the example, the first such
                    // source entry overwrites destination index 2, the second overwrites index 4,
                    // and the method returns 2.
                    foreach (T.Device.Address.CAbbr sourceItem in sourceList)
                    {
                        switch (sourceItem.EditFlag)
                        {
                            case CEnumDefine.EEditFlag.Registered:
                            case CEnumDefine.EEditFlag.Modified:
                            case CEnumDefine.EEditFlag.Appended:
                                //メール送信機能だけを変換する。
                                if (IsEnableSendMode(sourceItem) && ifLoop < ifCount)
                                {
                                    // Qualifying source items beyond the ifCount recorded slots
                                    // are not moved.
                                    TDV711.Device.Address.CAbbr destItem = tempDestList[intArrIndex[ifLoop]];
                                    // ConvertItem receives the existing destination element, so it
                                    // overwrites that element's fields in place; the list's length
                                    // never changes in this method.
                                    ConvertItem(sourceItem, ref destItem);
                                    ifLoop++;
                                }

                                break;
                            default:
                                break;

                        }
                    }
                }
            }
            // The result is the number of destination slots filled, which is at most the number of
            // Modified or Appended slots found from intStartIndex onward.
            return ifLoop;
        }

        /// <summary>
        /// 変換対象のアドレス帳の対象かどうかを判定する
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns></returns>
        private static bool IsEnableSendMode(T.Device.Address.CAbbr source)
        {


            // Returns false only when the entry's send mode is NotRegistered and true for every
            // other mode. Both CreateCollection and MoveCollection use it to drop such entries.
            T.Device.Common.CEnumDefine.SendModeType sendmode = source.WhatIsMySendMode();
            // v5で追加されたモードはリターンしない
            if (sendmode == CEnumDefine.SendModeType.NotRegistered ||
                sendmode == CEnumDefine.SendModeType.NotRegistered ||
                sendmode == CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }


            return true;
        }

        /// <summary>
        /// 単一のコンバート方法
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換先のパラメータ</returns>
        public static TDV711.Device.Address.CAbbr ConvertItem(T.Device.Address.CAbbr source,
                                                                ref TDV711.Device.Address.CAbbr dest)
        {

            // When dest is null, a new entry is created, handed back through the ref parameter and
            // also returned. Otherwise the caller's entry is updated and returned.
            if (dest == null)
                dest = new TDV711.Device.Address.CAbbr();


            TDV711.Device.Address.CAbbr tempDest = dest;

            tempDest.AbbrNo = source.AbbrNo;
            tempDest.Name = source.Name;
            tempDest.SearchKey = source.SearchKey;
            tempDest.IsWellUse = source.IsWellUse;
            tempDest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is replaced with a new object rather than filled in. UseReferLicence
            // and ReferGroupNo get the fixed strings "Level" and "0", and only ReferPossibleLevel
            // comes from the source.
            tempDest.ReferLicence = new TDV711.Device.Address.Parameter.CReferLicence();
            tempDest.ReferLicence.UseReferLicence = "Level";
            tempDest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            tempDest.ReferLicence.ReferGroupNo = "0";

            //SendConfigration
            TDV711.Device.Address.Parameter.CSendConfiguration SendConfigration = tempDest.SendConfiguration;

            // From here on, values are written into nested objects that dest already holds, such
            // as SendConfiguration and its AddressInfo. This method creates only ReferLicence, so
            // a null nested object on either the source or the destination side throws
            // NullReferenceException.
            SendConfigration.SendGroup = source.SendConfiguration.SendGroup;

            //NotificationMode
            TDV711.Device.Address.Parameter.CNotificationMode NotificationMode = SendConfigration.NotificationMode;

            NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            //EmailInfo
            TDV711.Device.Address.Parameter.CEmailInfo EmailInfo = SendConfigration.EmailInfo;

            EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            //SendConfigration
            SendConfigration.TargetAddressType = source.SendConfiguration.TargetAddressType;


            //AdressInfo
            TDV711.Device.Address.Parameter.CAddressInfo AdressInfo = SendConfigration.AddressInfo;

            // The settings for each mode below are copied whatever SendMode holds, so the entry
            // keeps every mode's data and not only the selected one.
            AdressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            AdressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            //AdressInfo.FtpServerMode
            TDV711.Device.Address.Parameter.CFtpServerMode FtpServerMode = AdressInfo.FtpServerMode;

            FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            //AdressInfo.SmbMode
            TDV711.Device.Address.Parameter.CSmbMode SmbMode = AdressInfo.SmbMode;

            SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            //AdressInfo.BoxMode
            TDV711.Device.Address.Parameter.CBoxMode BoxMode = AdressInfo.BoxMode;

            BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            //AdressInfo.FaxMode
            AdressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            //AdressInfo.IfaxMode
            AdressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            //AdressInfo.SipFaxMode
            AdressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            //AdressInfo.IPAddressFaxMode
            TDV711.Device.Address.Parameter.CIPAddressFaxMode IPAddressFaxMode = AdressInfo.IPAddressFaxMode;

            IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            //AdressInfo.WebDavMode
            TDV711.Device.Address.Parameter.CWebDavMode WebDavMode = AdressInfo.WebDavMode;

            WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            AdressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            AdressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            AdressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            AdressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            AdressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            AdressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            //更新対象が暗号化ファイルかどうかの識別子(バイナリ有無の識別子)
            AdressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            //FaxConfiguration
            TDV711.Device.Address.Parameter.CFaxConfiguration FaxConfiguration = tempDest.FaxConfiguration;

            //FaxConfiguration.NetworkFaxMode
            FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            //FaxConfiguration.FaxCommonMode
            TDV711.Device.Address.Parameter.CFaxCommonMode FaxCommonMode = FaxConfiguration.FaxCommonMode;

            FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            //FaxConfiguration.FaxCommonMode.CommLine
            TDV711.Device.Address.Parameter.CCommLine CommLine = FaxCommonMode.CommLine;

            CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            //FaxConfiguration.FaxCommonMode.InOutSide
            TDV711.Device.Address.Parameter.CInOutSide InOutSide = FaxCommonMode.InOutSide;

            InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            //FaxConfiguration.FaxSendMode
            TDV711.Device.Address.Parameter.CFaxSendMode FaxSendMode = FaxConfiguration.FaxSendMode;

            FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            //FaxConfiguration.FaxSendMode.Timer
            TDV711.Device.Address.Parameter.CTimer Timer = FaxSendMode.Timer;

            Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            //FaxConfiguration.FaxSendMode.Timer.TimeAccessValue
            TDV711.Device.Address.Parameter.CTimeAccessValue TimeAccessValue = Timer.TimeAccessValue;

            TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            //FaxConfiguration.IfaxMode
            TDV711.Device.Address.Parameter.CCapability Capability = FaxConfiguration.IfaxMode.Capability;
            Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            //FaxConfiguration.IfaxMode.Capability.ResolutionCapability
            TDV711.Device.Address.Parameter.CResolutionCapability ResolutionCapability = Capability.ResolutionCapability;

            // The source resolution flags are strings while the V711 ones are booleans, so each
            // one goes through ChengeBoolean.
            ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            //FaxConfiguration.IfaxMode.Capability.PaperCapability
            TDV711.Device.Address.Parameter.CPaperCapability PaperCapability = Capability.PaperCapability;

            PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            //FaxConfiguration.IfaxMode.Capability.Compression
            TDV711.Device.Address.Parameter.CCompression Compression = Capability.Compression;

            Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag is not copied as it stands; it is mapped from the V612 enum to the
            // V711 enum and assigned after every other field.
            tempDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// true,falseの変換
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        private static bool ChengeBoolean(string strParam)
        {

            // An empty string gives false. Any other value goes to Convert.ToBoolean, which
            // accepts "True" or "False" in any letter case with surrounding white space, returns
            // false for null and throws FormatException for anything else.
            if (strParam == "")
                return false;

            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// V612 CAbbrCollection => CAbbrCollection
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>v711形式</returns>
        public static TDV711.Device.Address.CAbbrCollection Convert(T.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this skips no entry: every source entry is converted by
            // reflection and appended in source order.
            TDV711.Device.Address.CAbbrCollection destList = new TDV711.Device.Address.CAbbrCollection();

            foreach (T.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// 単一のコンバート方法（リフレクションによる転送）
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>v711形式</returns>
        public static TDV711.Device.Address.CAbbr Convert(T.Device.Address.CAbbr source)
        {
            TDV711.Device.Address.CAbbr dest = new TDV711.Device.Address.CAbbr();
            // SetDefault(true) runs before the transfer, so the transferred values are written
            // over the defaults rather than the other way round.
            dest.SetDefault(true);
            // Transfer takes its target as ref object. The method returns dest, not destObj, so
            // any new object Transfer might assign to destObj itself is not used.
            object destObj = dest;
            CTransferByReflection.Transfer(source, ref destObj, CTransferByReflection.CopyMethod.PropToField);
            // The edit flag is set after the transfer, so this mapped value replaces whatever the
            // transfer wrote into EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }
}
