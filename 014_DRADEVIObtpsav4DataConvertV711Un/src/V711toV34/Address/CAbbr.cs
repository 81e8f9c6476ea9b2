/*
 * Converts V711 speed-dial entries into the V34 model by one of two routes. CreateCollection and
 * MoveCollection check each entry with IsEnableSendMode and copy fields explicitly with
 * ConvertItem, which also sets fixed reference-licence values and turns text resolution flags into
 * Booleans through ChengeBoolean. The Convert overloads instead copy properties through
 * CTransferByReflection after SetDefault. All routes finish by mapping the edit flag through
 * Common.CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV34.Address
{
    /// <summary>
    /// Maps V711 speed-dial entries to the V34 model. CreateCollection and MoveCollection drop
    /// entries whose send mode is Email, Ifax or IPAddressFax. Convert keeps them.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// Builds a new collection of converted copies of the source entries that pass
        /// IsEnableSendMode, kept in source order. The result can be shorter than sourceList, and
        /// an empty source gives an empty collection.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection sourceList)
        {

            DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection destCollection = new DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection();
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr item = default(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr);
            bool result = default(bool);

            foreach (var item_ in sourceList)
            {
                // Each element is cast to the V711 CAbbr type; an element of any other type throws
                // InvalidCastException here.
                item = (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr)item_;
                result = IsEnableSendMode(item);
                if ((result == true))
                {
                    // Email、IFax 以外ならば、copy
                    DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr refNull1 = null;
                    // refNull1 is null, so ConvertItem creates a new V34 entry for each kept
                    // source entry.
                    destCollection.Add(ConvertItem(item, ref refNull1));
                }
                else
                {
                    // Email、IFax ならば、変換しない（何もしない）
                }
            }

            return destCollection;
        }


        /// <summary>
        /// Overwrites destination entries flagged Modified or Deleted, from intStartIndex onward,
        /// with converted source entries that pass IsEnableSendMode, and returns how many were
        /// written. destList is never reassigned; each written slot gets back the same object,
        /// updated.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection destList, int intStartIndex)
        {

            int i = default(int);

            // array holds the destination indexes that may be written and intCount is its length.
            // i3410 is both the next slot to fill and the count returned.
            int[] array = null;
            int intCount = 0;

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr obj69 = default(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr);
            bool bResult = default(bool);
            int i3410 = 0;

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag source69 = default(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag);
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag dest3410 = default(DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag);


                // When intStartIndex is past Count - 1, nothing is written and 0 is
                // returned. For example, with 5 entries a start of 3 scans indexes 3 and 4, and a
                // start of 4 scans index 4.
                if ((intStartIndex <= destList.Count - 1))
                {
                    //編集で処理しわけて、配列に格納する
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        // The flag is cast through Integer and matched against V711 enum members.
                        // This relies on the V34 and V711 EEditFlag values being numerically equal.
                        source69 = (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag)((int)(destList[i].EditFlag));
                        // Modified and Deleted entries are recorded as writable, in ascending
                        // index order; all other flags are skipped. With flags Registered,
                        // Modified, Appended, Deleted from index 0, array ends as [1, 3].
                        switch (source69)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // The array grows by one element per hit and stays null when
                                // nothing qualifies; the intCount check below keeps it from being
                                // read in that case.
                                System.Array.Resize(ref array, intCount + 1);
                                array[intCount] = i;
                                intCount += 1;
                                break;
                            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                System.Array.Resize(ref array, intCount + 1);
                                array[intCount] = i;
                                intCount += 1;
                            break;
                        }
                    }

                    //存在すれば処理をする
                    if ((intCount > 0))
                    {
                        // Source entries fill slots in order. With slots [1, 3] and source entries
                        // Appended with Email mode, Modified with another mode, Registered, and
                        // Deleted with another mode, the process runs as follows. The Email entry
                        // is skipped, the Modified entry goes to index 1, the Registered entry is
                        // ignored, the Deleted entry goes to index 3, and 2 is returned.
                        foreach (var obj69_ in sourceList)
                        {
                            // Stopping once every slot is filled means further qualifying source
                            // entries are not written at all.
                            if (i3410 >= intCount) break;
                            obj69 = (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr)obj69_;

                            // The same numeric match is made here, from the V711 flag to V34 enum
                            // members. Entries with any other flag take no slot.
                            dest3410 = (DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag)((int)(obj69.EditFlag));

                            switch (dest3410)
                            {

                                case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified:
                                case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted:

                                    // Email、IFax 以外ならば、copy
                                    bResult = IsEnableSendMode(obj69);
                                    // A rejected entry takes no slot. An accepted one is converted
                                    // into the slot's object through a local variable, because an
                                    // indexer cannot be passed by ref; the local is stored back
                                    // before the slot count advances.
                                    if (bResult == true)
                                    {
                                        { var refItem = destList[array[i3410]]; ConvertItem(obj69, ref refItem); destList[array[i3410]] = refItem; }
                                        i3410 += 1;
                                    }

                                    break;
                                default:
                                    //指定している項目以外は何もしない
                                break;
                            }

                        }
                    }
                }


            // The result ranges from 0 up to intCount. It is also 0 when intStartIndex is past the
            // end or no slot was flagged.
            return i3410;
        }


        /// <remarks>Email、IFax 以外ならば、true</remarks>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr source)
        {
            // The decision rests only on WhatIsMySendMode, and any mode not listed here counts as
            // enabled.
            switch (source.WhatIsMySendMode())
            {
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.SendModeType.Email:
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.SendModeType.Ifax:
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.SendModeType.IPAddressFax:
                    return false;
                    break;
                default:
                    return true;
                break;
            }
        }

        /// <summary>
        /// Copies a V711 entry field by field into dest, creating dest when it is null, and returns
        /// it; the ref parameter holds the same object. An existing dest is updated in place,
        /// except for ReferLicence, which is always replaced by a new object.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr();
            }

            // destObject is an alias for dest; both refer to the same object.
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr destObject = dest;

            // 宛先短縮番号
            destObject.AbbrNo = source.AbbrNo;
            destObject.Name = source.Name;
            destObject.SearchKey = source.SearchKey;
            destObject.IsWellUse = source.IsWellUse;
            destObject.EnableCommunicationSetting = source.EnableCommunicationSetting;
            destObject.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter.CReferLicence();
            // UseReferLicence is always "Level" and ReferGroupNo always "0", whatever the source
            // holds; only ReferPossibleLevel is taken from the source.
            destObject.ReferLicence.UseReferLicence = "Level";
            destObject.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            destObject.ReferLicence.ReferGroupNo = "0";

            // 送信設定
                destObject.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

                // 宛先設定
                    destObject.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                        destObject.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
                    destObject.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                    destObject.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
                destObject.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

                    // Settings for every send mode are copied, not just the mode named by
                    // SendMode, so the destination also keeps data for inactive modes.
                    destObject.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

                        destObject.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

                        destObject.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                        destObject.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                        destObject.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                        destObject.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                        destObject.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                        destObject.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                        destObject.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                        destObject.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

                        destObject.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                        destObject.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                        destObject.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                        destObject.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

                        destObject.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                        destObject.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
                        destObject.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

                        destObject.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

                        destObject.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

                        destObject.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                        destObject.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

                        destObject.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                        destObject.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                        destObject.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                        destObject.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                        destObject.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                        destObject.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                        destObject.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

                    destObject.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                    destObject.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

                    //SMIME証明書
                    destObject.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                    destObject.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                    destObject.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                    destObject.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                    destObject.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;



                // The nested configuration objects are written through, not created, so they must
                // already be non-null on dest.
                destObject.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

                    destObject.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
                        destObject.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                        destObject.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
                        // Only "Line3" or "Line4" sets CommLine.CommLine, to "None". For any other
                        // line the property is not written, so an existing destination keeps its
                        // earlier value. Line must not be null, because Equals is called on it.
                        if (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") ||  source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))
                        {
                            destObject.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None";
                        }
                    destObject.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                    destObject.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                    destObject.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
                        destObject.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                        destObject.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
                    destObject.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                    destObject.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

                    // The fax send options, including the timer and the TxSUB and TxPWD values,
                    // are copied one to one without checks.
                    destObject.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                    destObject.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                    destObject.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                    destObject.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                    destObject.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
                        destObject.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                            destObject.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                            destObject.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
                    destObject.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                    destObject.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

                        destObject.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

                            // The V711 resolution flags are strings and V34 expects Booleans.
                            // ChengeBoolean sets how the text maps.
                            destObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                            destObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                            destObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                            destObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                            destObject.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

                            //Resol8_15は削除

                            destObject.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                            destObject.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                            destObject.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

                            destObject.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                            destObject.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                            destObject.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                            destObject.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;




            // The edit flag is translated by name rather than assigned, because the V711 and V34
            // flag enums are separate types.
            destObject.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// An empty string gives false. Any other text goes to Convert.ToBoolean, which accepts
        /// "True" or "False" in any letter case with surrounding spaces and gives false for null.
        /// Convert.ToBoolean throws FormatException for other text, such as "1" or "Yes".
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
        /// Converts every entry through the reflection-based single-item overload, so the result
        /// has exactly one entry per source entry, and an empty source gives an empty collection.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection sourceList)
        {

            DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection destCollection = new DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection();
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr item = default(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr);

            foreach (var item_ in sourceList)
            {
                item = (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr)item_;
                destCollection.Add(Convert(item));
            }

            return destCollection;
        }

        //'<summary>
        //'<para>DataObjectV34.Device.Address.CAbbrを複製する</para>
        //'</summary>
        //'<checkpoint>
        ///【内容】：プロパティを1:1となること。
        //'</checkpoint>
        public static DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr source)
        {

            DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr destCollection = new DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr();
            // SetDefault(true) runs before the transfer, so any value the transfer writes replaces
            // the default.
            destCollection.SetDefault(true);
            object destObject = destCollection;
            // Transfer takes its target as an object by ref, but the result is read back through
            // destCollection, not destObject. The method therefore relies on that same object
            // being filled in place.
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.PropToProp);

            // EditFlag is set after the transfer, so the name-mapped value replaces whatever the
            // transfer wrote to that property.
            destCollection.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return destCollection;
        }

    }
}
