/*
 * Converts V421 address-book entries (CAbbr) into V719 ones in two styles. ConvertItem copies
 * fields by hand into a caller-supplied or newly created object, and two methods build on it.
 * CreateCollection appends converted copies of every sendable entry, while MoveCollection
 * overwrites in place the destination slots flagged Modified or Deleted. IsEnableSendMode is the
 * shared filter that drops entries whose send mode is Box or NotRegistered. The Convert overloads
 * instead copy by reflection onto a defaulted object and convert every entry without that filter.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V421toV719.Address
{
    /// <summary>
    ///     CAbbr
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        ///     アドレス帳
        /// </summary>
        /// <param name="sourceList">CAbbrCollection</param>
        /// <returns>アドレス帳</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection sourceList)
        {
            // Output order follows source order minus the filtered entries, and an empty source
            // gives an empty collection.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr sourceData in sourceList)
            {
                // Passing a null reference makes ConvertItem allocate a fresh destination for
                // every entry, so no two list items share an object.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr destData = null;
                // For example, three source entries where the second has send mode NotRegistered
                // yield a two-item list holding the first and third.
                if (CAbbr.IsEnableSendMode(sourceData))
                {
                    destList.Add(CAbbr.ConvertItem(sourceData, ref destData));
                }
            }

            return destList;
        }

        /// <summary>
        /// Writes converted source entries into existing destination slots instead of appending. It
        /// first records, from intStartIndex to the end, the indices of destination items flagged
        /// Modified or Deleted. It then walks the source in order and, for each entry flagged
        /// Registered, Appended or Modified that passes IsEnableSendMode, overwrites the next
        /// recorded slot. It returns the number of slots written. destList itself is never
        /// reassigned; only its items change.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            //--キーの検索
            int[] intKeyIndex = null;
            // intKeyCount is the number of marked slots; intCount counts slots filled so far and
            // doubles as the read position in intKeyIndex.
            int intKeyCount = 0;
            int intCount = 0;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destObj = destList;
            // A start index beyond the last element does nothing and returns zero. For example,
            // with Count 5, a start index of 5 skips the whole method.
            if (intStartIndex < destObj.Count)
            {
                // For example, with destination flags Modified, an unlisted flag, Modified,
                // Deleted and a start index of 1, the recorded indices are 2 and 3, so at most two
                // source entries are written.
                for (int i = intStartIndex; i <= destObj.Count - 1; i++)
                {
                    // Only Modified and Deleted mark a slot as reusable; items with any other edit
                    // flag are left untouched.
                    switch (destObj[i].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            // The index array grows by one per match. On the first match
                            // intKeyIndex is still null, and Array.Resize then allocates a
                            // one-element array.
                            Array.Resize(ref intKeyIndex, intKeyCount + 1);
                            intKeyIndex[intKeyCount] = i;
                            intKeyCount = intKeyCount + 1;
                            break;
                    }
                }

                // With no marked slot the source is not walked at all, and the method returns
                // zero.
                if (intKeyCount > 0)
                {
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr sourceData in sourceList)
                    {
                        // Source entries with any other edit flag are skipped before the send-mode
                        // check and do not use up a slot.
                        switch (sourceData.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified:
                                //送信属性の判定
                                if (intCount < intKeyCount && CAbbr.IsEnableSendMode(sourceData))
                                {
                                    // Once every marked slot has been used, the remaining
                                    // eligible source entries are left unwritten.
                                    DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr destCunData = destObj[intKeyIndex[intCount]];
                                    // destCunData is non-null here, so ConvertItem overwrites that
                                    // existing item in place. It also replaces the item's Modified
                                    // or Deleted flag with the one mapped from the source.
                                    CAbbr.ConvertItem(sourceData, ref destCunData);
                                    // Incrementing only after a write keeps intCount equal to the
                                    // slots filled, so the next eligible entry lands in the next
                                    // recorded index.
                                    intCount++;
                                }
                                break;
                        }
                    }
                }
            }
            // Marked slots beyond the returned count keep their previous contents and their
            // Modified or Deleted flag.
            return intCount;
        }
        /// <summary>
        /// 送信属性判定
        /// </summary>
        /// <param name="source">ソースクォータ</param>
        /// <returns>True : 送信可能なモード False : 保存先を対処しないモード</returns>
        /// <remarks></remarks>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr source)
        {
            // Every send mode other than Box and NotRegistered counts as sendable, so any mode not
            // listed in this switch passes the filter.
            DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.SendModeType mode = source.WhatIsMySendMode();
            switch (mode)
            {
                case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.SendModeType.Box:
                case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                    return false;
            }
            return true;
        }
        /// <summary>
        ///     アドレス帳
        /// </summary>
        /// <param name="source">CAbbr</param>
        /// <param name="dest">アドレス帳</param>
        /// <returns>アドレス帳</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest)
        {
            // Allocating only when dest is null lets MoveCollection reuse an existing item while
            // CreateCollection gets a fresh one. Either way, the same object is left in dest and
            // returned.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();
            }
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr destCun = dest;
            
            destCun.AbbrNo = source.AbbrNo;
            destCun.Name = source.Name;
            destCun.SearchKey = source.SearchKey;
            destCun.IsWellUse = source.IsWellUse;
            destCun.EnableCommunicationSetting = source.EnableCommunicationSetting;

            #region Reflection


            // ReferLicence is the only sub-object replaced rather than filled in. UseReferLicence
            // is always "Level" and ReferGroupNo always "0", and only ReferPossibleLevel comes
            // from the source, so whatever the destination held before is discarded.
            destCun.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CReferLicence();
            destCun.ReferLicence.UseReferLicence = "Level";
            destCun.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            destCun.ReferLicence.ReferGroupNo = "0";

            // From here on, the destination's existing nested objects are written field by field.
            // SendConfiguration and every sub-object below it must therefore already be non-null
            // on dest, and the matching ones on source too.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CSendConfiguration destSC = destCun.SendConfiguration;
            destSC.SendGroup = source.SendConfiguration.SendGroup;
            
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CNotificationMode destSCNotificationMode = destSC.NotificationMode;
            destSCNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destSCNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CEmailInfo destSCEmailInfo = destSC.EmailInfo;
            destSCEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destSCEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            destSC.TargetAddressType = source.SendConfiguration.TargetAddressType;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CAddressInfo destSCAddressInfo = destSC.AddressInfo;
            // Settings for every address type (FTP, SMB, box, fax, Internet fax, IP fax, WebDAV,
            // S/MIME) are copied regardless of the SendMode or TargetAddressType values just
            // assigned.
            destSCAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            destSCAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;


            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFtpServerMode destSCAFtpServerMode = destSCAddressInfo.FtpServerMode;
            destSCAFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destSCAFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destSCAFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destSCAFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destSCAFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destSCAFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destSCAFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destSCAFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CSmbMode destSCAddressInfoSmb = destSCAddressInfo.SmbMode;
            destSCAddressInfoSmb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSCAddressInfoSmb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSCAddressInfoSmb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSCAddressInfoSmb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CBoxMode destSCAddressInfoBox = destSCAddressInfo.BoxMode;
            destSCAddressInfoBox.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destSCAddressInfoBox.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            destSCAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            destSCAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            destSCAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CIPAddressFaxMode destSCAIPAddressFaxMode = destSCAddressInfo.IPAddressFaxMode;
            destSCAIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destSCAIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CWebDavMode destSCAWebDavMode = destSCAddressInfo.WebDavMode;
            destSCAWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destSCAWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destSCAWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destSCAWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destSCAWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destSCAWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destSCAWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            destSCAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            destSCAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            destSCAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destSCAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destSCAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destSCAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            destSCAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            #endregion

            // Fax settings are likewise written into the destination's existing FaxConfiguration
            // tree, so its sub-objects must already exist.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFaxConfiguration destFaxConf = destCun.FaxConfiguration;

            destFaxConf.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFaxCommonMode destFaxConfFaxCommonMode = destFaxConf.FaxCommonMode;
            destFaxConfFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CCommLine destFaxConfFaxCommonModeCommLine = destFaxConfFaxCommonMode.CommLine;
            destFaxConfFaxCommonModeCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destFaxConfFaxCommonModeCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            destFaxConfFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destFaxConfFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destFaxConfFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            // The ECM flag is adjusted after copying, so ECM may stay off only while the V.34
            // modem flag is true. For example, IsV34ModemOFF false with IsEcmOFF true ends with
            // IsEcmOFF false, while both true are kept.
            if (!(destFaxConfFaxCommonMode.IsV34ModemOFF == true) && 
                destFaxConfFaxCommonMode.IsEcmOFF == true)
            {
                destFaxConfFaxCommonMode.IsEcmOFF = false;
            }

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CInOutSide destFaxConfFaxCommonModeInOutSide = destFaxConfFaxCommonMode.InOutSide;
            destFaxConfFaxCommonModeInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destFaxConfFaxCommonModeInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            destFaxConfFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            destFaxConfFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFaxSendMode destFaxConfFaxSendMode = destFaxConf.FaxSendMode;
            destFaxConfFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destFaxConfFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destFaxConfFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destFaxConfFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destFaxConfFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CTimer destFaxConfFaxSendModeTimer = destFaxConfFaxSendMode.Timer;
            destFaxConfFaxSendModeTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CTimeAccessValue destFaxConfFaxSendModeTimerTime = destFaxConfFaxSendModeTimer.TimeAccessValue;
            // Hour and Minute are copied as they stand, with no range check. Because IsEnable is
            // copied separately, a time is carried over even when the timer is disabled.
            destFaxConfFaxSendModeTimerTime.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destFaxConfFaxSendModeTimerTime.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            destFaxConfFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destFaxConfFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CCapability destFaxConfIfaxCapability =
                destFaxConf.IfaxMode.Capability;
            // The Internet fax capability block follows: resolution flags, paper widths and
            // compression types.
            destFaxConfIfaxCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CResolutionCapability destFaxConfIfaxCapabilityResol = destFaxConfIfaxCapability.ResolutionCapability;
            // Unlike the bool fields around them, the source resolution flags are strings and are
            // turned into bools by ChengeBoolean. An empty string reads as false, and text that is
            // not a bool literal throws.
            destFaxConfIfaxCapabilityResol.IsResol200_100 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destFaxConfIfaxCapabilityResol.IsResol200_200 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destFaxConfIfaxCapabilityResol.IsResol300_300 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destFaxConfIfaxCapabilityResol.IsResol400_400 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destFaxConfIfaxCapabilityResol.IsResol600_600 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CPaperCapability destFaxConfIfaxCapabilityPaper = destFaxConfIfaxCapability.PaperCapability;
            destFaxConfIfaxCapabilityPaper.IsFaxOriginalWidth1 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destFaxConfIfaxCapabilityPaper.IsFaxOriginalWidth2 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destFaxConfIfaxCapabilityPaper.IsFaxOriginalWidth3 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CCompression destFaxConfIfaxCapabilityComp = destFaxConfIfaxCapability.Compression;
            destFaxConfIfaxCapabilityComp.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destFaxConfIfaxCapabilityComp.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destFaxConfIfaxCapabilityComp.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destFaxConfIfaxCapabilityComp.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag is set last through CCommon.GetEditFlag, which turns the V421 enum
            // value into the V719 one.
            destCun.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V421toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            // dest and destCun are the same object, so returning dest returns the filled item.
            return dest;
        }

        /// <summary>
        ///     文字列から変換。設定されていない場合はFALSEで返却
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        private static bool ChengeBoolean(string strParam)
        {
            // Only the empty string is special-cased. Other text goes to Convert.ToBoolean, which
            // accepts "True" or "False" in any letter case and throws FormatException for anything
            // else, such as "1".
            if (strParam == "")
            {
                return false;
            }

            return System.Convert.ToBoolean(strParam);
        }


        /// <summary>
        ///     アドレス帳
        /// </summary>
        /// <param name="sourceList">アドレス帳(V4.2)</param>
        /// <returns>アドレス帳(v719)</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection Convert(
            DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this overload converts every entry with no send-mode filter
            // and uses reflection instead of ConvertItem.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr sourceData in sourceList)
            {
                destList.Add(Convert(sourceData));
            }

            return destList;
        }

        /// <summary>
        ///     アドレス帳
        /// </summary>
        /// <param name="source">アドレス帳(V4.2)</param>
        /// <returns>アドレス帳(v719)</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr Convert(
            DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();
            // Defaults are set first, so fields the reflection copy does not reach still hold
            // defined values.
            dest.SetDefault(true);

            // Transfer takes its target as a ref object, hence the object-typed local. dest is
            // still used afterwards, so only changes made to this same instance reach the result;
            // a different object stored in temp would be ignored.
            object temp = dest;
            CTransferByReflection.Transfer(source, ref temp, CTransferByReflection.CopyMethod.PropToField);

            // EditFlag is set after the reflection copy, so the mapped V719 value overwrites
            // whatever the copy left there.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V421toV719.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
