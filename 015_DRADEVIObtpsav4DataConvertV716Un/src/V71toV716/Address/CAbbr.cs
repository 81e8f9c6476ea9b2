// Written from the V71toV79 copy of this class in DataConvertV79 (020), read as V7.16.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V71toV716.Address
{
    /// <summary>
    /// u{X[Þ¬NXÌÀ½
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// Abbr´ðbV716Abbr\¢
        /// </summary>
        /// <param name="sourceList">Abbr¬(V40)</param>
        /// <returns>bV716Abbr\¢</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbrCollection CreateCollection(DataObjectV71.Device.Address.CAbbrCollection sourceList)
        {
            // Builds a new V716 collection in source order and converts only the entries that
            // IsEnableSendMode accepts. Entries whose send mode is None are dropped, so the result
            // can be shorter than sourceList, and an empty source gives an empty collection.
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr src in sourceList)
            {
                // dest is reset to null on every pass so that ConvertItem allocates a fresh
                // object. If dest were declared once outside the loop, every entry from the second
                // one on would overwrite that same instance, and the collection would hold one
                // object many times.
                DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr dest = null;
                //M[h¿²¯C_ÅÈ¯êÎÇÁ·é
                if (IsEnableSendMode(src) == true) { destList.Add(ConvertItem(src, ref dest)); }
            }
            return destList;
        }


        /// <summary>
        /// TM[h¿²¯C_zftHgÉbV716Abbr\¢
        /// </summary>
        /// <param name="sourceList">Abbr¬(V40)</param>
        /// <param name="destList">bV716Abbr\¢</param>
        /// <param name="intStartIndex">Xetzð</param>
        /// <returns>[SBð³í{Abbrª0ÌêÍAJEggÌûªEæ^Ý¤³}Ì½ßê©\ð ]</returns>
        public static int MoveCollection(DataObjectV71.Device.Address.CAbbrCollection sourceList, ref DataObjectV716.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Fills existing destList slots instead of appending new ones. The first pass records,
            // in ascending order, the indices from intStartIndex onward whose EditFlag is Appended
            // or Modified. The second pass walks sourceList and writes each eligible entry over
            // the next recorded slot. Example: destList flags [Registered, Registered, Registered,
            // Appended, Modified] with intStartIndex 2 record slots 3 and 4. Source entries A
            // (Registered), B (another flag), C (Deleted) and D (Modified), none with send mode
            // None, then put A into slot 3, skip B, put C into slot 4, stop at D, and return 2.
            int[] intDataEditFlagIndex = null;
            int intDataEditFlagCount = 0;
            int intIndex = 0;
            
        
            //XetzIC_XesÈºÈçÎ¤·
            if(intStartIndex <= (destList.Count - 1))
            {
                //±±ç§±±ÜÅEæ(Ý)ÉÁü
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    if (destList[i].EditFlag == DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Appended ||
                        destList[i].EditFlag == DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        //zñÌgp
                        int[] arr = intDataEditFlagIndex;
                        // The index array grows by one element per match, and the earlier contents
                        // are copied across. arr.Length always equals intDataEditFlagCount at this
                        // point, so Math.Min copies every earlier index.
                        intDataEditFlagIndex = new int[intDataEditFlagCount + 1];
                        //geptOÌzñÌÌe RsB
                        if (arr != null) { Array.Copy(arr, intDataEditFlagIndex, Math.Min(intDataEditFlagCount + 1, arr.Length)); }
                        // Indices are stored in the order they are found, which is also the order
                        // in which the slots are filled below.
                        intDataEditFlagIndex[intDataEditFlagCount] = i;
                        intDataEditFlagCount++;
                    }
                }
                //±±ÜÅEæ(Ý)ÉÁüv


                if(intDataEditFlagCount > 0)
                {
                    // In this second pass, source entries are paired with slots purely by their
                    // position in the list, not by AbbrNo or any other key.
                    foreach(DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr src in sourceList)
                    {
                        // Stops as soon as every recorded slot has been written, so the remaining
                        // source entries are not read.
                        if (intIndex >= intDataEditFlagCount) break;
                        // Only source entries flagged Registered, Modified or Deleted qualify. Any
                        // other flag skips the entry without using up a slot, and an entry whose
                        // send mode is None is skipped in the same way.
                        switch(src.EditFlag)
                        {
                            case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                //M[h¿²¯C_ÅÈ¯êÎÇÁ·é
                                if (IsEnableSendMode(src) == true) 
                                { 
                                    // Kept source entries beyond the candidate slots are not
                                    // written.
                                    DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr dest = destList[intDataEditFlagIndex[intIndex]];
                                    // dest is the object already held in the slot and is non-null,
                                    // so ConvertItem overwrites its fields in place and its return
                                    // value can be ignored. Afterwards the slot's EditFlag holds
                                    // the mapped source flag instead of Appended or Modified.
                                    ConvertItem(src, ref dest);
                                    // Counts only the entries actually written, so the returned
                                    // value equals the number of slots filled.
                                    intIndex++;
                                }
                                break;
                        }
                    }
                }
            }
            // Returns the number of source entries written into slots. It is 0 when intStartIndex
            // is past destList.Count - 1 or when no slot is flagged Add or Overwrite.
            return intIndex;
        }



        /// <summary>
        /// lCeBufãÌM[h¿²M¢é©Ç¤©
        /// </summary>
        /// <param name="source">lCeBuãÌR[h</param>
        /// <returns>T^UÅÔ·</returns>
        private static bool IsEnableSendMode(DataObjectV71.Device.Address.CAbbr source)
        {
            //lCÊpÜãR[hÈç True
            //O[vR[hÈç True
            //SIsÈç Fales 
            DataObjectV71.Device.Common.CEnumDefine.SendModeType Temp = source.WhatIsMySendMode();
            // Only SendModeType.None returns false. NotRegistered returns true, and every value
            // without its own case also returns true through default.
            switch (Temp)
            {
                default:
                    return true;
                case DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                    return true;
                case DataObjectV71.Device.Common.CEnumDefine.SendModeType.None:
                    return false;
            }

        }


        /// <summary>
        /// ×Ì¤ð·é
        /// </summary>
        /// <param name="source">lCû</param>
        /// <param name="dest">nû</param>
        /// <returns>obÎÛæû</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr dest)
        {
            // Creates the target when the caller passes null. Because dest is passed by ref, the
            // caller's variable then holds the new object, which is also the return value.
            if(dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr();
            }
            // tmp refers to the same object as dest, so every write below changes the caller's
            // object.
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr tmp = dest;
			// The top-level scalar members are copied straight across with no conversion.
			tmp.AbbrNo = source.AbbrNo;
			tmp.Name = source.Name;
			tmp.SearchKey = source.SearchKey;
			tmp.IsWellUse = source.IsWellUse;
            tmp.EnableCommunicationSetting = source.EnableCommunicationSetting;

            #region [ReferLicence]
            //[ReferLicence]
            tmp.ReferLicence = new DataObjectV716.Device.Address.Parameter.CReferLicence();
            tmp.ReferLicence.UseReferLicence = "Level";//WhatIsMyã¢½æª
            tmp.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            tmp.ReferLicence.ReferGroupNo = "0";
            #endregion

            #region [SendConfiguration]
            //[SendConfiguration]
            DataObjectV71.Device.Address.Parameter.CSendConfiguration sc_source = source.SendConfiguration;
            // From here on, the nested parameter objects are read from both source and dest rather
            // than created, so each one must already exist on both sides; a null anywhere in a
            // chain makes the next member access throw NullReferenceException. Only the members
            // named below are written. Anything else on the target's nested objects keeps its old
            // value, which matters when MoveCollection passes in a slot that already holds data.
            DataObjectV716.Device.Address.Parameter.CSendConfiguration sc_dest = tmp.SendConfiguration;
                sc_dest.SendGroup = sc_source.SendGroup;

                #region [SendConfiguration.NotificationMode]
                //[SendConfiguration.NotificationMode]

		        DataObjectV71.Device.Address.Parameter.CNotificationMode nm_source = sc_source.NotificationMode;
		        DataObjectV716.Device.Address.Parameter.CNotificationMode nm_dest = sc_dest.NotificationMode;
                    nm_dest.IsNotification = nm_source.IsNotification;
                    // Of the notification e-mail settings, only ToInfo is carried over.
                    nm_dest.EmailMode.ToInfo = nm_source.EmailMode.ToInfo;
                #endregion

                #region [SendConfiguration.EmailInfo]
                // [SendConfiguration.EmailInfo]
                DataObjectV71.Device.Address.Parameter.CEmailInfo ei_source = sc_source.EmailInfo;
                DataObjectV716.Device.Address.Parameter.CEmailInfo ei_dest = sc_dest.EmailInfo;
                    ei_dest.SubjectNo = ei_source.SubjectNo;
                    ei_dest.ContentsNo = ei_source.ContentsNo;
                #endregion
    
                // TargetAddressType is copied at the SendConfiguration level, between the e-mail
                // and address sub-objects.
                sc_dest.TargetAddressType = sc_source.TargetAddressType;

                #region [SendConfiguration.AddressInfo]
                //[SendConfiguration.AddressInfo]
            
                DataObjectV71.Device.Address.Parameter.CAddressInfo ai_source = sc_source.AddressInfo;
                DataObjectV716.Device.Address.Parameter.CAddressInfo ai_dest = sc_dest.AddressInfo;

                ai_dest.SendMode = ai_source.SendMode;

            
                // As with the notification settings, the address e-mail settings copy only ToInfo.
                ai_dest.EmailMode.ToInfo = ai_source.EmailMode.ToInfo;
            

                #region [AddressInfo.FtpServerMode]
                // [AddressInfo.FtpServerMode]
                    DataObjectV71.Device.Address.Parameter.CFtpServerMode fsm_source = ai_source.FtpServerMode;
                    DataObjectV716.Device.Address.Parameter.CFtpServerMode fsm_dest = ai_dest.FtpServerMode;
                        // All eight FTP server members are copied one by one onto the target's
                        // existing FtpServerMode object.
                        fsm_dest.User = fsm_source.User;
                        fsm_dest.Password = fsm_source.Password;
                        fsm_dest.Folder = fsm_source.Folder;
                        fsm_dest.Address = fsm_source.Address;
                        fsm_dest.PortNo = fsm_source.PortNo;
                        fsm_dest.IsProxy = fsm_source.IsProxy;
                        fsm_dest.IsAnonymous = fsm_source.IsAnonymous;
                        fsm_dest.IsPassive = fsm_source.IsPassive;
                #endregion
            
                #region [AddressInfo.SmbMode]
                //[AddressInfo.SmbMode]
                    DataObjectV71.Device.Address.Parameter.CSmbMode smb_source = ai_source.SmbMode;
                    DataObjectV716.Device.Address.Parameter.CSmbMode smb_dest = ai_dest.SmbMode;
                        // The four SMB members are copied onto the existing SmbMode object.
                        smb_dest.Host = smb_source.Host;
                        smb_dest.User = smb_source.User;
                        smb_dest.Password = smb_source.Password;
                        smb_dest.Folder = smb_source.Folder;
                #endregion
            
                #region [AddressInfo.BoxMode]
                //[AddressInfo.BoxMode]
                    DataObjectV71.Device.Address.Parameter.CBoxMode bm_source = ai_source.BoxMode;
                    DataObjectV716.Device.Address.Parameter.CBoxMode bm_dest = ai_dest.BoxMode;
                        bm_dest.Name = bm_source.Name;
                        bm_dest.BoxID = bm_source.BoxID;
                #endregion
            
                #region [AddressInfo.FaxMode]
                //[AddressInfo.FaxMode]
                    // i IEõ ¦ÏWf[VÅÍ¢ÄÈ¢lCÅlðÄµ¢é¢A
                // MZUÛíHèÍoÄ¢È¢ÌÅI
                DataObjectV71.Device.Address.Parameter.CFaxMode fm_source = ai_source.FaxMode;
                DataObjectV716.Device.Address.Parameter.CFaxMode fm_dest = ai_dest.FaxMode;
                    // Only the phone number is copied for the fax address.
                    fm_dest.PhoneNumber = fm_source.PhoneNumber;
                #endregion
            
                #region [AddressInfo.IfaxMode]
                //[AddressInfo.IfaxMode]
                    // i IEõ ¦ÏWf[VÅÍ¢ÄÈ¢lCÅlðÄµ¢é¢A
                // MZUÛíHèÍoÄ¢È¢ÌÅI
                DataObjectV71.Device.Address.Parameter.CIfaxMode im_source = ai_source.IfaxMode;
                DataObjectV716.Device.Address.Parameter.CIfaxMode im_dest = ai_dest.IfaxMode;
                    im_dest.ToInfo = im_source.ToInfo;
                #endregion
            
                #region [AddressInfo.SipFaxMode]
                //[AddressInfo.SipFaxMode]
                // i IEõ ¦ÏWf[VÅÍ¢ÄÈ¢lCÅlðÄµ¢é¢A
                // MZUÛíHèÍoÄ¢È¢ÌÅI
                DataObjectV71.Device.Address.Parameter.CSipFaxMode sfm_source = ai_source.SipFaxMode;
                DataObjectV716.Device.Address.Parameter.CSipFaxMode sfm_dest = ai_dest.SipFaxMode;
                    // The SIP fax address likewise copies only its phone number.
                    sfm_dest.PhoneNumber = sfm_source.PhoneNumber;
                #endregion
            
                #region [AddressInfo.IPAddressFaxMode]
                //[AddressInfo.IPAddressFaxMode]
                DataObjectV71.Device.Address.Parameter.CIPAddressFaxMode ifm_source = ai_source.IPAddressFaxMode;
                DataObjectV716.Device.Address.Parameter.CIPAddressFaxMode ifm_dest = ai_dest.IPAddressFaxMode;
                    // The IP-address fax target copies the host and port with no validation.
                    ifm_dest.Host = ifm_source.Host;
                    ifm_dest.PortNo = ifm_source.PortNo;
                #endregion
            
                #region [AddressInfo.WebDavMode]
                //[AddressInfo.WebDavMode]
                    DataObjectV71.Device.Address.Parameter.CWebDavMode wdm_source = ai_source.WebDavMode;
                    DataObjectV716.Device.Address.Parameter.CWebDavMode wdm_dest = ai_dest.WebDavMode;
                        // All seven WebDAV members are copied one by one.
                        wdm_dest.Address = wdm_source.Address;
                        wdm_dest.Folder = wdm_source.Folder;
                        wdm_dest.IsProxy = wdm_source.IsProxy;
                        wdm_dest.IsSsl = wdm_source.IsSsl;
                        wdm_dest.Password = wdm_source.Password;
                        wdm_dest.PortNo = wdm_source.PortNo;
                        wdm_dest.User = wdm_source.User;
                #endregion

                // AddressInfo carries its own AbbrNo and GroupAbbrNo, which are copied separately
                // from the top-level AbbrNo above.
                ai_dest.AbbrNo = ai_source.AbbrNo;
                ai_dest.GroupAbbrNo = ai_source.GroupAbbrNo;

                #region [SmimeSetting]
                //[SmimeSetting]
                    DataObjectV71.Device.Address.Parameter.CSMimeSetting smim_source = ai_source.SmimeSetting;
                    DataObjectV716.Device.Address.Parameter.CSMimeSetting smim_dest = ai_dest.SmimeSetting;
                        smim_dest.AddressNo = smim_source.AddressNo;
                        smim_dest.AddressType = smim_source.AddressType;
                        smim_dest.CertSize = smim_source.CertSize;
                        smim_dest.CertData = smim_source.CertData;
                        // SmimeData is a member of AddressInfo, not of SmimeSetting, even though
                        // it is set inside this region.
                        ai_dest.SmimeData = ai_source.SmimeData;
                #endregion
                #endregion

                #region [FaxConfiguration]
                //[FaxConfiguration]
            
                                        
                    #region [FaxConfiguration.NetworkFaxMode]
                    //[FaxConfiguration.NetworkFaxMode]
                    DataObjectV716.Device.Address.Parameter.CFaxConfiguration fc_dest = tmp.FaxConfiguration;
                    // fc_dest refers to tmp.FaxConfiguration, which is the same object the next
                    // line writes through directly.
                    DataObjectV71.Device.Address.Parameter.CFaxConfiguration fc_source = source.FaxConfiguration;
                    tmp.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
                    #endregion

                    #region [FaxConfiguration.FaxCommonMode]
                    //[FaxConfiguration.FaxCommonMode]
                    DataObjectV71.Device.Address.Parameter.CFaxCommonMode fcm_source = fc_source.FaxCommonMode;
                    DataObjectV716.Device.Address.Parameter.CFaxCommonMode fcm_dest = fc_dest.FaxCommonMode;
                        // The fax common settings are copied member by member through the nested
                        // CommLine and InOutSide objects below.
                        fcm_dest.FaxCapability = fcm_source.FaxCapability;
          
                        #region [FaxConfiguration.FaxCommonMode.CommLine]
                        //[FaxConfiguration.FaxCommonMode.CommLine]
                        DataObjectV71.Device.Address.Parameter.CCommLine cl_source = fcm_source.CommLine;
                        DataObjectV716.Device.Address.Parameter.CCommLine cl_dest = fcm_dest.CommLine;
                    
                            cl_dest.IsAutoInfo = cl_source.IsAutoInfo;
                            cl_dest.Line = cl_source.Line;
                         #endregion
                    
                         fcm_dest.IsOverseas = fcm_source.IsOverseas;
                         fcm_dest.IsEcmOFF = fcm_source.IsEcmOFF;
                         fcm_dest.IsV34ModemOFF = fcm_source.IsV34ModemOFF;

                        #region [FaxConfiguration.FaxCommonMode.InOutSide]
                        //[FaxConfiguration.FaxCommonMode.InOutSide]
                        DataObjectV71.Device.Address.Parameter.CInOutSide ios_source = fcm_source.InOutSide;
                        DataObjectV716.Device.Address.Parameter.CInOutSide ios_dest = fcm_dest.InOutSide;
                            ios_dest.Enable = ios_source.Enable;
                            ios_dest.Side = ios_source.Side;
                    
                         #endregion
                    
                         // NumberOfOriginal and IsCheck finish the FaxCommonMode copy.
                         fcm_dest.NumberOfOriginal = fcm_source.NumberOfOriginal;
                         fcm_dest.IsCheck = fcm_source.IsCheck;
                    #endregion

                    #region [FaxConfiguration.FaxSendMode]
                    //[FaxConfiguration.FaxSendMode]
                    DataObjectV716.Device.Address.Parameter.CFaxSendMode fsendm_dest = fc_dest.FaxSendMode;
                    DataObjectV71.Device.Address.Parameter.CFaxSendMode fsendm_source = fc_source.FaxSendMode;
                        // The five fax send flags and the ID-send value are copied unchanged.
                        fsendm_dest.IsQuickSend = fsendm_source.IsQuickSend;
                        fsendm_dest.IsPasswordSend = fsendm_source.IsPasswordSend;
                        fsendm_dest.IsPollingSend = fsendm_source.IsPollingSend;
                        fsendm_dest.IsFCode = fsendm_source.IsFCode;
                        fsendm_dest.IdSend = fsendm_source.IdSend;

                        #region [FaxConfiguration.FaxSendMode.Timer]
                        //[FaxConfiguration.FaxSendMode.Timer]
                        DataObjectV71.Device.Address.Parameter.CTimer timer_source = fsendm_source.Timer;
                        DataObjectV716.Device.Address.Parameter.CTimer timer_dest = fsendm_dest.Timer;
                            timer_dest.IsEnable = timer_source.IsEnable;

                            #region [FaxConfiguration.FaxSendMode.Timer.TimeAccessValue]
                            //[FaxConfiguration.FaxSendMode.Timer.TimeAccessValue]
                            DataObjectV71.Device.Address.Parameter.CTimeAccessValue tav_source = timer_source.TimeAccessValue;
                            DataObjectV716.Device.Address.Parameter.CTimeAccessValue tav_dest = timer_dest.TimeAccessValue;
                                // Hour and Minute are copied with no range check, so out-of-range
                                // source values reach the V716 timer as they are.
                                tav_dest.Hour = tav_source.Hour;
                                tav_dest.Minute = tav_source.Minute;
                            #endregion
                         #endregion
                     
                        // The sub-address and its password are the last members copied for
                        // FaxSendMode.
                        fsendm_dest.TxSUB = fsendm_source.TxSUB;
                        fsendm_dest.TxPWD = fsendm_source.TxPWD;
                    #endregion

                    #region [FaxConfiguration.IfaxMode]
                    //[FaxConfiguration.IfaxMode]
                    DataObjectV71.Device.Address.Parameter.CIfaxCapability ifc_source = fc_source.IfaxMode;
                    DataObjectV716.Device.Address.Parameter.CIfaxCapability ifc_dest = fc_dest.IfaxMode;

                        #region [FaxConfiguration.IfaxMode.Capability]
                        //[FaxConfiguration.IfaxMode.Capability]
                        DataObjectV71.Device.Address.Parameter.CCapability c_source = ifc_source.Capability;
                        DataObjectV716.Device.Address.Parameter.CCapability c_dest = ifc_dest.Capability;
                            // IfaxCapability is copied as it is, while the resolution flags below
                            // need a type change.
                            c_dest.IfaxCapability = c_source.IfaxCapability;
                    
                            #region [FaxConfiguration.IfaxMode.Capability.ResolutionCapability]
                            //[FaxConfiguration.IfaxMode.Capability.ResolutionCapability]
                            DataObjectV71.Device.Address.Parameter.CResolutionCapability rc_source = c_source.ResolutionCapability;
                            DataObjectV716.Device.Address.Parameter.CResolutionCapability rc_dest = c_dest.ResolutionCapability;
                                // The V71 resolution flags are strings and the V716 ones are
                                // booleans, so each passes through ChengeBoolean. A value that is
                                // neither empty nor a boolean word throws FormatException and
                                // aborts the whole item conversion.
                                rc_dest.IsResol200_100 = ChengeBoolean(rc_source.Resol200_100);
                                rc_dest.IsResol200_200 = ChengeBoolean(rc_source.Resol200_200);
                                rc_dest.IsResol300_300 = ChengeBoolean(rc_source.Resol300_300);
                                rc_dest.IsResol400_400 = ChengeBoolean(rc_source.Resol400_400);
                                rc_dest.IsResol600_600 = ChengeBoolean(rc_source.Resol600_600);                             
                             #endregion
                             #region [FaxConfiguration.IfaxMode.Capability.PaperCapability]
                             //[FaxConfiguration.IfaxMode.Capability.PaperCapability]
                             DataObjectV71.Device.Address.Parameter.CPaperCapability pc_source = c_source.PaperCapability;
                             DataObjectV716.Device.Address.Parameter.CPaperCapability pc_dest = c_dest.PaperCapability;
                                // The three paper-width flags are already booleans on both sides
                                // and are copied directly.
                                pc_dest.IsFaxOriginalWidth1 = pc_source.IsFaxOriginalWidth1;
                                pc_dest.IsFaxOriginalWidth2 = pc_source.IsFaxOriginalWidth2;
                                pc_dest.IsFaxOriginalWidth3 = pc_source.IsFaxOriginalWidth3;
                            #endregion
                        
                            #region [FaxConfiguration.IfaxMode.Capability.Compression]
                            //[FaxConfiguration.IfaxMode.Capability.Compression]
                            DataObjectV71.Device.Address.Parameter.CCompression com_source = c_source.Compression;
                            DataObjectV716.Device.Address.Parameter.CCompression com_dest = c_dest.Compression;
                                // The four compression flags are copied directly.
                                com_dest.IsMh = com_source.IsMh;
                                com_dest.IsMr = com_source.IsMr;
                                com_dest.IsMmr = com_source.IsMmr;
                                com_dest.IsJbig = com_source.IsJbig;
                            #endregion
                         #endregion
                     #endregion
                     #endregion
                     #endregion

            // EditFlag is set last, using GetEditFlag from the V71toV716 CCommon class rather than
            // the V716toV54 one.
            tmp.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V71toV716.Common.CCommon.GetEditFlag(source.EditFlag);
			return tmp;
		}

        /// <summary>
        /// stOtO
        /// </summary>
        /// <param name="strParam">PstOt[XÌÝè</param>
        /// <returns>]lXÌÝè</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string is mapped to false before parsing, because Convert.ToBoolean throws
            // FormatException for "". For other inputs, "True" or "false" in any letter case, with
            // surrounding white space, parse normally; null returns false; "1" or "yes" throws
            // FormatException.
            if (strParam == "") { return false; }
            return System.Convert.ToBoolean(strParam);
        }


        /// <summary>
        /// {lÅÏ Ò
		/// </summary>
        ///<remarks>
		/// 2007/07/07
		///</remarks>
		/// <param name="sourceList">WÌÝè¬</param>
        /// <returns>ÏÜèÁ½CAbbrÌÝè¬</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbrCollection Convert(DataObjectV71.Device.Address.CAbbrCollection sourceList)
		{
			// Unlike CreateCollection, this converts every source entry with no send-mode
			// filtering, so the result always has the same count and order as sourceList.
			DataObjectV716.Device.Address.CAbbrCollection s_DestList = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbrCollection();
			foreach (DataObjectV71.Device.Address.CAbbr s in sourceList)
			{
				s_DestList.Add(Convert(s));
			}
			return s_DestList;
		}

		/// <summary>
		/// R[h {
		/// </summary>
        /// <remarks>
		/// 2007/07/07
		///</remarks>
		/// <param name="source">OR[hÌÝè</param>
        /// <returns>ÏÜèÁ½OR[hÌÝè</returns>

		public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr Convert(DataObjectV71.Device.Address.CAbbr source)
		{
			// A second conversion path. The new object is set to its defaults with
			// SetDefault(true) and then filled by CTransferByReflection.Transfer in PropToField
			// mode, instead of the member-by-member copy in ConvertItem. EditFlag is assigned
			// after the transfer, so the mapped flag replaces whatever the transfer left there.
			// dest is passed through the object variable OtoN because Transfer takes its target by
			// ref as object, and the method returns dest.
			DataObjectV716.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr();
			//vpeB
			dest.SetDefault(true);

            //R[h·
            // lCÍàÊ¡æÜÁ½ãÅÏ··éIBBB
            // ¿ÈÝÉç½çbV401brg©ç^OXge|È··µè
			object OtoN = dest;

			// vpeBwÌÏ¡
			CTransferByReflection.Transfer(source, ref OtoN, CTransferByReflection.CopyMethod.PropToField);

            //ÒW]­²¯C
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V71toV716.Common.CCommon.GetEditFlag(source.EditFlag);
	
			return dest;
		}
    }

}
