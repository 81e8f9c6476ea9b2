/*
 * Converts V421 abbreviated-address entries into V79 entries, either by explicit field-by-field
 * copying or by reflection. CreateCollection builds a new list, keeping only entries whose send
 * mode is not NotRegistered and filling each through ConvertItem. MoveCollection instead
 * overwrites existing V79 entries flagged Appended or Modified from a start index, in order, with
 * the kept source entries. ConvertItem writes into nested objects already present on its target.
 * The two Convert overloads skip the send-mode filter and rely on SetDefault plus a reflection
 * transfer, then set the edit flag explicitly.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V421toV79.Address
{
    public class CAbbr
    {
        #region メソッド

        public static CAbbrCollection CreateCollection(DataObjectV421.Device.Address.CAbbrCollection sourceList)
        {
            // The result is always a new list; an empty source gives an empty list.
            CAbbrCollection destList = new CAbbrCollection();

            foreach (DataObjectV421.Device.Address.CAbbr s in sourceList)
            {
                // d is null for each entry so ConvertItem allocates a new V79 CAbbr rather than
                // overwriting the one added on the previous pass.
                DataObjectV79.Device.Address.CAbbr d = null;
                // Entries whose send mode is NotRegistered are dropped, so the result can be
                // shorter than the source. For example, with three source entries and the middle
                // one NotRegistered, the list holds two, converted from the first and third.
                if (IsEnableSendMode(s) == true)
                {
                    d = ConvertItem(s, ref d);
                    destList.Add(d);
                }
            }

            return destList;
        }

        //　追加・編集分の登録Noから格納する
        public static int MoveCollection(DataObjectV421.Device.Address.CAbbrCollection sourceList, ref DataObjectV79.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Collects the positions of destination entries flagged Appended or Modified from
            // intStartIndex on, then overwrites them in order with the convertible source entries,
            // and returns how many were written. For example, take five destination entries, a
            // start of 1, Appended at 2 and Modified at 4: the positions are 2 and 4. Source
            // entries A (Registered), B (NotRegistered send mode) and C (Modified) then put A into
            // slot 2 and C into slot 4, skip B, and return 2.
            int[] intModifiedIndex = null;
            int intCount = 0;
            int intIndex3 = 0;

            int i = intStartIndex;
            // The scan runs when at least one entry lies from intStartIndex to the end, so a
            // start at the last index still checks that entry.
            if (intStartIndex <= destList.Count - 1)
            {
                for (i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case CEnumDefine.EEditFlag.Appended:
                        case CEnumDefine.EEditFlag.Modified:
                            // The index array grows by one element per match; Array.Resize on the
                            // initial null creates a one-element array.
                            Array.Resize(ref intModifiedIndex, intCount + 1);
                            intModifiedIndex[intCount] = i;
                            intCount++;
                            break;
                        default:
                            break;
                    }
                }
                // 編集された項目が一つでも有るならば
                if (intCount > 0)
                {
                    // Source entries are written onto the edited destination entries in order: the
                    // nth kept source entry overwrites the nth ADD/UPDATE slot. Kept entries beyond
                    // intCount are not written.
                    foreach (DataObjectV421.Device.Address.CAbbr EachAbbr in sourceList)
                    {
                        // Stopping once every collected slot has been written keeps
                        // intModifiedIndex from being read past its end.
                        if (intIndex3 >= intCount)
                        {
                            break;
                        }
                        switch (EachAbbr.EditFlag)
                        {
                            // Source entries with any edit flag other than these four are skipped
                            // and use no slot.
                            case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                if (IsEnableSendMode(EachAbbr) == true)
                                {
                                    // The destination entry is non-null, so ConvertItem fills that
                                    // same object in place, including its EditFlag, instead of
                                    // allocating a new one.
                                    DataObjectV79.Device.Address.CAbbr clsNADestAbbr = destList[intModifiedIndex[intIndex3]];
                                    ConvertItem(EachAbbr, ref clsNADestAbbr);
                                    intIndex3++;
                                }
                                break;
                            default:
                                break;
                        }
                    }
                }
            }
            // Returns 0 when intStartIndex is past the end or no destination entry is Appended or
            // Modified. Otherwise it returns the number of slots written, which is at most the
            // number of those entries.
            return intIndex3;
        }

        /// <summary>
        /// Only NotRegistered is rejected; every other send-mode value passes.
        /// </summary>
        private static bool IsEnableSendMode(DataObjectV421.Device.Address.CAbbr source)
        {

            //『WebPrintLink(予約送信)モード』の宛先は無視
            switch (source.WhatIsMySendMode())
            {
                case DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                    return false;
                default:
                    return true;
            }
        }

        /// <summary>
        /// Fills dest from source and returns the filled object. When dest is null, a new V79 CAbbr
        /// is created and stored back through the ref, so the caller's variable and the return
        /// value refer to the same instance.
        /// </summary>
        public static DataObjectV79.Device.Address.CAbbr ConvertItem(DataObjectV421.Device.Address.CAbbr source, ref DataObjectV79.Device.Address.CAbbr dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV79.Device.Address.CAbbr();
            }

            DataObjectV79.Device.Address.CAbbr ConvertedAbbr = dest;
            ConvertedAbbr.AbbrNo = source.AbbrNo;
            ConvertedAbbr.Name = source.Name;
            ConvertedAbbr.SearchKey = source.SearchKey;
            ConvertedAbbr.IsWellUse = source.IsWellUse;
            ConvertedAbbr.EnableCommunicationSetting = source.EnableCommunicationSetting;

            #region ReferLicence
            // ReferLicence is replaced by a new object on every call, so any reference-licence
            // data already on dest is discarded. Only ReferPossibleLevel comes from the source;
            // UseReferLicence is fixed to "Level" and ReferGroupNo to "0" whatever the source
            // held.
            ConvertedAbbr.ReferLicence = new CReferLicence();
            {
                CReferLicence destReferLicence = ConvertedAbbr.ReferLicence;
                destReferLicence.UseReferLicence = "Level";
                destReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
                destReferLicence.ReferGroupNo = "0";
            }
            #endregion

            #region SendConfiguration
            {
                // From here on, nested objects are read from dest and written in place rather than
                // created. So dest must already hold SendConfiguration, FaxConfiguration and their
                // child objects, or the first assignment into a missing one throws
                // NullReferenceException.
                CSendConfiguration destSendConfiguration = ConvertedAbbr.SendConfiguration;
                destSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

                #region NotificationMode
                {
                    DataObjectV79.Device.Address.Parameter.CNotificationMode destNotificationMode = destSendConfiguration.NotificationMode;
                    destNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                    destNotificationMode.EmailMode.ToInfo =  source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
                }
                #endregion

                #region EmailInfo
                {
                    CEmailInfo destEmailInfo = destSendConfiguration.EmailInfo;
                    destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                    destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
                }
                #endregion

                #region AddressInfo
                // The mode blocks below copy the fields of every send mode regardless of which
                // SendMode or TargetAddressType is set, so data for unused modes is carried over
                // too.
                destSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
                {
                    DataObjectV79.Device.Address.Parameter.CAddressInfo destAddressInfo = destSendConfiguration.AddressInfo;
                    destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
                    destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
                    
                    #region FtpServerMode
                    {
                        DataObjectV79.Device.Address.Parameter.CFtpServerMode destFtpServerMode = destAddressInfo.FtpServerMode;
                        destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                        destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                        destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                        destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                        destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                        destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                        destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                        destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
                    }
                    #endregion

                    #region SmbMode
                    {
                        DataObjectV79.Device.Address.Parameter.CSmbMode destSmbMode = destAddressInfo.SmbMode;
                        destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                        destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                        destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                        destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
                    }
                    #endregion

                    #region BoxMode
                    {
                        DataObjectV79.Device.Address.Parameter.CBoxMode destBoxMode = destAddressInfo.BoxMode;
                        destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                        destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
                    }
                    #endregion

                    #region FaxMode
                    destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber; 
                    #endregion

                    #region IfaxMode
                    destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
                    #endregion

                    #region SipFaxMode
                    destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
                    #endregion
                    #region IPAddressFaxMode
                    {
                        CIPAddressFaxMode destSipFaxMode = destAddressInfo.IPAddressFaxMode;
                        destSipFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                        destSipFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
                    }
                    #endregion
                    #region WebDavMode
                    {
                        DataObjectV79.Device.Address.Parameter.CWebDavMode destWebDavMode = destAddressInfo.WebDavMode;
                        destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                        destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                        destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                        destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                        destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                        destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                        destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
                    }
                    #endregion

                    destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                    destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

                   #region SmimeSetting
                    {
   
                        destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                        destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                        destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                        destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                    }
                    #endregion

                    #region SmimeData
                    destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
                    #endregion

                }
                #endregion
            }
            #endregion

            #region FaxConfiguration
            {
                CFaxConfiguration destFaxConfiguration = ConvertedAbbr.FaxConfiguration;
                #region NetworkFaxMode
                destFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
                #endregion

                #region FaxCommonMode
                {
                    DataObjectV79.Device.Address.Parameter.CFaxCommonMode destCFaxCommonMode = destFaxConfiguration.FaxCommonMode;
                    destCFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
                    #region CommLine
                    {
                        CCommLine destCommLine = destCFaxCommonMode.CommLine;
                        destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                        destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
                    }
                    #endregion
                    destCFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                    destCFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                    destCFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
                    // ECM off is only kept when the V34 modem is also off. For example, source
                    // IsEcmOFF true with IsV34ModemOFF false writes IsEcmOFF false, while true
                    // with true keeps both true. The check reads dest after the two copies above,
                    // so it must stay after them.
                    if (!destCFaxCommonMode.IsV34ModemOFF && destCFaxCommonMode.IsEcmOFF)
                    {
                        destCFaxCommonMode.IsEcmOFF = false;
                    }

                    #region InOutSide
                    {
                        CInOutSide destInOutSide = destCFaxCommonMode.InOutSide;
                        destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                        destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
                    }
                    #endregion
                    destCFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                    destCFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
                }
                #endregion
                
                #region FaxSendMode
                {
                    DataObjectV79.Device.Address.Parameter.CFaxSendMode destFaxSendMode = destFaxConfiguration.FaxSendMode;
                    destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                    destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                    destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                    destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                    destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
                    #region Timer
                    {
                        CTimer destTimer = destFaxSendMode.Timer;
                        destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                        #region TimeAccessValue
                        {
                            CTimeAccessValue destTimeAccessValue = destTimer.TimeAccessValue;
                            destTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                            destTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
                        }
                        #endregion
                    }
                    #endregion
                    destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                    destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
                }
                #endregion

                #region IfaxMode
                {
                    #region Capability
                    {
                        CCapability destCapability = destFaxConfiguration.IfaxMode.Capability;
                        destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
                        #region ResolutionCapability
                        {
                            CResolutionCapability destResolutionCapability = destCapability.ResolutionCapability;
                            // The V421 resolution flags arrive as strings and go through
                            // ChengeBoolean, so an empty string becomes false.
                            destResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                            destResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                            destResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                            destResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                            destResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
                        }
                        #endregion

                        #region PaperCapability
                        {
                            CPaperCapability destPaperCapability = destCapability.PaperCapability;
                            destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                            destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                            destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
                        }
                        #endregion

                        #region Compression
                        {
                            CCompression destCompression = destCapability.Compression;
                            destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                            destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                            destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                            destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
                        }

                        #endregion
                    }
                    #endregion
                }
                #endregion
            }
            #endregion

            // EditFlag is set last through CCommon.GetEditFlag, so the target's previous flag is
            // replaced by the mapped source flag.
            ConvertedAbbr.EditFlag = DataConvertV79.UnityToUnity.V421toV79.Common.CCommon.GetEditFlag(source.EditFlag);

            // dest and ConvertedAbbr refer to the same object, so returning either gives the
            // filled entry.
            return dest;
        }

        /// <summary>
        /// Maps an empty string to false and hands any other value to Convert.ToBoolean, which
        /// accepts "True" or "False" in any letter case. For example, "true" gives true, a null
        /// string gives false, and "1" or "yes" throws FormatException, which propagates out of
        /// ConvertItem.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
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
        /// 旧バージョンデータ用のデータCollection構造から、v79データを生成します
        /// </summary>
        /// <param name="sourceList">v421データを含有する、Collection構造</param>
        public static DataObjectV79.Device.Address.CAbbrCollection Convert(DataObjectV421.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every source entry is converted with no send-mode filter,
            // so the result has exactly one entry per source entry, in source order.
            DataObjectV79.Device.Address.CAbbrCollection destList = new DataObjectV79.Device.Address.CAbbrCollection();

            foreach (DataObjectV421.Device.Address.CAbbr s in sourceList)
            {
                destList.Add(Convert(s));
            }

            return destList;
        }

        /// <summary>
        /// 旧バージョンデータ用のデータ構造から、v79データを生成します。
        /// 全要素からデフォルト値を設定した後、存在する要素を上書きします。
        /// </summary>
        /// <param name="source">v421データ</param>
        public static DataObjectV79.Device.Address.CAbbr Convert(DataObjectV421.Device.Address.CAbbr source)
        {
            //反射を使用した要素数変換
            DataObjectV79.Device.Address.CAbbr destAbbr = new DataObjectV79.Device.Address.CAbbr();
            // SetDefault must run before the transfer; calling it afterwards would reset values
            // the transfer had just written.
            destAbbr.SetDefault(true);
            // The entry is passed as an object variable because Transfer takes its target by ref
            // as object. The method returns destAbbr, so only changes made on that instance reach
            // the caller, not a different object assigned to dest.
            object dest = destAbbr;
            CTransferByReflection.Transfer(source, ref dest, CTransferByReflection.CopyMethod.PropToField);

            // EditFlag is assigned after the transfer so the mapped value from GetEditFlag wins
            // over whatever the transfer wrote into it.
            destAbbr.EditFlag = DataConvertV79.UnityToUnity.V421toV79.Common.CCommon.GetEditFlag(source.EditFlag);

            return destAbbr;
        }

        #endregion メソッド
    }
}
