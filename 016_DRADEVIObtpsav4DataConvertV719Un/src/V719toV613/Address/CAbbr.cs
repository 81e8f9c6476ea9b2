// Written from the V79toV613 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV613.Common;
using OldObject = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using NewObject = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address;
using ParaType = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV613.Address
{
    /// <summary>
    /// Converts address book entries from the V719 format to the V613 format, either into a fresh
    /// collection or over entries already present in a destination collection.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// Builds a new V613 collection holding a converted copy of each source entry whose send
        /// mode is registered, in source order. Entries failing IsEnableSendMode are dropped, so
        /// the result can be shorter than sourceList, and an empty source gives an empty
        /// collection. The source EditFlag plays no part in this filter.
        /// </summary>
        public static NewObject.CAbbrCollection CreateCollection(CAbbrCollection sourceList)
        {
            NewObject.CAbbrCollection destList = new NewObject.CAbbrCollection();
            foreach (OldObject.CAbbr source in sourceList)
            {
                // Declared inside the loop, so it is null on every pass and ConvertItem allocates
                // a fresh entry instead of reusing the previous one.
                NewObject.CAbbr dest = null;

                // The add sits inside this check, so no entry is created for a source whose send
                // mode is NotRegistered.
                if (IsEnableSendMode(source))
                {
                    //宛先情報をコピーする
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }
        /// <summary>
        /// 宛先情報を追加する
        /// </summary>
        /// <param name="sourceList">宛先情報群</param>
        /// <param name="destList">変換先の宛先帳情報</param>
        /// <param name="intStartIndex">宛先帳情報開始位置</param>
        /// <returns>宛先情報を追加したListのCAbbrの数(addItemNum)を返却</returns>
        public static int MoveCollection(CAbbrCollection sourceList, ref NewObject.CAbbrCollection destList, int intStartIndex)
        {
            // 情報アイテム配列のインデックスサイズ
            int[] arrayListIndex = null;
            // 配列要素数
            int arrayItemNum = 0;
            // 追加したアイテム数
            int addItemNum = 0;
            // Overwrites existing destination entries instead of appending. It first records the
            // indices of entries flagged Add or Edit, from intStartIndex on, then converts
            // eligible source entries into those slots in order and returns how many it wrote.
            // objDestList refers to the same collection as destList, so entries change in place
            // and the caller's reference is never replaced. Example: Count 4, start 1, flags at
            // 1..3 Add, any other flag, Edit give slots {1, 3}. With three eligible sources, the
            // first two land at 1 and 3 and 2 is returned.
            NewObject.CAbbrCollection objDestList = destList;

            // 編集側のアイテム数が実機側を下回っていれば
            if (intStartIndex <= objDestList.Count - 1)
            {
                // 宛先区分ごとにグルーピングされていること
                {
                    // Scanning starts at intStartIndex, so entries before it are never
                    // overwritten, even when flagged Add or Edit.
                    for (int i = intStartIndex; i <= objDestList.Count - 1; i++)
                    {
                        switch (objDestList[i].EditFlag)
                        {
                            case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add: // 追加の場合
                            case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Edit: // 編集の場合
                                // The index array grows by one slot per match: a new array one
                                // element longer is allocated and the earlier indices are copied
                                // across. The Math.Min bound equals the old length, so every
                                // earlier index is kept and the new index goes in the last slot.
                                int[] arrayPrevIndex = arrayListIndex;
                                arrayListIndex = new int[arrayItemNum + 1];
                                if (arrayPrevIndex != null)
                                {
                                    Array.Copy(arrayPrevIndex, arrayListIndex, Math.Min(arrayItemNum + 1, arrayPrevIndex.Length));
                                }
                                arrayListIndex[arrayItemNum] = i;
                                arrayItemNum++;
                                break;
                            default:
                                break;
                        }
                    }
                }

                // With no Add or Edit slot, the source is not read at all and 0 is returned.
                if (arrayItemNum > 0)
                {
                    foreach (OldObject.CAbbr source in sourceList)
                    {
                        // Stops once every collected slot has been filled, so the count returned
                        // never exceeds the number of slots.
                        if (addItemNum >= arrayItemNum) break;
                        // Only Registered, Appended and Modified source entries qualify by flag.
                        // Any other flag is skipped without using a slot, and an entry that
                        // qualifies by flag still needs a registered send mode.
                        switch (source.EditFlag)
                        {
                            case ParaType.EEditFlag.Registered:
                            case ParaType.EEditFlag.Appended:
                            case ParaType.EEditFlag.Modified:
                                //宛先情報をコピーする
                                if (IsEnableSendMode(source))
                                {
                                    // Eligible source entries beyond the Add or Edit slots are not
                                    // written.
                                    NewObject.CAbbr dest = objDestList[arrayListIndex[addItemNum]];
                                    // dest is already set here, so ConvertItem writes into the
                                    // existing collection entry instead of creating one. Its
                                    // return value is that same object and is not needed.
                                    ConvertItem(source, ref dest);
                                    addItemNum++;
                                }
                                break;
                            default:
                                break;
                        }
                    }
                }
            }

            // 追加したアイテム数を返却
            return addItemNum;
        }

        /// <summary>
        /// The send mode comes from WhatIsMySendMode on the source entry. Only a NotRegistered
        /// result makes the entry ineligible; every other mode returns true.
        /// </summary>
        private static bool IsEnableSendMode(OldObject.CAbbr source)
        {
            ParaType.SendModeType type = source.WhatIsMySendMode();

            if (type == ParaType.SendModeType.NotRegistered ||
                type == ParaType.SendModeType.NotRegistered ||
                type == ParaType.SendModeType.NotRegistered)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Copies one entry field by field into dest, creating dest only when the caller passed
        /// null. It returns that same object, which is also left in the ref argument. The nested
        /// objects, such as SendConfiguration, AddressInfo and FaxConfiguration, are read from dest
        /// and written into but never created here, so dest must already hold them.
        /// </summary>
        public static NewObject.CAbbr ConvertItem(OldObject.CAbbr source, ref NewObject.CAbbr dest)
        {
            if (dest == null)
            {
                dest = new NewObject.CAbbr();
            }

            // AbbrNo is copied from the source, so an overwritten slot takes the source entry's
            // number, not the number it held before.
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;

            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is replaced with a new object, so whatever dest held is discarded. Only
            // the possible level comes from the source; use is fixed to Level and the group number
            // to 0, whatever the source says.
            dest.ReferLicence = new DataObjectV613.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            // From here on, the locals are aliases of objects inside dest, so each assignment
            // writes straight into dest.
            NewObject.Parameter.CSendConfiguration objSendConfiguration = dest.SendConfiguration;

            objSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            NewObject.Parameter.CNotificationMode objNotificationMode = objSendConfiguration.NotificationMode;
            objNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            objNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            NewObject.Parameter.CEmailInfo objEiamilInfo = objSendConfiguration.EmailInfo;
            objEiamilInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            objEiamilInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            objSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            NewObject.Parameter.CAddressInfo AddressInfo = objSendConfiguration.AddressInfo;
            AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            NewObject.Parameter.CFtpServerMode objFtpServerMode = AddressInfo.FtpServerMode;
            objFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            objFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            objFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            objFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            objFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            objFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            objFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            objFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            NewObject.Parameter.CSmbMode objSmbMode = AddressInfo.SmbMode;
            objSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            objSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            objSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            objSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            NewObject.Parameter.CBoxMode objBoxMode = AddressInfo.BoxMode;
            objBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            objBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            //Add 2012.05.31 Axis卒業アプリ(SMB2.1)の対応------------------------------------------------------------add start---
            NewObject.Parameter.CIPAddressFaxMode objIPAddressFaxMode = AddressInfo.IPAddressFaxMode;
            objIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            objIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            //Add 2012.05.31 Axis卒業アプリ(SMB2.1)の対応------------------------------------------------------------add end---

            //Add 2014.10.08 WebDAV対応 ------------- ここからADD
            NewObject.Parameter.CWebDavMode objWebDavMode = AddressInfo.WebDavMode;
            objWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            objWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            objWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            objWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            objWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            objWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            objWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            //Add 2014.10.08 WebDAV対応 ------------- ここまで

            //Axis3.5
            AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;


            //FX
            NewObject.Parameter.CFaxConfiguration objFaxConfiguration = dest.FaxConfiguration;

            objFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            NewObject.Parameter.CFaxCommonMode objFaxCommonMode = objFaxConfiguration.FaxCommonMode;
            objFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            NewObject.Parameter.CCommLine objCommLine = objFaxCommonMode.CommLine;
            objCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            objCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            objFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            objFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            objFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            NewObject.Parameter.CInOutSide objInOutSide = objFaxCommonMode.InOutSide;
            objInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            objInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            objFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            objFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;


            NewObject.Parameter.CFaxSendMode objFaxSendMode = objFaxConfiguration.FaxSendMode;
            objFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            objFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            objFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            objFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            objFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            NewObject.Parameter.CTimer objTimer = objFaxSendMode.Timer;
            objTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            NewObject.Parameter.CTimeAccessValue objTimeAccessValue = objTimer.TimeAccessValue;
            objTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            objTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            objFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            objFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            NewObject.Parameter.CCapability objCapability = objFaxConfiguration.IfaxMode.Capability;
            objCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            NewObject.Parameter.CResolutionCapability objResolutionCapability = objCapability.ResolutionCapability;
            // The resolution flags are strings in the source, so each goes through ChengeBoolean.
            // Text other than empty, null, True or False throws a FormatException out of
            // ConvertItem and leaves dest partly written.
            objResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            objResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            objResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            objResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            objResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            NewObject.Parameter.CPaperCapability objPaperCapability = objCapability.PaperCapability;
            objPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            objPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            objPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            NewObject.Parameter.CCompression objCompression = objCapability.Compression;
            objCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            objCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            objCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            objCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // EditFlag is mapped last through the V613 CCommon.GetEditFlag, which keeps seven
            // flags by name and returns the enum default for any other flag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// An empty string gives false. Otherwise Convert.ToBoolean parses True or False in any
        /// letter case, with surrounding spaces allowed; it returns false for null and throws
        /// FormatException for any other text, such as 1.
        /// </summary>
        private static bool ChengeBoolean(string strParam) 
        {
            if (strParam == "") { return false; }
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// Converts every source entry through the reflective Convert, in order and without the
        /// send mode filter that CreateCollection applies.
        /// </summary>
        public static NewObject.CAbbrCollection Convert(CAbbrCollection sourceList)
        {
            NewObject.CAbbrCollection destList = new NewObject.CAbbrCollection();
            foreach (OldObject.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// Creates a new entry, fills it with defaults, then lets CTransferByReflection copy from
        /// the source's fields into this entry's properties. The defaults are set first so that
        /// copied values replace them rather than the reverse.
        /// </summary>
        public static NewObject.CAbbr Convert(OldObject.CAbbr source)
        {
            NewObject.CAbbr dest = new NewObject.CAbbr();
            dest.SetDefault(true);

            // Transfer takes its target as ref object, so dest is passed through this local. The
            // method returns dest itself, not objDest.
            object objDest = dest;
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.FieldToProp);
            // EditFlag is set after the transfer, so the mapped V613 value replaces whatever the
            // reflective copy left there.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
