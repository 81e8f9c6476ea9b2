/*
 * Converts version 7.27 address-book abbreviation entries into version 3.1 entries along two
 * paths. CreateCollection and ConvertItem map the fields by hand and drop entries whose send mode
 * is Email or NotRegistered. The Convert overloads copy every entry by reflection, field to
 * property, after setting defaults, with no filter. MoveCollection reuses an existing 3.1
 * collection: it pours qualifying modified or appended source entries into slots flagged Deleted,
 * using ConvertItem to overwrite each slot in place. Every path ends by mapping the edit flag
 * through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v3.DataObjectV31;
using System.Collections.Generic;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV31.Common;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;
//CAbbr

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV31.Address
{
    public class CAbbr
    {
        /// <summary>
        /// Create Collection to Ver3.1
        /// </summary>
        /// <param name="sourceList">sourceList</param> 
        /// <returns>Collection</returns>
        public static v3.DataObjectV31.Device.Address.CAbbrCollection CreateCollection(
                v4.DataObjectV727.Device.Address.CAbbrCollection sourceList)
        {
            // The result can hold fewer entries than the source, because entries rejected by
            // IsEnableSendMode are skipped. An empty source gives an empty list, and a null source
            // makes the foreach throw NullReferenceException.
            v3.DataObjectV31.Device.Address.CAbbrCollection destList = new v3.DataObjectV31.Device.Address.CAbbrCollection();

            foreach (v4.DataObjectV727.Device.Address.CAbbr source in sourceList)
            {
                // Passing null makes ConvertItem allocate a fresh 3.1 entry for each source entry.
                v3.DataObjectV31.Device.Address.CAbbr dest = null;

                if (IsEnableSendMode(source) == true)
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
        /// Move Collection to Ver3.1
        /// </summary>
        /// <param name="sourceList">sourceList</param> 
        /// <param name="destList">destList</param> 
        /// <param name="intStartIndex">0</param> 
        /// <returns>intResult</returns>
        public static int MoveCollection(
            v4.DataObjectV727.Device.Address.CAbbrCollection sourceList,
            ref v3.DataObjectV31.Device.Address.CAbbrCollection destList,
            int intStartIndex)
        {
            // arrIgnoreNum holds the indices of reusable Deleted slots and intIgnoreCnt counts
            // them. intResult counts the slots actually written and is the return value.
            int[] arrIgnoreNum = null;
            int intIgnoreCnt = 0;
            int intResult = 0;

            /// target data search
            v3.DataObjectV31.Device.Address.CAbbrCollection colDestList = destList;

            // Runs only when at least one slot lies at or after the start index; for example, with
            // 5 slots a start index of 5 returns 0 without scanning.
            if (intStartIndex < colDestList.Count)
            {
                // The scan runs from the start index to the end, so slot indices are collected in
                // ascending order.
                for (int intLoopCnt = intStartIndex; intLoopCnt < colDestList.Count; intLoopCnt++)
                {
                    v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag editFlag = colDestList[intLoopCnt].EditFlag;
                    // A slot counts as reusable only when its EditFlag is Deleted.
                    if ((editFlag == v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted)
                        || (editFlag == v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted))
                    {
                        // The index array grows by one element per hit by copying the old array.
                        // For example, with [2, 4] already stored, finding slot 7 allocates a
                        // length-3 array, copies 2 and 4, then stores 7 at position 2.
                        int[] arrNum = arrIgnoreNum;
                        arrIgnoreNum = new int[intIgnoreCnt + 1];
                        if (arrNum != null)
                        {
                            System.Array.Copy(arrNum, arrIgnoreNum, Math.Min(intIgnoreCnt + 1, arrNum.Length));
                        }
                        arrIgnoreNum[intIgnoreCnt] = intLoopCnt;
                        intIgnoreCnt++;
                    }
                }
                // With no Deleted slot at or after the start index, no source entry is written and
                // the method returns 0.
                if (intIgnoreCnt > 0)
                {
                    foreach (v4.DataObjectV727.Device.Address.CAbbr source in sourceList)
                    {
                        v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag editFlag = source.EditFlag;
                        // Only source entries flagged Modified or Appended are candidates.
                        // Unchanged or deleted source entries are never moved.
                        if ((editFlag == v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified)
                            || (editFlag == CEnumDefine.EEditFlag.Modified)
                            || (editFlag == CEnumDefine.EEditFlag.Appended))
                        {
                            // The n-th qualifying source entry, in collection order, goes into the
                            // n-th Deleted slot. For example, with Deleted slots 3 and 6 and
                            // qualifying sources A, B and C, A lands in slot 3, B lands in slot 6,
                            // C is skipped, and 2 is returned.
                            if ((IsEnableSendMode(source) == true) && (intResult < intIgnoreCnt))
                            {
                                // Qualifying source entries beyond the number of removed slots
                                // are not written.
                                v3.DataObjectV31.Device.Address.CAbbr dest = colDestList[arrIgnoreNum[intResult]];
                                // dest is the existing slot object, so ConvertItem overwrites it
                                // in place. Members ConvertItem does not set keep the old slot's
                                // values, while EditFlag is replaced from the source.
                                ConvertItem(source, ref dest);
                                intResult++;
                            }
                        }
                    }
                }
            }
            // Returns the number of slots overwritten, which is 0 when the start index is past the
            // end or no slot was Deleted.
            return intResult;
        }

        /// <summary>
        /// IsEnableSendMode
        /// </summary>
        /// <param name="source">source</param> 
        /// <returns></returns>
        private static bool IsEnableSendMode(v4.DataObjectV727.Device.Address.CAbbr source)
        {
            // The decision rests only on the send mode the source entry reports about itself.
            v4.DataObjectV727.Device.Common.CEnumDefine.SendModeType
                enSendModeType = source.WhatIsMySendMode();
            // Only Email and NotRegistered exclude an entry; every other send mode returns true.
            switch (enSendModeType)
            {
                case CEnumDefine.SendModeType.Email:
                case CEnumDefine.SendModeType.NotRegistered:
                    return false;
            }
            return true;
        }

        /// <summary>
        /// Convert Object to Ver3.1
        /// </summary>
        /// <param name="source">source</param> 
        /// <param name="dest">dest</param> 
        /// <returns>dest</returns>
        public static v3.DataObjectV31.Device.Address.CAbbr ConvertItem(
            v4.DataObjectV727.Device.Address.CAbbr source,
            ref v3.DataObjectV31.Device.Address.CAbbr dest)
        {
            // A new entry is created only when the caller passes null. Otherwise the given object
            // is filled, which is how MoveCollection reuses slots. Because dest is passed by ref,
            // a newly created entry reaches the caller.
            if (dest == null)
            {
                dest = new v3.DataObjectV31.Device.Address.CAbbr();
            }

            #region Common Main
            v3.DataObjectV31.Device.Address.CAbbr objDest = dest;
            objDest.AbbrNo = source.AbbrNo;
            objDest.Name = source.Name;
            objDest.SearchKey = source.SearchKey;
            objDest.IsWellUse = source.IsWellUse;
            objDest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            #endregion

            #region ReferObject
            // ReferLicence is always replaced with a new object, dropping any previous one on a
            // reused slot. Only ReferPossibleLevel comes from the source; UseReferLicence is fixed
            // to "Level" and ReferGroupNo to "0".
            objDest.ReferLicence = new v3.DataObjectV31.Device.Address.Parameter.CReferLicence();
            objDest.ReferLicence.UseReferLicence = "Level";
            objDest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            objDest.ReferLicence.ReferGroupNo = "0";
            #endregion

            #region SendConfiguration
            // From here on the nested objects are taken from dest, not created. A fresh or reused
            // dest must therefore already hold SendConfiguration and its sub-objects; a null one
            // throws NullReferenceException.
            v3.DataObjectV31.Device.Address.Parameter.CSendConfiguration objSendConfiguration = objDest.SendConfiguration;
            objSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            v3.DataObjectV31.Device.Address.Parameter.CNotificationMode objNotificationMode = objSendConfiguration.NotificationMode;
            objNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            objNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            v3.DataObjectV31.Device.Address.Parameter.CEmailInfo objEmailInfo = objSendConfiguration.EmailInfo;
            objEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            objEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            objSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            /// notification mode
            v3.DataObjectV31.Device.Address.Parameter.CAddressInfo objAddressInfo = objSendConfiguration.AddressInfo;
            // The settings of every address mode (FTP, SMB, box, fax, IP fax, S/MIME) are copied
            // regardless of which SendMode is selected.
            objAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            objAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            v3.DataObjectV31.Device.Address.Parameter.CFtpServerMode objFtpServerMode = objAddressInfo.FtpServerMode;
            objFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            objFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            objFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            objFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            objFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            objFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            objFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            objFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            v3.DataObjectV31.Device.Address.Parameter.CSmbMode objSmbMode = objAddressInfo.SmbMode;
            objSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            objSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            objSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            objSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            v3.DataObjectV31.Device.Address.Parameter.CBoxMode objBoxMode = objAddressInfo.BoxMode;
            objBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            objBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            objAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            objAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            objAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            v3.DataObjectV31.Device.Address.Parameter.CIPAddressFaxMode objIPFaxMode = objAddressInfo.IPAddressFaxMode;
            objIPFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            objIPFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            objAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            objAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            objAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            objAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            objAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            objAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            objAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            #endregion

            #region FaxConfiguration
            v3.DataObjectV31.Device.Address.Parameter.CFaxConfiguration objFaxConfiguration = objDest.FaxConfiguration;
            objFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            v3.DataObjectV31.Device.Address.Parameter.CFaxCommonMode objDestFaxComMode = objFaxConfiguration.FaxCommonMode;
            objDestFaxComMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            v3.DataObjectV31.Device.Address.Parameter.CCommLine objCommLine = objDestFaxComMode.CommLine;
            objCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            // Line is compared with Equals below, so a null Line in the source throws
            // NullReferenceException.
            objCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            // Line 3 and Line 4 map to "None" in the CommLine field, while Line is still copied
            // unchanged above.
            if ((source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3")) || (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")))
            {
                // For any other line value, CommLine is not assigned and keeps whatever dest
                // already held.
                objCommLine.CommLine = "None";
            }

            objDestFaxComMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            objDestFaxComMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            objDestFaxComMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            v3.DataObjectV31.Device.Address.Parameter.CInOutSide objInOutSide = objDestFaxComMode.InOutSide;
            objInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            objInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            objDestFaxComMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            objDestFaxComMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            v3.DataObjectV31.Device.Address.Parameter.CFaxSendMode objFaxSendMode = objFaxConfiguration.FaxSendMode;
            objFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            objFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            objFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            objFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            objFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            v3.DataObjectV31.Device.Address.Parameter.CTimer objTimer = objFaxSendMode.Timer;
            objTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            v3.DataObjectV31.Device.Address.Parameter.CTimeAccessValue objTimeAccessValue = objTimer.TimeAccessValue;
            objTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            objTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            objFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            objFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            v3.DataObjectV31.Device.Address.Parameter.CCapability objIFAXCapability = objFaxConfiguration.IfaxMode.Capability;
            objIFAXCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            v3.DataObjectV31.Device.Address.Parameter.CResolutionCapability objResolutionCapERC = objIFAXCapability.ResolutionCapability;
            // The source holds these resolution flags as strings; ChengeBoolean turns them into
            // booleans.
            objResolutionCapERC.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            objResolutionCapERC.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            objResolutionCapERC.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            objResolutionCapERC.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            objResolutionCapERC.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            v3.DataObjectV31.Device.Address.Parameter.CPaperCapability objPaperCapability = objIFAXCapability.PaperCapability;
            objPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            objPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            objPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            v3.DataObjectV31.Device.Address.Parameter.CCompression objCompression = objIFAXCapability.Compression;
            objCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            objCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            objCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            objCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            #endregion

            // EditFlag is set last, mapped from the source flag rather than kept from the reused
            // slot.
            dest.EditFlag = v4.DataConvertV727.UnityToUnity.V727toV31.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// Returns false for an empty string; any other value goes to Convert.ToBoolean. That call
        /// accepts "True" or "False" in any case, returns false for null, and throws
        /// FormatException for anything else, such as "1".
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
        /// Collection 
        /// </summary>
        /// <param name="sourceList">sourceList</param> 
        /// <returns>sourceListV3.1</returns>
        public static v3.DataObjectV31.Device.Address.CAbbrCollection Convert(v4.DataObjectV727.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this converts every entry with no send-mode filter, so the
            // output has the same count and order as the input.
            v3.DataObjectV31.Device.Address.CAbbrCollection destList = new v3.DataObjectV31.Device.Address.CAbbrCollection();
            foreach (v4.DataObjectV727.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        ///  Object in Field to Property
        /// </summary>
        /// <param name="source">source</param> 
        /// <returns>v3.1</returns>
        public static v3.DataObjectV31.Device.Address.CAbbr Convert(v4.DataObjectV727.Device.Address.CAbbr source)
        {
            // SetDefault runs first so that properties the reflection copy does not reach keep
            // default values.
            var dest = new v3.DataObjectV31.Device.Address.CAbbr();
            dest.SetDefault(true);

            // Transfer takes a ref object. objDest refers to the same instance as dest, and dest
            // is the object modified and returned.
            object objDest = dest;
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.FieldToProp);
            // Assigned after the reflection copy so that the mapped edit flag overrides anything
            // Transfer wrote to EditFlag.
            dest.EditFlag = v4.DataConvertV727.UnityToUnity.V727toV31.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
