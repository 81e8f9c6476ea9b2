/*
 * Converts V511s address-book entries into V727 entries in three ways. CreateCollection builds a
 * new list, keeping only entries whose send mode passes IsEnableSendMode and mapping each one
 * field by field through ConvertItem. MoveCollection instead overwrites, in place, the V727
 * entries already in a list that are flagged Modified or Deleted, pairing them in order with
 * convertible source entries. Convert maps every entry with no filter, starting from
 * SetDefault(true) and copying through CTransferByReflection. In all three paths the edit flag is
 * translated through CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V511stoV727.Common;

using DataObjectV72 = DRADEVIO.bt.psa.v4.DataObjectV727;

using DataObjectV511s = DRADEVIO.bt.psa.v4.DataObjectV511s;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V511stoV727.Address
{
    public class CAbbr
    {
        /// <summary>
        /// Source order is kept. An empty source, or one where every entry is filtered out, gives
        /// an empty list rather than null, while a null sourceList throws from the foreach.
        /// </summary>
        public static DataObjectV72.Device.Address.CAbbrCollection CreateCollection(DataObjectV511s.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV72.Device.Address.CAbbrCollection oDestList = new DataObjectV72.Device.Address.CAbbrCollection();

            foreach (DataObjectV511s.Device.Address.CAbbr oItem in sourceList)
            {
                // Passing null makes ConvertItem allocate a fresh V727 entry, so each added
                // element is a new object.
                DataObjectV72.Device.Address.CAbbr oDestItem = null;
                //メール配信、ファックス配信、Office Application配信の場合は、０件として扱い、変換しない
                if (IsEnableSendMode(oItem))
                {
                    oDestList.Add(ConvertItem(oItem, ref oDestItem));
                }
            }

            return oDestList;
        }

        /// <summary>
        /// Returns how many destination entries were overwritten. It is zero when intStartIndex is
        /// at or past Count, when no entry from there on is Modified or Deleted, or when no source
        /// entry qualifies. destList is passed by ref but is never reassigned; only its elements
        /// change.
        /// </summary>
        public static int MoveCollection(DataObjectV511s.Device.Address.CAbbrCollection sourceList, ref DataObjectV72.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Indexes of the dirty destination entries, in ascending order; stays null when none
            // are found.
            int[] intDirtyIndex = null;
            // Number of dirty indexes recorded so far, which is also the slot where the next one
            // is written.
            int iDirtyMax = 0;
            // Serves both as the cursor into intDirtyIndex and as the count returned to the
            // caller.
            int iRet = 0;

            // Nothing is done unless intStartIndex is below Count; a start at the last element
            // still checks that element.
            if (intStartIndex < destList.Count)
            {
                #region Dity入っている場合は配列にしておく
                // Example: with Count 5, intStartIndex 1, entries 1 and 3 Modified or Deleted and
                // the others neither, the loop visits indexes 1 to 4 and leaves intDirtyIndex as
                // {1, 3} with iDirtyMax 2.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    DataObjectV72.Device.Common.CEnumDefine.EEditFlag oFlag = destList[i].EditFlag;
                    if (oFlag == DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified ||
                        oFlag == DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted)
                    {
                        // The array grows by one on each hit. The old array is kept, a new one a
                        // slot longer is made, and the old contents are copied in before the new
                        // index is stored, so n hits cost n allocations.
                        int[] intTemp = intDirtyIndex;
                        intDirtyIndex = new int[iDirtyMax + 1];
                        if (intTemp != null) System.Array.Copy(intTemp, intDirtyIndex, Math.Min(iDirtyMax + 1, intTemp.Length));
                        intDirtyIndex[iDirtyMax] = i;
                        iDirtyMax++;
                    }
                }
                #endregion

                #region Dity分変換する
                // With no dirty slots the source list is not read at all, and 0 is returned.
                if (iDirtyMax > 0)
                {
                    foreach (DataObjectV511s.Device.Address.CAbbr item in sourceList)
                    {
                        // Source entries with any flag other than Appended, Deleted or Registered
                        // fall out of the switch and use up no dirty slot.
                        switch (item.EditFlag)
                        {
                            //ソースがNew,Delete,Readの場合
                            case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered:
                                // Continuing the example: if the source holds an Email entry, then
                                // a Registered entry of another send mode, then an Appended one of
                                // another send mode, the Email entry is skipped. The second entry
                                // overwrites destination index 1, the third overwrites index 3,
                                // and 2 is returned.
                                if (IsEnableSendMode(item) && iRet < iDirtyMax)
                                {
                                    // The n-th convertible source entry goes to the n-th dirty
                                    // slot, so the order of both lists decides the pairing; once
                                    // every dirty slot is used, further source entries are passed
                                    // over.
                                    DataObjectV72.Device.Address.CAbbr tItem = (DataObjectV72.Device.Address.CAbbr)destList[intDirtyIndex[iRet]];

                                    // tItem is the existing list element and not null, so
                                    // ConvertItem fills it in place; the change shows through
                                    // destList without being stored back.
                                    ConvertItem(item, ref tItem);
                                    iRet++;
                                }
                                break;
                        }
                    }
                }
                #endregion
            }

            return iRet;
        }

        /// <summary>
        /// Returns false for the send modes NotRegistered, Email and Fax, and true for every other
        /// value.
        /// </summary>
        private static bool IsEnableSendMode(DataObjectV511s.Device.Address.CAbbr source)
        {
            switch (source.WhatIsMySendMode())
            {
                case DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                case DataObjectV511s.Device.Common.CEnumDefine.SendModeType.Email:
                case DataObjectV511s.Device.Common.CEnumDefine.SendModeType.Fax:
                    return false;

                default:
                    return true;
            }
        }

        /// <summary>
        /// When dest is non-null, its existing object is overwritten field by field and returned;
        /// this is how MoveCollection updates list entries in place. Only ReferLicence is replaced
        /// with a new instance. The nested send and fax configuration objects already on dest are
        /// written into, so they must exist before the call.
        /// </summary>
        public static DataObjectV72.Device.Address.CAbbr ConvertItem(DataObjectV511s.Device.Address.CAbbr source, ref DataObjectV72.Device.Address.CAbbr dest)
        {
            if (dest == null) { dest = new DataObjectV72.Device.Address.CAbbr(); }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;

            //機能アドレス帳通信設定
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            //参照許可
            dest.ReferLicence = new DataObjectV72.Device.Address.Parameter.CReferLicence();
            // Reference permission is always rebuilt as level-based. Only the permitted level
            // comes from the source; the mode is fixed to "Level" and the group number to "0",
            // whatever the source held.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            //送信設定
            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            // Every send-mode sub-block is copied, not just the one matching SendMode, so settings
            // for modes not in use are carried over too.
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
            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            //ファックス機能設定
            dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            // This check reads the dest values assigned just above, so it must stay after both
            // assignments. Example: source IsEcmOFF true and IsV34ModemOFF true gives dest
            // IsEcmOFF true and IsV34ModemOFF false.
            if (dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF && dest.FaxConfiguration.FaxCommonMode.IsEcmOFF)
            {
                //どちらもONは不正な値なので、強制的にECM OFFに戻す
                dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = false;
            }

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
            // The source resolution flags are strings, so ChengeBoolean turns each into a bool.
            // The paper and compression flags are already bools and copy directly.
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

            //EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// 登録/削除用のstringからboolへの変換（ouput_factor.xmlにboolがないため）
        /// </summary>
        /// <param name="strParam">stringのパラメーター</param>
        /// <returns>boolのパラメーター</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // Only the empty string is special-cased to false. Any other text goes to
            // Convert.ToBoolean, which accepts "True" or "False" in any case with surrounding
            // whitespace, returns false for null, and throws FormatException for anything else,
            // such as "1" or "yes".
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
        /// Unlike CreateCollection, no send-mode filter is applied. Every source entry, Email and
        /// Fax ones included, produces one V727 entry in the same order.
        /// </summary>
        public static DataObjectV72.Device.Address.CAbbrCollection Convert(DataObjectV511s.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV72.Device.Address.CAbbrCollection oDestList = new DataObjectV72.Device.Address.CAbbrCollection();

            foreach (DataObjectV511s.Device.Address.CAbbr oItem in sourceList)
            {
                oDestList.Add(Convert(oItem));
            }

            return oDestList;
        }

        /// <summary>
        /// Values left by SetDefault(true) stay unless the reflection transfer or the edit-flag
        /// line overwrites them. The edit flag is set after the transfer, so the translated flag
        /// replaces anything the transfer wrote there.
        /// </summary>
        public static DataObjectV72.Device.Address.CAbbr Convert(DataObjectV511s.Device.Address.CAbbr source)
        {
            DataObjectV72.Device.Address.CAbbr oDest = new DataObjectV72.Device.Address.CAbbr();
            oDest.SetDefault(true);

            //Attention! CTransferByReflectionを使ってCloneを行う場合は、一時オブジェクトに取らないとエラーが発生する
            object oTarget = oDest;
            CTransferByReflection.Transfer(source, ref oTarget, CTransferByReflection.CopyMethod.PropToField);

            oDest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return oDest;
        }
    }
}
