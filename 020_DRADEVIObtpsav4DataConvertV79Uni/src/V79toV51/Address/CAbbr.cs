/*
 * Converts V79 abbreviated-address entries into V51 entries by two routes. ConvertItem copies each
 * setting explicitly onto a new or existing destination. Convert instead builds a destination,
 * runs SetDefault(true) on it and fills it by a reflection transfer. CreateCollection builds a
 * fresh list holding only entries whose send mode passes IsEnableSendMode. MoveCollection instead
 * overwrites, in order, the Appended or Modified slots of an existing V51 list from a start index.
 * Both routes end by mapping the V79 edit flag to its V51 counterpart, so each produced entry
 * carries the source entry's edit state.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV51.Address
{
    /// <summary>
    /// 短縮データ変換クラス。
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 短縮データ取得クラスのコレクションを生成します。  
        /// </summary>
        /// <param name="sourceList">短縮データ設定クラスのコレクション。</param>
        /// <returns>短縮データ設定クラスのコレクション。</returns>
        /// <remarks>短縮データ設定クラスから短縮データ取得クラスへの変換。</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection CreateCollection(
             DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            // A new list is built on every call and the source collection is only read, so an
            // empty source yields an empty result.
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection cList =
                new DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr cSource in sourceList)
            {
                // Declared inside the loop as null so that ConvertItem allocates a separate
                // destination object for each accepted entry; if one non-null variable were reused
                // across iterations, every list slot would point at the same object.
                DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr cDest = null;

                // Entries whose send mode is NotRegistered are dropped, so the result can be
                // shorter than the source and positions in the two lists need not correspond.
                if (IsEnableSendMode(cSource))
                {
                    cList.Add(ConvertItem(cSource, ref cDest));
                }
            }

            return cList;
        }

        /// <summary>
        /// 短縮データ取得クラスのコレクションを生成します。  
        /// </summary>
        /// <param name="sourceList">短縮データ設定クラスのコレクション。</param>
        /// <param name="destList">短縮データ取得クラスのコレクション。</param>
        /// <param name="intStartIndex"> Fixed OFS2 2#06127 </param>
        /// <remarks>短縮データ設定クラスから短縮データ取得クラスへの変換。</remarks>
        public static int MoveCollection(
             DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList,
             ref DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection destList,
             int intStartIndex)
        {
            // intIndex holds the destination positions that may be overwritten and intMaxIndex
            // their count; intAddIndex counts the slots written so far and becomes the return
            // value.
            int[] intIndex = null;
            int intMaxIndex = 0;
            int intAddIndex = 0;

            // Nothing is written and 0 is returned when intStartIndex is past the last index.
            if (intStartIndex <= destList.Count - 1)
            {
                // Scans from intStartIndex to the end of destList, collecting positions whose V51
                // edit flag is Appended or Modified; other positions are left untouched. Example:
                // five entries flagged Registered, Registered, Appended, Modified, Appended with
                // intStartIndex 1 give intIndex [2, 3, 4] and intMaxIndex 3.
                for (int intSourceIndex = intStartIndex; intSourceIndex <= destList.Count - 1; intSourceIndex++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag eFlag = destList[intSourceIndex].EditFlag;

                    if (eFlag == DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended ||
                         eFlag == DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        // Grows the index array by exactly one element per hit, copying the
                        // earlier positions across so they keep their ascending order; the copying
                        // cost grows quadratically with the number of hits.
                        int[] intTmp = intIndex;
                        intIndex = new int[intMaxIndex + 1];

                        if (intTmp != null)
                            Array.Copy(intTmp, intIndex, Math.Min(intMaxIndex + 1, intTmp.Length));

                        intIndex[intMaxIndex] = intSourceIndex;
                        intMaxIndex++;
                    }
                }

                // With no writable slot the source list is not scanned at all and 0 is returned.
                if (intMaxIndex > 0)
                {
                    // Source entries are consumed in collection order and paired with the
                    // collected slots in ascending position order, so the first eligible source
                    // entry lands in the lowest collected position. In the example above, four
                    // eligible source entries would fill positions 2, 3 and 4 from the first
                    // three, and the method would return 3.
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr cSource in sourceList)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag eFlag =
                             cSource.EditFlag;

                        // Only source entries flagged Registered, Appended or Modified are
                        // candidates; an entry with any other edit flag is skipped without
                        // consuming a slot.
                        if (eFlag == DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered ||
                             eFlag == DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended ||
                             eFlag == DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified)
                        {
                            if (IsEnableSendMode(cSource) && intAddIndex < intMaxIndex)
                            {
                                // The slot is overwritten in place through ConvertItem; eligible
                                // source entries beyond intMaxIndex are not moved, as no collected
                                // slot is left for them.
                                DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr cDest = destList[intIndex[intAddIndex]];
                                // Besides the copied settings, the slot's EditFlag is replaced by
                                // the source entry's mapped flag, so its former Appended or
                                // Modified flag survives only if the mapping yields it again.
                                ConvertItem(cSource, ref cDest);
                                intAddIndex++;
                            }
                        }
                    }
                }
            }

            // The count of overwritten slots never exceeds intMaxIndex and tells the caller how
            // many source entries were placed.
            return intAddIndex;
        }


        /// <summary>
        /// Decides whether an entry is carried over by asking the source entry for its send mode:
        /// NotRegistered is rejected and every other value is accepted.
        /// </summary>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.SendModeType eSendMode
                 = source.WhatIsMySendMode();

            if (eSendMode == DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                 eSendMode == DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                 eSendMode == DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }

            return true;
        }


        /// <summary>
        /// 短縮データ取得クラスに変換します。  
        /// </summary>
        /// <param name="source">短縮データ設定クラス。</param>
        /// <param name="dest">短縮データ取得クラス。</param>
        /// <returns>短縮データ取得クラス。</returns>
        /// <remarks>短縮データ設定クラスから短縮データ取得クラスへの変換。</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr ConvertItem(
             DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source,
             ref DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr dest)
        {
            // A null dest is replaced by a newly constructed object, which the caller then sees
            // through the ref parameter; a non-null dest is updated in place, which MoveCollection
            // relies on. Unlike the object built by Convert, this new object does not go through
            // SetDefault.
            if (dest == null)
                dest = new DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr();

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is replaced by a new object on each call rather than updated, so any
            // reference-permission values the destination held are discarded; only
            // ReferPossibleLevel comes from the source, while the use mode is fixed to "Level" and
            // the group number to "0".
            dest.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";


            // The nested SendConfiguration, NotificationMode, EmailInfo and AddressInfo objects
            // are dereferenced on both sides without null checks. They must therefore already
            // exist on the destination and on every source entry, or a NullReferenceException
            // stops the conversion.
            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;


            // Settings for every destination kind are copied whatever SendMode holds: mail, FTP,
            // SMB, box, fax, Internet fax, SIP fax, IP-address fax, WebDAV and S/MIME. Kinds the
            // entry does not use still carry their source values along.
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



            // The fax configuration is copied member by member, including the timer's hour and
            // minute as separate values.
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

            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;


            // The V79 resolution flags are strings while the V51 ones are booleans, so each goes
            // through ChengeBoolean: a source value of "True" becomes true, and an empty string
            // becomes false.
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 =
                 ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);

            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 =
                 ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);

            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 =
                 ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);

            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 =
                 ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);

            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 =
                 ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            // The paper width and compression flags already share a type on both sides and are
            // assigned directly.
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 =
                 source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;

            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 =
                 source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;

            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 =
                 source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;


            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh =
                 source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;

            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr =
                 source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;

            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr =
                 source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;

            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig =
                 source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag is set last and translated by CCommon.GetEditFlag, because the V79 and
            // V51 flags are distinct enumerations.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // The returned object is also the one left in dest, so callers may use either.
            return dest;
        }
        
        /// <summary>
        /// 短縮データ取得クラスに変換時のBool値設定チェック  
        /// </summary>
        /// <param name="strParam">短縮データ設定クラスのbool値の文字列。(True or False)</param>
        /// <returns></returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string is mapped to false before conversion because Convert.ToBoolean
            // throws FormatException for it. Null also yields false through Convert.ToBoolean, and
            // any text other than true or false (ignoring case and surrounding white space) still
            // throws.
            if (strParam == "")
                return false;

            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// 短縮データ取得クラスのコレクションを生成します。  
        /// </summary>
        /// <param name="sourceList">短縮データ設定クラスのコレクション。</param>
        /// <returns>短縮データ取得クラスのコレクション。</returns>
        /// <remarks>短縮データ設定クラスから短縮データ取得クラスへの変換。</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection Convert(
             DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every source entry is converted with no send-mode filtering
            // and through the reflection path, so the result has one entry per source entry in the
            // same order.
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection cList =
                new DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr cSource in sourceList)
            {
                cList.Add(Convert(cSource));
            }

            return cList;
        }

        /// <summary>
        /// 短縮データ取得クラスに変換します。  
        /// </summary>
        /// <param name="source">短縮データ設定クラス。</param>
        /// <returns>短縮データ取得クラス。</returns>
        /// <remarks>短縮データ設定クラスから短縮データ取得クラスへの変換。</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr Convert(
             DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr();
            // SetDefault(true) runs before the transfer, so whatever it assigns remains only where
            // the transfer writes nothing.
            dest.SetDefault(true);

            // Transfer takes its target by ref as object; dest is still used afterwards, so the
            // code relies on the transfer writing into that same instance rather than replacing
            // oDest.
            System.Object oDest = dest;
            CTransferByReflection.Transfer(source, ref oDest, CTransferByReflection.CopyMethod.FieldToProp);

            // EditFlag is assigned after the transfer so that the mapped V51 flag replaces
            // whatever the transfer put there.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
