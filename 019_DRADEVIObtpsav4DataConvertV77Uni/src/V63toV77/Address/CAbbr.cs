/*
 * Converts V63 abbreviated-address entries into V77 ones in three ways. CreateCollection builds a
 * fresh V77 list, running each source entry that passes IsEnableSendMode through ConvertItem,
 * which copies send, fax and licence settings field by field. MoveCollection instead writes
 * converted source entries over existing V77 entries flagged Appended or Modified, starting at a
 * given index, and reports how many it rewrote. The two Convert overloads copy entries without
 * filtering, using defaults plus reflection. Every path finishes by mapping the source EditFlag
 * through Common.CCommon.GetEditFlag, so the result's edit state comes from the source.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V63toV77.Address
{
    /// <summary>
    /// Holds only static methods and keeps no state between calls, so they can be called in any
    /// order.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// Returns a new list whose order follows sourceList. Entries whose send mode is None or
        /// NotRegistered are left out, so the result can be shorter than the source, and it is
        /// empty for an empty source.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr source in sourceList)
            {
                // dest is reset to null for each entry so ConvertItem creates a new V77 object
                // rather than reusing the previous one.
                DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr dest = null;
                if (IsEnableSendMode(source))
                {
                    // The value added is ConvertItem's return, which is the same object it created
                    // for dest.
                    destList.Add(CAbbr.ConvertItem(source, ref dest));
                }
            }
            return destList;
        }

        /// <summary>
        /// Rewrites, in place, V77 entries at or after intStartIndex whose EditFlag is Appended or
        /// Modified, filling them in order from qualifying source entries, and returns how many
        /// were rewritten. destList is ref, but only its elements change; the collection itself is
        /// neither replaced nor resized. Example: if the dest flags from index 1 are Registered,
        /// Appended, Modified, Deleted, then slots 2 and 3 are recorded. The first two source
        /// entries that qualify overwrite dest[2] and dest[3], and the method returns 2.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // array_editcode_index collects the dest positions to overwrite, idx_array_editcode
            // counts them, and count counts the slots already filled.
            int[] array_editcode_index = null;
            int idx_array_editcode = 0;
            int count = 0;
            // Nothing is written unless at least one entry lies at or after intStartIndex. For
            // example, with Count 5 the start index must be at most 4.
            if (intStartIndex < destList.Count)
            {
                // Scans from intStartIndex to the last entry, so entries before the start index
                // are never touched.
                for (int index_destList = intStartIndex; index_destList <= destList.Count - 1; index_destList++)
                {
                    // The flags read here are the V77 enum of the existing dest entries, while the
                    // source filter below uses the V63 enum.
                    DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag editcode = destList[index_destList].EditFlag;
                    if (editcode == DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Appended || editcode == DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        // Grows the index array by one for each match. With two slots already
                        // recorded, a new array of length 3 is made, Math.Min(3, 2) copies the two
                        // old values, and the new index goes into position 2.
                        int[] workIntArray = array_editcode_index;
                        array_editcode_index = new int[idx_array_editcode + 1];
                        if (workIntArray != null)
                        {
                            Array.Copy(workIntArray, array_editcode_index, Math.Min(idx_array_editcode + 1, workIntArray.Length));
                        }
                        array_editcode_index[idx_array_editcode] = index_destList;
                        idx_array_editcode++;
                    }
                }

                // With no Appended or Modified slot the source is not read at all and the method
                // returns 0.
                if (idx_array_editcode > 0)
                {
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr source in sourceList)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag editflag = source.EditFlag;
                        // Only source entries flagged Registered, Appended or Deleted that also
                        // have an enabled send mode take a slot; any other source entry is skipped
                        // without using one.
                        if (editflag == DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered || editflag == DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended ||
                        editflag == DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted)
                        {
                            if (IsEnableSendMode(source))
                            {
                                // Stops once every slot in array_editcode_index has been filled.
                                if (count >= idx_array_editcode)
                                {
                                    break;
                                }
                                // ConvertItem is given the existing dest entry, so it fills that
                                // object instead of creating a new one; the entry's EditFlag is
                                // then replaced by the converted source flag.
                                DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr destCAbbr = destList[array_editcode_index[count]];
                                ConvertItem(source, ref destCAbbr); //戻り値はdestCAbbr
                                count++;
                            }
                        }
                    }
                }
            }
            // The count is at most the number of recorded slots. It is lower when fewer source
            // entries qualify, and the remaining recorded slots are left unchanged.
            return count;
        }

        /// <summary>
        /// Returns false for the send modes None and NotRegistered and true for every other value
        /// that WhatIsMySendMode returns.
        /// </summary>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.SendModeType SendMode = source.WhatIsMySendMode();
            if (SendMode == DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.SendModeType.None
                || SendMode == DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered
                || SendMode == DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Copies source into dest, creating dest first when it is null, and returns the object
        /// dest then refers to. The nested SendConfiguration and FaxConfiguration objects of dest
        /// are written into, not created, so they must already exist on dest. source.ReferLicence
        /// and the source's nested objects are likewise read without checks.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is always replaced with a new object set to level-based reference with
            // group number "0". Only ReferPossibleLevel comes from the source, so any group number
            // or mode in the source does not carry over.
            dest.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            // Each send setting is copied value for value, including the credentials of the FTP,
            // SMB and WebDAV modes and the S/MIME certificate data.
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

            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            // The V63 resolution flags are strings while the V77 ones are booleans, so each one
            // goes through ChengeBoolean.
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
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

            // Runs last so the V77 edit state matches the source entry, including when
            // MoveCollection passes in an existing dest to reuse.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// Maps an empty string to false and passes any other value to Convert.ToBoolean, which
        /// accepts "True" or "False" in any case and throws FormatException for other text. Without
        /// the empty-string check, an empty value would throw.
        /// </summary>
        private static Boolean ChengeBoolean(String strParam)
        {
            if (strParam == "")
                return false;

            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// Converts every source entry with the reflection-based overload, keeping source order and
        /// applying no send-mode filter, unlike CreateCollection.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(CAbbr.Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// Starts from SetDefault(true) so members the reflection transfer does not fill keep their
        /// defaults, then lets CTransferByReflection.Transfer copy from the source using
        /// PropToField.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr();
            dest.SetDefault(true);

            // Transfer takes its target as a ref Object, so dest goes in through an Object
            // variable. Because dest is a class instance, values Transfer writes into that
            // instance are seen through dest.
            Object doObject = dest;
            CTransferByReflection.Transfer(source, ref doObject, CTransferByReflection.CopyMethod.PropToField);
            // Set after the transfer so the converted flag is the one that remains.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
