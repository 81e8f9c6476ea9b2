/*
 * Converts V322 address-book entries into V727 entries. CreateCollection builds a new list from
 * the source entries whose send mode passes IsEnableSendMode. MoveCollection overwrites existing
 * destination entries instead: from a start index, it reuses entries flagged Deleted or Registered
 * as slots for qualifying source entries. Both paths rely on ConvertItem, which copies field by
 * field into a given or new destination. ConvertItem writes into the destination's nested
 * sub-objects in place and sets the edit flag last.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV322.Device;
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V322toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V322toV727.Address
{
    /// <summary>
    /// Holds only static members and carries no state between calls.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// eSFからReadで取得したアドレス帳情報（一時的なデータセット）を読み、
        /// vStationの形式に繋がる情報を生成する。
        /// C_ADRS_LST.
        /// </summary>
        /// <param name="sourceList">
        /// eSFのアドレス帳情報（プラグイン）。
        /// C_ADRS_LSTを想定。
        /// </param>
        /// <returns>
        /// V727(vStation)のアドレス帳情報（プラグイン）
        /// C_ADRS_LSTを想定。
        /// </returns>
        public static DataObjectV727.Device.Address.CAbbrCollection CreateCollection(DataObjectV322.Device.Address.CAbbrCollection sourceList)
        {
            // A fresh list on every call; an empty source gives an empty list, and a null
            // sourceList makes the foreach throw.
            DataObjectV727.Device.Address.CAbbrCollection destList = new DataObjectV727.Device.Address.CAbbrCollection();

            // Accepted entries are appended in the source's enumeration order.
            foreach (DataObjectV322.Device.Address.CAbbr source in sourceList)
            {
            // Download操作できた長押し情報(E_WRITE)のみを設定する。
            DataObjectV727.Device.Address.CAbbr dest = null;
            // Entries rejected by the send-mode check are dropped entirely, so the result can be
            // shorter than the source.
            if (IsEnableSendMode(source))
            {
                // dest is declared inside the loop and starts null on each pass, so ConvertItem
                // allocates a separate V727 entry for each source entry. If it were declared
                // outside the loop, every pass would overwrite the same object.
                destList.Add(CAbbr.ConvertItem(source, ref dest));
            }
            }

            return destList;
        }

        /// <summary>
        /// eSF向けのアドレス帳情報について、vStation向けのアドレス帳情報へ
        /// 変換（データ移動）する。
        /// </summary>
        /// <param name="sourceList">
        /// eSF向けのアドレス帳情報。
        /// </param>
        /// <param name="destList">
        /// vStation向けのアドレス帳情報。
        /// このデータが書き換わる。
        /// </param>
        /// <param name="intStartIndex">
        /// vStation向けのアドレス帳情報を調べ始める位置。
        /// </param>
        /// <returns>
        /// 移動した情報の件数。
        /// </returns>
        public static int MoveCollection(
            DataObjectV322.Device.Address.CAbbrCollection   sourceList,
            ref DataObjectV727.Device.Address.CAbbrCollection    destList,
            int intStartIndex)
        {
            // Starts null and is grown by one element per match. Array.Resize on a null array
            // creates a one-element array, so its length always equals intPointer.
            int[] intDeleteIndex = null;
            // intPointer counts the reusable destination slots found; intSourcePointer counts how
            // many of them have been filled and becomes the return value.
            int intPointer = 0;
            int intSourcePointer = 0;

            // work aliases destList, and the entries are changed in place. The caller's collection
            // itself is never replaced, but the entry objects it holds are modified.
            DataObjectV727.Device.Address.CAbbrCollection work = destList;

            // The method only runs when at least one destination entry lies at or after the start
            // index.
            if (intStartIndex < work.Count)
            {

                // --------------
                // 全件参照して、削除が必要な情報を調べる。
                // --------------
                for (int i = intStartIndex; i < work.Count; i++)
                {
                    // Only Deleted or Registered entries are treated as reusable. For example,
                    // with intStartIndex 2 and entries 2 to 5 flagged Modified, Deleted,
                    // Registered and Appended, intDeleteIndex becomes [3, 4] and intPointer
                    // becomes 2.
                    if ((work[i].EditFlag == DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted) ||
                        (work[i].EditFlag == DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Registered))
                    {
                        // The array is resized on each match rather than preallocated, which keeps
                        // every recorded index at a position below intPointer.
                        Array.Resize<int>(ref intDeleteIndex, intPointer + 1);
                        intDeleteIndex[intPointer] = i;
                        intPointer++;
                    }
                }

                // --------------
                // Downloadで取得できた情報数が1件以上あれば、
                // destList情報を更新する。
                // --------------
                if (intPointer > 0)
                {

                    // Source items fill the recorded slots one by one. Once intPointer slots are
                    // filled, further qualifying source items are not written.
                    foreach (DataObjectV322.Device.Address.CAbbr source in sourceList)
                    {
                        // Only source entries flagged Appended, Registered or Modified are
                        // candidates; Deleted and any other flag fall to the default branch.
                        switch (source.EditFlag)
                        {
                            case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Continuing the example with source entries Appended, Deleted,
                                // Modified-with-Ifax and Registered: the Appended entry fills slot
                                // 3 and the Registered entry fills slot 4. The Deleted entry is
                                // skipped by the switch and the Ifax one by the send-mode check,
                                // so 2 is returned.
                                if (IsEnableSendMode(source) && (intSourcePointer < intPointer))
                                {
                                    // The existing destination object is passed in, so ConvertItem
                                    // writes into it without allocating. Fields that ConvertItem
                                    // does not set keep their old values from the slot.
                                    DataObjectV727.Device.Address.CAbbr dest = work[intDeleteIndex[intSourcePointer]];
                                    CAbbr.ConvertItem(source, ref dest);
                                    intSourcePointer++;
                                }
                                break;

                            default:
                                break;
                        }
                    }
                }
            }
            // Returns 0 when intStartIndex is not below the destination count, when no slot was
            // found, or when no source entry qualified.
            return intSourcePointer;
        }

        /// <summary>
        /// eSF準拠の長押し情報が、情報を適切にDownload
        /// 操作をサポートしているか判断する
        /// </summary>
        /// <param name="source">
        /// 長押し情報。
        /// </param>
        /// <returns>
        /// Download操作できる情報か。
        /// true:操作可能。
        /// </returns>
        private static bool IsEnableSendMode( DataObjectV322.Device.Address.CAbbr source )
        {
            // The send mode is taken from the source entry itself, and the decision rests only on
            // that value.
            DataObjectV322.Device.Common.CEnumDefine.SendModeType smType = source.WhatIsMySendMode();
            // Ifax and SipFax entries are rejected; every other send mode is accepted.
            if (smType == DataObjectV322.Device.Common.CEnumDefine.SendModeType.Ifax ||
                smType == DataObjectV322.Device.Common.CEnumDefine.SendModeType.SipFax ||
                smType == DataObjectV322.Device.Common.CEnumDefine.SendModeType.SipFax )
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// eSFの単項目を、詰め替えする。
        /// </summary>
        /// <param name="source">
        /// eSFの単項目
        /// </param>
        /// <param name="dest">
        /// vStationの単項目
        /// </param>
        /// <returns>
        /// vStationの単項目
        /// </returns>
        public static DataObjectV727.Device.Address.CAbbr ConvertItem(DataObjectV322.Device.Address.CAbbr source, ref DataObjectV727.Device.Address.CAbbr dest)
        {
            // A null dest gets a new object, and through ref the caller sees it. A non-null dest
            // is filled in place, which is how MoveCollection overwrites its slots.
            if (dest == null)
            {
                dest = new DataObjectV727.Device.Address.CAbbr();
            }

            DataObjectV727.Device.Address.CAbbr work = dest;

            // These top-level values are copied directly with no conversion.
            work.AbbrNo = source.AbbrNo;
            work.Name = source.Name;
            work.SearchKey = source.SearchKey;
            work.IsWellUse = source.IsWellUse;
            work.EnableCommunicationSetting = source.EnableCommunicationSetting;

            {
                //eSF仕様の使用認証可否情報はvStation仕様で定義されていないので
                //伝文上に設定する内容について特別に定義しておく。
                //この設定をすればコントローラ側は使用可能になる。
                work.ReferLicence = new DataObjectV727.Device.Address.Parameter.CReferLicence();
                {
                    // A new CReferLicence replaces any existing one on a reused destination. Apart
                    // from the level taken from the source, its values are fixed literals that do
                    // not depend on the source.
                    work.ReferLicence.UseReferLicence = "Level";
                    work.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
                    work.ReferLicence.ReferGroupNo = "0";
                }
            }

            {
                // The nested send-configuration objects are read from the destination rather than
                // created here, so the destination's constructor must already supply them. A null
                // sub-object on either side throws NullReferenceException.
                DataObjectV727.Device.Address.Parameter.CSendConfiguration workSendConfiguration = work.SendConfiguration;
                workSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

                {
                    DataObjectV727.Device.Address.Parameter.CNotificationMode workNotificationMode = workSendConfiguration.NotificationMode;
                    workNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                    workNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
                }

                DataObjectV727.Device.Address.Parameter.CEmailInfo workEmailInfo = workSendConfiguration.EmailInfo;
                workEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                workEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

                workSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

                {
                    DataObjectV727.Device.Address.Parameter.CAddressInfo workAddressInfo = workSendConfiguration.AddressInfo;
                    // The send mode is copied alongside the settings of every transport below; all
                    // of them are copied whichever mode is selected.
                    workAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

                    {
                        workAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
                    }

                    {
                        DataObjectV727.Device.Address.Parameter.CFtpServerMode workFtpServerMode = workAddressInfo.FtpServerMode;
                        workFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                        // Credentials are copied verbatim, with no transformation.
                        workFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                        workFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                        workFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;

                        workFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                        workFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;

                        workFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                        workFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
                    }

                    {
                        DataObjectV727.Device.Address.Parameter.CSmbMode workSmbMode = workAddressInfo.SmbMode;
                        workSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                        workSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                        workSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                        workSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
                    }

                    {
                        DataObjectV727.Device.Address.Parameter.CBoxMode workBoxMode = workAddressInfo.BoxMode;
                        workBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                        workBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
                    }

                    // The fax and SIP fax numbers are copied even for entries that
                    // IsEnableSendMode would reject, because ConvertItem itself does not filter.
                    workAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

                    {
                        workAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
                    }

                    workAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

                    {
                        DataObjectV727.Device.Address.Parameter.CIPAddressFaxMode workIPAddressFaxMode = workAddressInfo.IPAddressFaxMode;
                        workIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                        workIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
                    }

                    {
                        DataObjectV727.Device.Address.Parameter.CWebDavMode workWebDavMode = workAddressInfo.WebDavMode;
                        workWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                        workWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                        workWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                        workWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                        workWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                        workWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                        workWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
                    }

                    {
                        // This is the address-info number, separate from the top-level AbbrNo
                        // copied at the start.
                        workAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                    }


                    {
                        workAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
                    }
                    
                    
                    {
                        //S/MIME情報
                        workAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                        // Certificate size and data come from the same source object, so the two
                        // stay consistent with each other.
                        workAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                        workAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                        workAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                        // SmimeData is a separate member of the address info, not part of
                        // SmimeSetting.
                        workAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
                    }
                }
            }
            
            {
                // The fax configuration follows the same in-place pattern: each nested object must
                // already exist on the destination.
                DataObjectV727.Device.Address.Parameter.CFaxConfiguration workFaxConfiguration = work.FaxConfiguration;

                {
                    workFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
                }

                {
                    DataObjectV727.Device.Address.Parameter.CFaxCommonMode workFaxCommonMode = workFaxConfiguration.FaxCommonMode;
                    workFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

                    {
                        DataObjectV727.Device.Address.Parameter.CCommLine workCommLine = workFaxCommonMode.CommLine;
                        workCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                        workCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
                    }

                    workFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                    workFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                    workFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

                    {
                        DataObjectV727.Device.Address.Parameter.CInOutSide workInOutSide = workFaxCommonMode.InOutSide;
                        workInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                        workInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
                    }

                    workFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;

                    workFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
                }

                {
                    DataObjectV727.Device.Address.Parameter.CFaxSendMode workFaxSendMode = workFaxConfiguration.FaxSendMode;
                    workFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                    workFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                    workFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                    workFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                    workFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

                    {
                        DataObjectV727.Device.Address.Parameter.CTimer workTimer = workFaxSendMode.Timer;
                        workTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

                        {
                            DataObjectV727.Device.Address.Parameter.CTimeAccessValue workTimeAccessValue = workTimer.TimeAccessValue;
                            workTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                            workTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
                        }
                    }

                    workFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                    workFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
                }

                {
                    DataObjectV727.Device.Address.Parameter.CCapability workCapability = workFaxConfiguration.IfaxMode.Capability;
                    // The source holds these capabilities as strings. ChengeBoolean turns an empty
                    // string into false and otherwise uses Convert.ToBoolean, so text other than
                    // true or false (in any case) throws FormatException.
                    workCapability.IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability);

                    {
                        DataObjectV727.Device.Address.Parameter.CResolutionCapability rcCapability = workCapability.ResolutionCapability;
                        // All five resolution flags go through the same string-to-bool conversion.
                        rcCapability.IsResol200_100 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                        rcCapability.IsResol200_200 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                        rcCapability.IsResol300_300 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                        rcCapability.IsResol400_400 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                        rcCapability.IsResol600_600 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
                    }

                    {
                        DataObjectV727.Device.Address.Parameter.CPaperCapability pcCapability = workCapability.PaperCapability;
                        // Paper width and compression flags are already booleans on the source and
                        // are copied directly.
                        pcCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                        pcCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                        pcCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
                    }

                    {
                        DataObjectV727.Device.Address.Parameter.CCompression compression = workCapability.Compression;
                        compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                        compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                        compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                        compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
                    }
                }
            }

            // The edit flag is set last and mapped through GetEditFlag. A slot reused by
            // MoveCollection therefore loses its Deleted or Registered flag and takes the source
            // entry's flag.
            work.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            // The returned object is the same instance that dest now refers to.
            return dest;
        }


    }
}
