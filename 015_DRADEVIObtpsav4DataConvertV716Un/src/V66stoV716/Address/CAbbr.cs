/*
 * Converts V66s address entries into V716 entries by copying each field, with two ways to build
 * the target list. CreateCollection makes a fresh entry for each source whose send mode is
 * registered. MoveCollection writes qualifying sources into existing target entries flagged as
 * appended or modified, pairing them in order. Both go through ConvertItem, which copies every
 * send, fax and I-fax setting by hand, fixes the reference-licence type, turns string resolution
 * flags into booleans and maps the edit flag last. The Convert overloads instead convert every
 * source by reflection onto defaulted targets, with no send-mode filter.
 */
using System;
using V66sAddress = DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address;
using V716Address = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using V66sCommon = DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common;
using V716Common = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V66stoV716.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V66stoV716.Address

{
    public class CAbbr
    {
        /// <summary>
        /// Returns a new list of converted copies in source order. Sources rejected by
        /// IsEnableSendMode are left out, so the result may be shorter than the input, and an empty
        /// source gives an empty list.
        /// </summary>
        public static V716Address.CAbbrCollection CreateCollection(V66sAddress.CAbbrCollection sourceList)
        {
            V716Address.CAbbrCollection destList = new V716Address.CAbbrCollection();
            // sourceList must not be null, since a foreach over null throws
            // NullReferenceException.
            foreach (V66sAddress.CAbbr abbr in sourceList)
            {
                // Reset to null on each pass so ConvertItem allocates a new target instead of
                // overwriting the previous entry.
                V716Address.CAbbr dest = null;

                if (IsEnableSendMode(abbr) == true)
                {
                    destList.Add(ConvertItem(abbr, ref dest));
                }
            }
            return destList;
        }

        /// <summary>
        /// Overwrites target entries in place and returns how many were written. It first collects
        /// the indexes, from intStartIndex to the end, of targets whose flag is Appended or
        /// Modified. It then fills those slots in order with sources that are Registered, Appended
        /// or Modified and have a usable send mode. Example: five targets, start 1, with targets 2
        /// and 4 Modified, gives slots [2,4]; with three qualifying sources the first two go into 2
        /// and 4 and the method returns 2.
        /// </summary>
        public static int MoveCollection(V66sAddress.CAbbrCollection sourceList, ref V716Address.CAbbrCollection destList, int intStartIndex)
        {
            // Starts null; Array.Resize creates the array on the first match and then enlarges it
            // by one slot for each further matching target.
            int[] intIndexList = null;
            int intListCount = 0;
            int intUpdateCount = 0;

            // A start index beyond the last element skips all work and returns 0.
            if (intStartIndex < destList.Count)
            {
                ///■番号宛先をインクリメント検索　□操作種別＝追加or更新　list化
                for (int i = intStartIndex; i < destList.Count; i++)
                {
                    // Only targets already marked Appended or Modified are eligible; targets with
                    // any other flag are left untouched.
                    if (destList[i].EditFlag == V716Common.CEnumDefine.EEditFlag.Appended
                        || destList[i].EditFlag == V716Common.CEnumDefine.EEditFlag.Modified)
                    {
                        Array.Resize(ref intIndexList, intListCount + 1);
                        intIndexList[intListCount] = i;
                        intListCount++;
                    }
                }

                // With no editable target slot the source list is not walked and the method
                // returns 0.
                if (intListCount > 0)
                {
                    ///■移植元の番号宛先をインクリメント検索　□操作種別＝追加or更新or削除　データ移植
                    foreach (V66sAddress.CAbbr source in sourceList)
                    {
                        // Sources with any other edit flag are never copied, even when their send
                        // mode is usable.
                        if (source.EditFlag == V66sCommon.CEnumDefine.EEditFlag.Registered
                            || source.EditFlag == V66sCommon.CEnumDefine.EEditFlag.Appended
                            || source.EditFlag == V66sCommon.CEnumDefine.EEditFlag.Modified)
                        {
                            if (IsEnableSendMode(source) == true && intUpdateCount < intListCount)
                            {
                                // Source and target are paired by count, not by number. Usable
                                // sources beyond the number of target slots are not copied.
                                V716Address.CAbbr dest = destList[intIndexList[intUpdateCount]];
                                // ConvertItem also overwrites the slot's EditFlag with the mapped
                                // source flag, so the target's Appended or Modified state is
                                // replaced.
                                ConvertItem(source, ref dest);
                                intUpdateCount++;
                            }
                        }
                    }
                }
            }

            // The count is at most the number of editable slots found from intStartIndex onward.
            return intUpdateCount;
        }
        /// <summary>
        /// Returns false only when the source reports its send mode as NotRegistered, and true for
        /// every other mode.
        /// </summary>
        private static bool IsEnableSendMode(V66sAddress.CAbbr source)
        {
            // The mode comes from WhatIsMySendMode on the source; the
            // SendConfiguration.AddressInfo.SendMode value is not read here.
            V66sCommon.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();
            if (sendMode == V66sCommon.CEnumDefine.SendModeType.NotRegistered
                || sendMode == V66sCommon.CEnumDefine.SendModeType.NotRegistered
                || sendMode == V66sCommon.CEnumDefine.SendModeType.NotRegistered)
            {

                return false;
            }

            return true;

        }

        /// <summary>
        /// Fills dest, creating it when null, and returns the same instance; because dest is passed
        /// by reference, a caller that supplied null also gets the new object back. Sub-objects
        /// such as SendConfiguration, FaxConfiguration and their nested modes are written into, not
        /// created, so they must already exist on both dest and source.
        /// </summary>
        public static V716Address.CAbbr ConvertItem(V66sAddress.CAbbr source, ref V716Address.CAbbr dest)
        {
            if (dest == null)
            {
                dest = new V716Address.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // The reference licence is always replaced with a new object whose type is fixed to
            // Level and whose group number is fixed to 0. Only the possible level comes from the
            // source.
            dest.ReferLicence = new V716Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            #region SendConfiguration
            ///----------------
            /// ▼SendConfiguration　SendGroup作成
            ///----------------

            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            #region NotificationMode
            dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            // Only the e-mail recipient of the notification mode is copied.
            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            #endregion
            #region SendConfiguration.EmailInfo
            /// ▼SendConfiguration.EmailInfo　
            dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            #endregion
            #region SendConfiguration.xxxx
            ///▼SendConfiguration.xxxx

            dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            #endregion

            #region AddressInfo 
            ///▼SendConfiguration.AddressInfo　
            dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            // Settings for every send mode are copied whichever mode SendMode selects, so the
            // unused modes also carry their source values through.
            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            // ■SendConfiguration.AddressInfo.FtpServerMode
            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            // User names and passwords are copied exactly as the source stores them, with no
            // transformation.
            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            // ■SendConfiguration.AddressInfo.SmbMode
            dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            // ■SendConfiguration.AddressInfo.BoxMode
            dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            // ■SendConfiguration.AddressInfo.FaxMode
            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            // ■SendConfiguration.AddressInfo.IfaxMode
            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            // ■SendConfiguration.AddressInfo.SipFaxMode
            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            // ■SendConfiguration.AddressInfo.IPAddressFaxMode
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            // ■SendConfiguration.AddressInfo.WebDavMode
		    dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            // ■SendConfiguration.AddressInfo　フィールド別コピー
            dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            // The S/MIME address number, type, certificate size and certificate data are copied as
            // separate fields, and SmimeData is copied alongside them.
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            #endregion
            #endregion



            #region ▼FaxConfiguration
            // -----------------
            // ▼FaxConfiguration
            // -----------------

            dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            #region FaxConfiguration.FaxCommonMode
            /// ▼FaxConfiguration.FaxCommonMode
            dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            // ▼FaxConfiguration.FaxCommonMode.CommLine
            dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            // ▼FaxConfiguration.FaxCommonMode.
            dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            // ▼FaxConfiguration.FaxCommonMode.InOutSide
            dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            // ▼FaxConfiguration.FaxCommonMode.
            dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            #endregion

            #region FaxConfiguration.FaxSendMode
            // ▼FaxConfiguration.FaxSendMode
            dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            // ▼FaxConfiguration.FaxSendMode.Timer
            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            // ▼FaxConfiguration.FaxSendMode.Timer.TimeAccessValue
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            // ▼FaxConfiguration.FaxSendMode.
            dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            #endregion

            #region FaxConfiguration.IfaxMode
            /// ▼FaxConfiguration.IfaxMode.Capability
            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            // ▼FaxConfiguration.IfaxMode.Capability.ResolutionCapability
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            // ▼FaxConfiguration.IfaxMode.Capability.PaperCapability
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            // ▼FaxConfiguration.IfaxMode.Capability.Compression
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            #endregion

            // Set last so the mapped flag is the final value; in MoveCollection this is what
            // replaces the flag of the slot being filled.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            #endregion


            return dest;
        }


        /// <summary>
        /// Turns a string flag into a bool. An empty string gives false, and anything else goes to
        /// Convert.ToBoolean, which accepts True or False in any letter case, returns false for
        /// null and throws FormatException for other text.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            bool result = false;
            // Only the exact empty string is caught here; text made of whitespace still reaches
            // Convert.ToBoolean.
            if (strParam == "")
            {

                return false;
            }
            else
            {

                result = System.Convert.ToBoolean(strParam);
                return result;
            }

        }

        /// <summary>
        /// Converts every source entry in order through the reflection-based overload. Unlike
        /// CreateCollection, it applies no send-mode filter and does not use ConvertItem.
        /// </summary>
        public static V716Address.CAbbrCollection Convert(V66sAddress.CAbbrCollection sourceList)
        {
            V716Address.CAbbrCollection destList = new V716Address.CAbbrCollection();
            foreach (V66sAddress.CAbbr abbr in sourceList)
            {
                destList.Add(Convert(abbr));
            }
            return destList;
        }
        /// <summary>
        /// Builds a target from defaults and a reflective property-to-field copy, instead of the
        /// explicit field list in ConvertItem.
        /// </summary>
        public static V716Address.CAbbr Convert(V66sAddress.CAbbr source)
        {
            V716Address.CAbbr dest = new V716Address.CAbbr();

            // Defaults are set before the copy, so any target field the transfer does not write
            // keeps its default value.
            dest.SetDefault(true);
            // Transfer takes an object reference, so the target is passed through this variable,
            // which refers to the same instance as dest.
            object Dest = dest;
            CTransferByReflection.Transfer(source, ref Dest, CTransferByReflection.CopyMethod.PropToField);

            // Assigned after the transfer so the mapped flag replaces any value the reflection
            // copy wrote.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

    }
}
