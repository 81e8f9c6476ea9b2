/*
 * Converts V711 address book entries down to the V67 model. CreateCollection builds a new list
 * from only the entries whose send mode is not Internet fax, SIP fax or IP address fax, converting
 * each with ConvertItem. MoveCollection applies the same filter but writes the entries over
 * existing destination entries flagged Appended or Modified, in order. ConvertItem copies field by
 * field into the nested V67 structures, while the two Convert overloads copy every entry by
 * reflection with no send mode filter. Every path maps the edit flag through CCommon.GetEditFlag
 * as its last step.
 */
using System;
using CAbbrFV4 = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr;
using DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address;


namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV67.Address
{
    public class CAbbr
    {
        /// <summary>
        /// メソッド名：CreateCollection
        /// 機　　　能：送信可能なアドレスのコレクションを作成する
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static CAbbrCollection CreateCollection(DataObjectV711.Device.Address.CAbbrCollection sourceList)
        {
            // A new collection is returned on each call; an empty source gives an empty
            // collection, and a null source throws when the foreach starts.
            CAbbrCollection dest = new CAbbrCollection();
            foreach (DataObjectV711.Device.Address.CAbbr pData in sourceList)
            {
                // d is reset to null on every pass, so ConvertItem creates a fresh V67 entry
                // instead of overwriting the one added on the previous pass.
                CAbbrFV4 d = null;
                // Rejected entries are dropped, so the result can be shorter than the source and
                // its positions need not match source positions.
                if (IsEnableSendMode(pData))
                {
                    dest.Add(ConvertItem(pData, ref d));
                }
            }
            return dest;
        }

        /// <summary>
        /// メソッド名：MoveCollection
        /// 機　　　能：追加・更新対象のアドレスへ内容を移す
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <returns></returns>
        public static int MoveCollection(DataObjectV711.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            // pAry holds the destination indexes, from intStartIndex to the end, whose EditFlag is
            // Appended or Modified, and pAryCount says how many it holds; intCounter counts the
            // source entries written and is the return value.
            int[] pAry = null;
            int pAryCount = 0;
            int intCounter = 0;

            // Collection refers to the same object as destList, so entries are converted in place
            // and destList itself is never reassigned.
            CAbbrCollection Collection = destList;
            // Nothing is done unless intStartIndex is a valid index. With Count 5, a start
            // of 5 or more returns 0 without scanning.
            if (intStartIndex <= Collection.Count - 1)
            {
                int intEndIndex = Collection.Count - 1;
                for (int i = intStartIndex; i <= intEndIndex; i++)
                {
                    DataObjectV67.Device.Common.CEnumDefine.EEditFlag iFlag = Collection[i].EditFlag;
                    if (iFlag == DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended || iFlag == DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        // The index array grows by exactly one slot per match and keeps the
                        // earlier indexes; for example, matches at 2 and 5 give [2] and then [2,
                        // 5].
                        if (pAryCount > 0)
                        {
                            int[] befAry = pAry;
                            pAry = new int[pAryCount + 1];
                            if (befAry != null)
                            {
                                // befAry.Length always equals pAryCount here, so Math.Min picks it
                                // and every earlier index is copied.
                                Array.Copy(befAry, pAry, Math.Min(pAryCount + 1, befAry.Length));
                            }

                        }
                        else
                        {
                            pAry = new int[pAryCount + 1];
                        }
                        pAry[pAryCount] = i;
                        pAryCount++;
                    }
                }

                // With no Appended or Modified destination slot, no source entry is read and 0 is
                // returned.
                if (pAryCount > 0)
                {
                    // Source entries are read in order, and the nth qualifying one (Registered,
                    // Appended or Modified, with an allowed send mode) goes into the nth matched
                    // slot. For example, slots [3, 7] and two qualifying sources write the first
                    // to index 3 and the second to index 7, returning 2.
                    foreach (DataObjectV711.Device.Address.CAbbr pData in sourceList)
                    {
                        DataObjectV711.Device.Common.CEnumDefine.EEditFlag iFlag = pData.EditFlag;

                        if (iFlag == DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered || iFlag == DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended
                            || iFlag == DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified)
                        {
                            // Qualifying source entries beyond the matched destination slots are
                            // not written.
                            if (intCounter < pAryCount && IsEnableSendMode(pData))
                            {
                                // tem is the existing destination entry, so ConvertItem fills it
                                // in place instead of creating one, and any field ConvertItem does
                                // not set keeps its earlier value.
                                CAbbrFV4 tem = Collection[pAry[intCounter]];
                                ConvertItem(pData, ref tem);
                                intCounter++;
                            }
                        }
                    }
                }
            }
            return intCounter;
        }

        /// <summary>
        /// Reads the entry's send mode through WhatIsMySendMode and accepts every mode except the
        /// three checked below; CreateCollection and MoveCollection both use this filter.
        /// </summary>
        private static bool IsEnableSendMode(DataObjectV711.Device.Address.CAbbr source)
        {
            var sendMode = source.WhatIsMySendMode();

            if ((sendMode == DataObjectV711.Device.Common.CEnumDefine.SendModeType.Ifax) ||
                (sendMode == DataObjectV711.Device.Common.CEnumDefine.SendModeType.SipFax) ||
                (sendMode == DataObjectV711.Device.Common.CEnumDefine.SendModeType.IPAddressFax))
            {
                //送信先設定がインターネットFAX、SIP-FAX、IPアドレスFAXの場合は変換対象外
                return false;
            }

            return true;
        }

        /// <summary>
        /// メソッド名：ConvertItem
        /// 機　　　能：アドレス1件を変換する
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static CAbbrFV4 ConvertItem(DataObjectV711.Device.Address.CAbbr source, ref CAbbrFV4 dest)
        {
            // When dest is null, a new entry is created and handed back through the ref as well as
            // returned; otherwise the given object is filled in place and returned.
            if (dest == null)
            {
                dest = new CAbbrFV4();
            }
            CAbbrFV4 Dest = dest;
            Dest.AbbrNo = source.AbbrNo;
            Dest.Name = source.Name;
            Dest.SearchKey = source.SearchKey;
            Dest.IsWellUse = source.IsWellUse;
            Dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            #region ReferLicence
            // ReferLicence is always replaced: only ReferPossibleLevel comes from the source,
            // while UseReferLicence is fixed to "Level" and ReferGroupNo to "0" whatever the
            // source holds.
            Dest.ReferLicence = new CReferLicence();
            Dest.ReferLicence.UseReferLicence = "Level";
            Dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            Dest.ReferLicence.ReferGroupNo = "0";
            #endregion

            #region SendConfiguration
            // Unlike ReferLicence, SendConfiguration and the nested objects below are not
            // recreated; values are written into the objects already on Dest, so each nested
            // object must exist on both Dest and source, or the assignment throws.
            CSendConfiguration SendConfiguration = Dest.SendConfiguration;

            SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            #region NotificationMode
            CNotificationMode NotificationMode = SendConfiguration.NotificationMode;
            NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            #endregion NotificationMode

            #region EmailInfo
            CEmailInfo EmailInfo = SendConfiguration.EmailInfo;
            EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            #endregion EmailInfo

            SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            #region AddressInfo
            // Settings for every send mode are copied, including the three fax modes that
            // IsEnableSendMode rejects, because ConvertItem itself does no filtering.
            CAddressInfo AddressInfo = SendConfiguration.AddressInfo;
            AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            #region FtpServerMode
            CFtpServerMode FtpServerModeInfo = AddressInfo.FtpServerMode;
            FtpServerModeInfo.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            FtpServerModeInfo.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            FtpServerModeInfo.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            FtpServerModeInfo.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            FtpServerModeInfo.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            FtpServerModeInfo.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            FtpServerModeInfo.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            FtpServerModeInfo.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            #endregion FtpServerMode

            #region SmbMode
            CSmbMode SmbModeInfo = AddressInfo.SmbMode;
            SmbModeInfo.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            SmbModeInfo.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            SmbModeInfo.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            SmbModeInfo.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            #endregion SmbMode

            #region BoxMode
            CBoxMode BoxModeinfo = AddressInfo.BoxMode;
            BoxModeinfo.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            BoxModeinfo.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            #endregion BoxMode

            #region FaxMode
            AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            #endregion FaxMode

            #region IFaxMode
            AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            #endregion IFaxMode

            #region SipFaxMode
            AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            #endregion SipFaxMode

            #region IPAddressFaxMode
            CIPAddressFaxMode IPAddressFaxModeInfo = AddressInfo.IPAddressFaxMode;
            IPAddressFaxModeInfo.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            IPAddressFaxModeInfo.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            #endregion IPAddressFaxMode

            #region WebDavMode 追加

            CWebDavMode WebDavModeInfo = AddressInfo.WebDavMode;
            WebDavModeInfo.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            WebDavModeInfo.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            WebDavModeInfo.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            WebDavModeInfo.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            WebDavModeInfo.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            WebDavModeInfo.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            WebDavModeInfo.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            #endregion WebDavMode

            AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            #region SmimeSetting
            AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            #endregion SmimeSetting
            AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            #endregion AddressInfo
            #endregion SendConfiguration

            #region FaxConfigration
            CFaxConfiguration Config = Dest.FaxConfiguration;

            #region NetworkFaxMode
            Config.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            #endregion

            #region FaxCommonMode
            CFaxCommonMode FaxCommonModeInfo = Config.FaxCommonMode;
            FaxCommonModeInfo.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            CCommLine CommLineInfo = FaxCommonModeInfo.CommLine;
            CommLineInfo.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            CommLineInfo.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            FaxCommonModeInfo.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            FaxCommonModeInfo.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            FaxCommonModeInfo.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            CInOutSide InOutSide = FaxCommonModeInfo.InOutSide;
            InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            FaxCommonModeInfo.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            FaxCommonModeInfo.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            #endregion FaxCommonMode

            #region FaxSendMode
            CFaxSendMode FaxSendModeInfo = Config.FaxSendMode;
            FaxSendModeInfo.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            FaxSendModeInfo.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            FaxSendModeInfo.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            FaxSendModeInfo.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            FaxSendModeInfo.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            #region Timer
            CTimer TimerInfo = FaxSendModeInfo.Timer;
            TimerInfo.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            #region TimeAccessValue
            CTimeAccessValue TimeAccessInfo = TimerInfo.TimeAccessValue;
            TimeAccessInfo.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            TimeAccessInfo.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            #endregion
            #endregion

            FaxSendModeInfo.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            FaxSendModeInfo.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            #endregion FaxSendMode

            #region IfaxMode
            CCapability Capability = Config.IfaxMode.Capability;
            Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            #region ResolutionCapability
            CResolutionCapability ResolutionCapability = Capability.ResolutionCapability;
            // The V711 resolution flags are strings and the V67 ones are booleans; ChengeBoolean
            // maps each one, so "True" becomes true and an empty string becomes false.
            ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            #endregion ResolutionCapability

            #region PaperCapability
            CPaperCapability PaperCapability = Capability.PaperCapability;
            PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            #endregion PaperCapability

            #region Compression
            CCompression Compression = Capability.Compression;
            Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            #endregion Compression

            #endregion IFaxMode
            #endregion FaxConfig

            // The EditFlag types of the V711 and V67 models differ, so the flag is mapped through
            // CCommon.GetEditFlag rather than copied.
            Dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

        /// <summary>
        /// メソッド名：ChengeBoolean
        /// 機　　　能：ConvertItemで呼ばれる
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        private static bool ChengeBoolean(string strParam)
        {
            // Only the empty string is handled here; any other text goes to Convert.ToBoolean,
            // which accepts "True" or "False" in any letter case with surrounding white space,
            // returns false for null and throws FormatException for anything else.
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
        /// メソッド名：Convert
        /// 機　　　能：アドレスのコレクションを変換する
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static CAbbrCollection Convert(DataObjectV711.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every source entry is kept without a send mode check, and
            // each becomes a new object built by the single-entry Convert.
            CAbbrCollection dest = new CAbbrCollection();
            foreach (DataObjectV711.Device.Address.CAbbr data in sourceList)
                dest.Add(Convert(data));
            return dest;
        }

        /// <summary>
        /// メソッド名：Convert
        /// 機　　　能：アドレス1件を変換する
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static CAbbrFV4 Convert(DataObjectV711.Device.Address.CAbbr source)
        {
            CAbbrFV4 dest = new CAbbrFV4();
            // SetDefault(true) runs before the transfer, so any value the transfer writes takes
            // precedence over the default.
            dest.SetDefault(true);
            // Transfer takes its target as a ref object, so dest is held in an object variable; if
            // Transfer assigned a new object to destObject, dest would not see it.
            object destObject = dest;
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.FieldToProp);
            // EditFlag is set after the transfer, so the mapped value replaces anything the
            // reflective copy may have written there.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
