

/*
 * Converts address data from the V711 object model to V64: single entries (CAbbr), group entries
 * (CGroupAbbr) and program keys (CProgramKey). CAbbr offers two routes. CreateCollection and
 * MoveCollection filter by send mode and copy fields one by one through ConvertItem. Convert
 * instead builds a defaulted V64 entry and fills it through CTransferByReflection. CGroupAbbr and
 * CProgramKey offer only the Convert route. MoveCollection writes into existing V64 slots instead
 * of appending, and every path ends by mapping the edit flag through CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV64.Address
{
    using V64 = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address;
    using V711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
    using V64Common = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common;
    using V711Common = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV64.Common;

    /// <summary>
    /// Converts address book entries from the V711 model to the V64 model, either into a new
    /// collection or into free slots of an existing one.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// Entries whose send mode is NotRegistered are dropped, so the result can be shorter than
        /// sourceList. Each kept entry becomes a new V64 object because a null dest is passed to
        /// ConvertItem.
        /// </summary>
        public static V64.CAbbrCollection CreateCollection(V711.CAbbrCollection sourceList)
        {
            V64.CAbbrCollection retList = new V64.CAbbrCollection();

            foreach (V711.CAbbr source in sourceList)
            {
                if ((IsEnableSendMode(source)))
                {
                    DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbr refNull1 = null;
                    retList.Add(ConvertItem(source, ref refNull1));
                }
            }

            return retList;
        }

        /// <summary>
        /// Overwrites existing V64 entries from intStartIndex onward with converted V711 entries
        /// and returns how many were overwritten. The slots are set through the indexer, and
        /// destList itself is not reassigned.
        /// </summary>
        public static int MoveCollection(V711.CAbbrCollection sourceList, ref V64.CAbbrCollection destList, int intStartIndex)
        {

            int intIndex = default(int);
            // lstEnable collects the indexes of slots that may be overwritten and grows one
            // element per hit. intTotalCount is its length, and intDestIndex counts the slots
            // filled so far, which is also the result.
            int[] lstEnable = null;

            //○置き換えデータ
            int intTotalCount = 0;

            //○現在の置き換え出来たデータNo
            int intDestIndex = 0;


            // A start index past the last slot skips all work and returns 0.
            if (intStartIndex <= destList.Count - 1)
            {


                for (intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
                {
                    // Slots flagged Appended or Registered in V64 are candidates, and any other
                    // flag keeps a slot out of lstEnable.
                    switch (destList[intIndex].EditFlag)
                    {

                        case V64Common.CEnumDefine.EEditFlag.Appended:
                            // Array.Resize on a null array creates a one-element array, so the
                            // first hit needs no separate allocation.
                            System.Array.Resize(ref lstEnable, intTotalCount + 1);
                            lstEnable[intTotalCount] = intIndex;
                            intTotalCount = intTotalCount + 1;
                            break;
                        case V64Common.CEnumDefine.EEditFlag.Registered:
                            System.Array.Resize(ref lstEnable, intTotalCount + 1);
                            lstEnable[intTotalCount] = intIndex;
                            intTotalCount = intTotalCount + 1;
                        break;
                    }
                }

                // Without any candidate slot, sourceList is not read and 0 is returned.
                if (intTotalCount > 0)
                {

                    foreach (V711.CAbbr source in sourceList)
                    {
                        // This break leaves the foreach, since it sits outside the switch, so
                        // reading stops as soon as every candidate slot is filled.
                        if (intDestIndex >= intTotalCount) break;
                        switch (source.EditFlag)
                        {

                            case V711Common.CEnumDefine.EEditFlag.Appended:
                            case V711Common.CEnumDefine.EEditFlag.Modified:
                            case V711Common.CEnumDefine.EEditFlag.Registered:
                                // Entries flagged Appended, Modified or Registered whose send mode
                                // is not NotRegistered fill slots in order. For example, take
                                // slots at indexes 2 and 5 and sources A (Registered, send mode
                                // set), B (Appended, NotRegistered) and C (Modified, send mode
                                // set). A goes into slot 2, B is skipped, C goes into slot 5, and
                                // the result is 2.
                                if (IsEnableSendMode(source))
                                {
                                    //表示可能なBOXNo
                                    { var refItem = destList[lstEnable[intDestIndex]]; ConvertItem(source, ref refItem); destList[lstEnable[intDestIndex]] = refItem; }
                                    // The slot was copied to a local above because a collection
                                    // indexer cannot be passed by ref. Writing refItem back keeps
                                    // the collection in step if ConvertItem replaced a null slot
                                    // with a new object.
                                    intDestIndex = intDestIndex + 1;
                                }
                            // This break only leaves the switch, so the loop moves on to the next
                            // source entry.
                            break;
                        }
                    }

                }

            }

            return intDestIndex;

        }

        /// <summary>
        /// An entry counts as usable unless WhatIsMySendMode reports NotRegistered, and every other
        /// send mode returns true.
        /// </summary>
        private static bool IsEnableSendMode(V711.CAbbr source)
        {
            switch (source.WhatIsMySendMode())
            {
                case V711Common.CEnumDefine.SendModeType.NotRegistered:
                    return false;

                    break;
                default:
                    return true;
                break;
            }
        }

        public static V64.CAbbr ConvertItem(V711.CAbbr source, ref V64.CAbbr dest)
        {
            // A supplied dest is updated in place. A null one is replaced by a new object that the
            // ref parameter hands back to the caller.
            if ((dest == null))
            {
                dest = new V64.CAbbr();
            }

                dest.AbbrNo = source.AbbrNo;
                dest.Name = source.Name;
                dest.SearchKey = source.SearchKey;
                dest.IsWellUse = source.IsWellUse;
                dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
                // ReferLicence is always replaced and set to level-based refer with group "0".
                // Only the level is taken from the source's refer settings.
                dest.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.Parameter.CReferLicence();
                dest.ReferLicence.UseReferLicence = "Level";
                dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
                dest.ReferLicence.ReferGroupNo = "0";
                    // The remaining nested objects of dest are written into, not replaced, so they
                    // must already exist on dest. source and each nested object read from it must
                    // be non-null.
                    dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
                        dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
                        dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                        dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
                    dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
                        dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
                            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
                            dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                            dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                            dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                            dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
                            dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
                            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
                            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
                            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
                            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
                            dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
                        dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                        dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
                        dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                        dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                        dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                        dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                        dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
                    dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
                        dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
                            dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                            dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
                        dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                        dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                        dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
                            dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                            dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
                        dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                        dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
                        dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                        dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                        dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                        dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                        dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
                            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                                dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                                dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
                        dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                        dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
                    // The V711 resolution flags are strings, while the V64 ones are Booleans, so
                    // each is converted through ChengeBoolean.
                            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
                                //Boolean変換
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                                // For example, "True" or "true" gives true and "" gives false,
                                // while a value such as "1" makes ChengeBoolean throw
                                // FormatException.
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
                                dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                                dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                                dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
                // The edit flag is set last, so a MoveCollection slot ends up with the flag mapped
                // from its source entry rather than its earlier Appended or Registered flag.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// An empty string gives false. Anything else goes to Convert.ToBoolean, which accepts
        /// "True" or "False" in any case with surrounding white space, returns false for null, and
        /// throws FormatException for other text.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {

            //内容が空白場合はfasleにする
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
        /// Unlike CreateCollection, every entry is converted, including those whose send mode is
        /// NotRegistered. Each entry goes through the reflection-based overload rather than
        /// ConvertItem.
        /// </summary>
        public static V64.CAbbrCollection Convert(V711.CAbbrCollection sourceList)
        {
            V64.CAbbrCollection retList = new V64.CAbbrCollection();

            foreach (V711.CAbbr source in sourceList)
            {
                retList.Add(Convert(source));
            }

            return retList;
        }

        public static V64.CAbbr Convert(V711.CAbbr source)
        {
            V64.CAbbr dest = new V64.CAbbr();
            // Defaults are applied first, so any property the transfer does not write keeps its
            // V64 default.
            dest.SetDefault(true);

            { object refObj = dest; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }

            // dest is passed through an object local above because a ref argument must match the
            // parameter type exactly. The edit flag is assigned after the transfer, so the mapped
            // value is the one that stays.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }


    /// <summary>
    /// グループ短縮クラスです。
    /// </summary>
    public class CGroupAbbr
    {


        /// <summary>
        /// Every source group is converted in order, each into a new V64 group added to a new
        /// collection.
        /// </summary>
        public static V64.CGroupAbbrCollection Convert(V711.CGroupAbbrCollection sourceList)
        {
            V64.CGroupAbbrCollection retList = new V64.CGroupAbbrCollection();


            foreach (V711.CGroupAbbr source in sourceList)
            {
                retList.Add(Convert(source));
            }

            return retList;
        }


        public static V64.CGroupAbbr Convert(V711.CGroupAbbr source)
        {

            V64.CGroupAbbr dest = new V64.CGroupAbbr();

            // Defaults come first, and the explicit copies below then overwrite the fields they
            // name.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // AbbrNoList is replaced by a new list holding the same strings in source order, so
            // the V64 group shares no list object with the source.
            dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.Parameter.CAbbrNoList();
            foreach (string OneAbbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(OneAbbrNo);
            }

            dest.Model = source.Model;
            // Unlike CAbbr.ConvertItem, all three refer settings are copied from the source.
            // source.ReferLicence and dest.ReferLicence must both be non-null here.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }


    /// <summary>
    /// プログラムキークラスです。
    /// </summary>
    public class CProgramKey
    {

        /// <summary>
        /// Every program key is converted in order, each into a new V64 object added to a new
        /// collection.
        /// </summary>
        public static V64.CProgramKeyCollection Convert(V711.CProgramKeyCollection sourceList)
        {
            V64.CProgramKeyCollection retList = new V64.CProgramKeyCollection();

            foreach (V711.CProgramKey source in sourceList)
            {
                retList.Add(Convert(source));
            }

            return retList;
        }


        public static V64.CProgramKey Convert(V711.CProgramKey source)
        {
            V64.CProgramKey dest = new V64.CProgramKey();


            // Same pattern as CAbbr.Convert: defaults first, then the transfer in PropToProp mode
            // through an object-typed local.
            dest.SetDefault(true);

            { object refObj = dest; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }


            // The edit flag is assigned after the transfer, so the mapped value is the one that
            // stays.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }


    }

}
