/*
 * Converts V719 address book entries into V60 entries. CreateCollection and MoveCollection share
 * the member-by-member copy in ConvertItem, and both drop entries whose send mode IsEnableSendMode
 * rejects. CreateCollection builds a new list, while MoveCollection writes converted entries into
 * slots of an existing target list that are flagged Deleted or Appended. The two Convert overloads
 * take a separate route with no send-mode filter: they fill a defaulted V60 entry by reflection.
 * On every path the edit flag is mapped last through CCommon.GetEditFlag, and all methods are
 * static with no shared state.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV60.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV60.Address
{
    /// <summary>
    /// Abbrn[^
    /// </summary>
    public class CAbbr
    {

        /// <summary>
        /// AbbrNoXgðVIv·é
        /// </summary>
        /// <param name="sourceList">·³êéf[^</param>
        /// <returns>·³ê½f[^</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection 
            CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // Output follows source order with rejected entries left out, so output index i need
            // not match source index i. An empty source gives an empty list.
            DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection list = new DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection();

            // A null sourceList throws in the foreach. Each pass starts with a null dest, so
            // ConvertItem creates a new V60 entry instead of overwriting the one added on the
            // previous pass.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr item in sourceList)
            {
                // ÏXPÊªÁÄàÈ¢ê0
                DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr dest = null;

                // [hÌÝßèÉæèO·éÎÌðÏV
                if (! IsEnableSendMode(item))
                {
                    continue;
                }

                // ÏXæItemðCreate
                list.Add(ConvertItem(item, ref dest));
            }

            return list;
        }

        /// <summary>
        /// AbbrNoXgoÏ·é
        /// </summary>
        /// <param name="sourceList">ÏXäf[^</param>
        /// <param name="destList">ÏXæðÇÚ·é XgiÜÜ¦ÎDBf[^j</param>
        /// <param name="intStartIndex">oÏJnÚ </param>
        /// <returns>ÏX¬÷</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Returns how many target slots were overwritten, in two passes. First it records, in
            // ascending order, each index from intStartIndex on whose target entry is flagged
            // Deleted or Appended. Then it walks the source from index 0 and writes each usable
            // source entry into the next recorded slot, stopping when the slots or the source run
            // out. destList is edited in place and its reference is never reassigned.
            int[] oldlist = null;
            int editrec = 0;
            // convertcnt is both the number of filled slots and the position in oldlist of the
            // next slot to fill, and it is the return value.
            int convertcnt = 0;

            // IndexÈOæf[^±
            DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection dest = destList;

            // CurrentIndexªÅêÁÄàÈÂê½ÎðÆ
            if (intStartIndex <= dest.Count - 1)
            {
                // Scans from intStartIndex to the end of destList. The scan runs only when
                // intStartIndex is not past Count - 1, so a start beyond the last index changes
                // nothing and returns 0.
                for (int anItemIndex = intStartIndex; anItemIndex <= dest.Count - 1; anItemIndex++)
                {
                    // Only Deleted and Appended target entries are reusable; Registered or
                    // Modified entries in the range are left untouched.
                    if (dest[anItemIndex].EditFlag == DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted 
                        || dest[anItemIndex].EditFlag == DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended)
                    {
                        // Array.Resize on a null array creates a new one, so the first match
                        // allocates oldlist. The array then grows by one per matching slot, and
                        // editrec always equals its length.
                        Array.Resize(ref oldlist, editrec + 1);
                        oldlist[editrec] = anItemIndex;
                        editrec++;
                    }
                }
                // With no reusable slot the source is never read and 0 is returned.
                if (editrec > 0)
                {
                    // ÏXðsíØítOÌàÌð±êæèÏ·é
                    for (int anItemIndex = 0; anItemIndex <= sourceList.Count - 1 && convertcnt < editrec; anItemIndex++)
                    {
                        // ÏX±
                        switch (sourceList[anItemIndex].EditFlag)
                        {

                            // Source entries flagged Registered, Appended or Modified are
                            // candidates. Any other flag has no case, so the switch does nothing
                            // and the loop moves on without using a slot.
                            case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered: // 0
                            case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended: // 1    // ilÌêÍv
                            case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified: // 3

                                // [hÌÝßèÉæèO·éÎÌðÏV
                                if (! IsEnableSendMode(sourceList[anItemIndex]))
                                {
                                    // This continue applies to the for loop, so an entry with a
                                    // rejected send mode also uses no slot.
                                    continue;
                                }

                                // ³êéÆ©
                                DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr destItem = dest[oldlist[convertcnt]];
                                // destItem is the existing target entry, not null, so ConvertItem
                                // overwrites it in place. That includes its EditFlag, which then
                                // holds the mapped source flag instead of Deleted or Appended.
                                ConvertItem(sourceList[anItemIndex], ref destItem);

                                // Example: target Count 5 and intStartIndex 2, with flags at 2, 3
                                // and 4 of Registered, Deleted and Appended, gives oldlist [3, 4].
                                // Take a source of [Modified usable, Deleted, Registered with Smb
                                // send mode, Appended usable]. Slot 3 is filled from source 0,
                                // source 1 is skipped by flag and source 2 by send mode, slot 4 is
                                // filled from source 3, and the method returns 2.
                                convertcnt += 1;

                                break;
                        }
                    }
                }
            }

            // The result is below editrec when the source runs out first, and recorded slots left
            // unfilled keep their old content and flag.
            return convertcnt;

        }

        /// <summary>
        /// [hÌÝßèÉæèO·éÎÌðÏVAêÍtOð­ê
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
        {
            // An entry is rejected when WhatIsMySendMode reports NotRegistered or Smb, and every
            // other send mode is accepted.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();
            if (sendMode == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered
                || sendMode == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered
                || sendMode == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.Smb)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// inpAbbrf[^êÂÏ·é
        /// </summary>
        /// <param name="source">ÏXGvf[^</param>
        /// <param name="dest">ÏXæGvf[^A»Æ¢Ì¶HVAbbrf[^NX</param>
        /// <returns>ÏXG·e×³ê½Gvf[^ÌZbg</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr dest)
        {
            // With a null dest a new V60 entry is created and, because dest is by ref, also handed
            // back to the caller. A non-null dest is updated in place and returned as the same
            // object. The nested target objects read below, such as SendConfiguration, must
            // already exist, as must every nested source object, or the copy throws
            // NullReferenceException.
            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr(); }
            DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr destitem = dest;

            destitem.AbbrNo = source.AbbrNo;
            destitem.Name = source.Name;
            destitem.SearchKey = source.SearchKey;
            destitem.IsWellUse = source.IsWellUse;
            destitem.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // xg
            destitem.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CReferLicence();
            // ReferLicence was just replaced by a new object. UseReferLicence is fixed to "Level"
            // and ReferGroupNo to "0", and only ReferPossibleLevel comes from the source, so any
            // group number in the source is dropped.
            destitem.ReferLicence.UseReferLicence = "Level";
            destitem.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            // v4.2@æ²³ÖFfXgCZt¤BCÌgí³½Bl¥OnOðDefaultl"0"É½é×C³eLXg
            destitem.ReferLicence.ReferGroupNo = "0";

            // Ûv4.2Ìæ²°ÌìÆính¢µÈ¢½ß{ÒÆ«è¦
            // e¶[Ìg§Æn
            DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CSendConfiguration destsendc = destitem.SendConfiguration;
            // From here on, send and fax settings are copied member by member into nested objects
            // the target already holds, not by replacing those objects. Target members not named
            // here keep their existing values.
            destsendc.SendGroup = source.SendConfiguration.SendGroup;
             //ÊmÝè
            DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CNotificationMode destnotify = destsendc.NotificationMode;
            destnotify.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destnotify.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            // ÊîñèÊ¾èâLXg@XmbhA·WAå³
            DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CEmailInfo destemailinfo = destsendc.EmailInfo;
                destemailinfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                destemailinfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

                // Çr4.2ªß¸ß³ßÛÏÝè²ÄßÕµÙ¸
                destsendc.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // Â±ÆÍlXLXg¾©çäf[^ÍßÁ½¾¯ÌvC
            DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CAddressInfo destac = destsendc.AddressInfo;
                // Every per-mode destination block below (FTP, SMB, Box, Fax, I-fax, SIP Fax, IP
                // address fax, WebDav) is copied whatever SendMode says, so the target carries all
                // of them.
                destac.SendMode = source.SendConfiguration.AddressInfo.SendMode;

                // 1099êÉå³éü·A1099vÛõÌßVXe¶O±Äð¼B
                // instance must not be null obôNVVPvXAs§Û¸­C
                destac.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

                // FTP
                    DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CFtpServerMode destaf = destac.FtpServerMode;
                    destaf.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                    destaf.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                    destaf.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                    destaf.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                    destaf.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                    destaf.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                    destaf.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                    destaf.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

                    // SMB
                    DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CSmbMode destasmb = destac.SmbMode;
                    destasmb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                    destasmb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                    destasmb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                    destasmb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

                    // Box
                    DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CBoxMode destabox = destac.BoxMode;
                    destabox.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                    destabox.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

                    // Fax
                    destac.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

                    // I-fax
                    destac.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

                    // SIP Fax
                    destac.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

                    // IP AddressFax
                    DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CIPAddressFaxMode destaipaddr = destac.IPAddressFaxMode;
                    destaipaddr.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                    destaipaddr.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

                    // WebDav
                    DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CWebDavMode destawd = destac.WebDavMode;
                    destawd.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                    destawd.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                    destawd.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                    destawd.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                    destawd.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                    destawd.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                    destawd.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

                // PieceOfAbbr
                destac.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;

                // PieceOfGroupAbbr
                destac.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

                // TargetAddressTypeÌÝèÉæèência½³SmimeSettingÆSmimeDataZbg
                destac.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                destac.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                destac.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                destac.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                // SmimeSetting is copied member by member into the target's existing object, while
                // SmimeData is assigned in a single step.
                destac.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // FaxConfiguration
            DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CFaxConfiguration destfaxc = destitem.FaxConfiguration;
                // Ê½ÌßBCÉÍCLXÞAÁÉ·LXgKvÈ¢Æ©v€½ßÜÆß
                destfaxc.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

                // The common fax options, send options, timer and I-fax capability blocks are
                // copied the same way, each through the target's existing nested object.
                DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CFaxCommonMode destfaxcommon = destfaxc.FaxCommonMode;
                destfaxcommon.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

                DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CCommLine destcommline = destfaxcommon.CommLine;
                destcommline.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                destcommline.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

                destfaxcommon.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                destfaxcommon.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                destfaxcommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

                DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CInOutSide destinoutside = destfaxcommon.InOutSide;
                destinoutside.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                destinoutside.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

                destfaxcommon.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;

                destfaxcommon.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

                DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CFaxSendMode destfaxsend = destfaxc.FaxSendMode;

                destfaxsend.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                destfaxsend.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                destfaxsend.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                destfaxsend.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                destfaxsend.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

                DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CTimer desttimer = destfaxsend.Timer;
                    desttimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

                    DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CTimeAccessValue desttacc = desttimer.TimeAccessValue;
                    // Hour and minute are copied as they are, with no range check here.
                    desttacc.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                    desttacc.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

                destfaxsend.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                destfaxsend.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

                DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CCapability destifaxcap = destfaxc.IfaxMode.Capability;
                destifaxcap.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

                DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CResolutionCapability destrescap = destifaxcap.ResolutionCapability;
                // The resolution flags are strings in V719 and booleans in V60, so each goes
                // through ChengeBoolean. An empty or null string becomes false, and any text other
                // than true or false throws FormatException, which ends the conversion of this
                // entry.
                destrescap.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                destrescap.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                destrescap.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                destrescap.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                destrescap.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

                DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CPaperCapability destpapercap = destifaxcap.PaperCapability;
                destpapercap.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                destpapercap.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                destpapercap.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

                DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CCompression destcompcap = destifaxcap.Compression;
                destcompcap.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                destcompcap.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                destcompcap.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                destcompcap.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // EditFlag
            destitem.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // dest and destitem are the same object, so this returns the entry filled above with
            // its EditFlag set last from the mapped source flag.
            return dest;
        }

        /// <summary>
        /// stringðboolÉÏ·µÜ·D
        /// RÍ2007kÌÜÜc·æü
        /// </summary>
        /// <param name="strParam">PftHgß°èf[^sßP1ss°Ì/0sßP1s6LXgf[^§·¾p¹ÊÚÓ</param>
        /// <returns></returns>
        private static Boolean ChengeBoolean(string strParam)
        {
            // An empty string gives false. Anything else goes to Convert.ToBoolean, which accepts
            // "True" or "False" in any letter case with surrounding spaces and returns false for
            // null. Other text such as "0" or "1" throws FormatException.
            if (strParam == "")
            {//sßP1ss°÷ÂÎ·
                return false;
            }
            else
                return System.Convert.ToBoolean(strParam);            
        }

        /// <summary>
        /// list··éDCNA·éXgÕêÈ¢gpµÄàµµåëµÜ±ñB
        /// IªmaintenanceDeviceData CAbbr::Convert(os)Ædup
        /// </summary>
        /// <param name="sourceList">·ÇXg</param>
        /// <returns>·¾³ê½XgiNgð­2007 c·æüj</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every source entry is converted, with no send-mode filter
            // and through the reflection copy instead of ConvertItem. The output therefore matches
            // the source in order and count.
            DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection returnList
                = new DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr item in sourceList)
            {
                returnList.Add(Convert(item));
            }

            return returnList;
        }

        /// <summary>
        /// CAbbr·éDCNA·éXgÕêÈ¢gpµÄàµµåëµÜ±ñB
        /// </summary>
        /// <param name="source">Ûv4.4AdapterÅíÉàÁÄlÆßçÄélæB</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
        {
            // DataObjectV55§Æ¡Athis()RXgN^©çñuAª¯¶Stpg
            DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr();
            // SetDefault(true) runs before the transfer, so members the transfer does not write
            // keep the values it sets.
            dest.SetDefault(true);   // DeviceData§Æ·×Äoµî®L®É
            // Transfer takes its target by ref as object, and a ref argument must match that type
            // exactly, so the entry goes through a variable of type object; dest is what gets
            // returned.
            object oDest = dest;     // unboxA\bh³[éêÍbNxZbg
            // EditFlag is assigned after this transfer, so the mapped flag replaces any value the
            // transfer copied into it.
            CTransferByReflection.Transfer(source, ref oDest, CTransferByReflection.CopyMethod.FieldToProp);

            // EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }
}
