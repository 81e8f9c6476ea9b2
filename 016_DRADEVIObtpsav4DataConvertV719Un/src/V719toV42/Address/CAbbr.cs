/*
 * Converts V719 abbreviated address entries (CAbbr) into the V42 form, one entry at a time or as a
 * whole collection. CreateCollection and MoveCollection both go through IsEnableSendMode, which
 * drops entries whose send mode is SMB, Email or NotRegistered, and then through ConvertItem,
 * which copies field by field. CreateCollection builds a new collection, while MoveCollection
 * overwrites existing destination entries that are marked as free. The Convert overloads take a
 * different path: they copy every entry by reflection, with no send-mode filter.
 */
using System;
using System.Collections.Generic;
using DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address;
using AddressParameter = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DataObject = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DestAddress = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address;
using DestDefine = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter;
using DestEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine;
using SourceEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV42.Address
{
    /// <summary>
    /// Holds only static members and no state, so calls can be made in any order.
    /// </summary>
    public class CAbbr
    {
        #region メンバ

        /// <summary>
        /// Keeps source order and skips entries rejected by IsEnableSendMode. For example, if the
        /// sources have send modes Fax, Smb and Ftp, the result holds two entries, converted from
        /// the Fax and Ftp sources. An empty source list gives an empty collection.
        /// </summary>
        public static CAbbrCollection CreateCollection(DataObject.CAbbrCollection sourceList)
        {
            CAbbrCollection destList = new CAbbrCollection();
            foreach (DataObject.CAbbr source in sourceList)
            {
                // dest is reset to null on every pass so that ConvertItem allocates a new object
                // each time; reusing the previous entry would add the same instance to the list
                // more than once.
                DestAddress.CAbbr dest = null;
                if (IsEnableSendMode(source) == true)
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
        /// 削除済みの位置へ変換結果を上書きする
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <returns>上書きした件数</returns>
        public static int MoveCollection(DataObject.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            // First collects the indexes, from intStartIndex to the end, whose EditFlag is Deleted
            // or NotRegistered. Qualifying sources then overwrite those slots in ascending order.
            // For example, with flags [Registered, Deleted, Registered, NotRegistered, Deleted]
            // and intStartIndex 1, the free slots are 1, 3 and 4. Three qualifying sources fill
            // them and a fourth is not moved, so the method returns 3.
            List<int> freeIndexList = new List<int>();
            int moveCount = 0;
            // destList is never reassigned; the entries already in it are changed in place, so the
            // caller sees the result through its own collection.
            CAbbrCollection target = destList;
            // The range is only scanned when intStartIndex is within the list, so an empty list
            // moves nothing and returns 0.
            if (intStartIndex < target.Count)
            {
                int lastIndex = target.Count - 1;
                for (int index = intStartIndex; index <= lastIndex; index++)
                {
                    DestEnumDefine.EEditFlag destFlag = target[index].EditFlag;
                    if (destFlag == DestEnumDefine.EEditFlag.Deleted || destFlag == DestEnumDefine.EEditFlag.NotRegistered)
                    {
                        freeIndexList.Add(index);
                    }
                }

                // With no free slot, no source is examined and the count stays 0.
                if (freeIndexList.Count > 0)
                {
                    foreach (DataObject.CAbbr source in sourceList)
                    {
                        SourceEnumDefine.EEditFlag sourceFlag = source.EditFlag;
                        // Only sources in these three states can take a slot; any other state is
                        // skipped and uses no slot.
                        if (sourceFlag == SourceEnumDefine.EEditFlag.Registered
                            || sourceFlag == SourceEnumDefine.EEditFlag.Appended
                            || sourceFlag == SourceEnumDefine.EEditFlag.Modified)
                        {
                            if (IsEnableSendMode(source) == true)
                            {
                                // moveCount indexes the free slots; once every free slot is
                                // filled, the remaining sources are not moved.
                                if (moveCount >= freeIndexList.Count)
                                {
                                    break;
                                }
                                // Here dest is the existing, non-null entry. ConvertItem writes
                                // onto that same object and does not create a new one, so the slot
                                // keeps its identity and only its contents change.
                                DestAddress.CAbbr dest = target[freeIndexList[moveCount]];
                                ConvertItem(source, ref dest);
                                moveCount++;
                            }
                        }
                    }
                }
            }

            // Sources left over after all free slots are filled are not reported; the caller gets
            // only the number of slots overwritten.
            return moveCount;
        }

        /// <summary>
        /// 変換の対象となる発信モードかどうかを判定する
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static Boolean IsEnableSendMode(DataObject.CAbbr source)
        {
            // Every send mode other than the three listed below counts as convertible.
            SourceEnumDefine.SendModeType sendModeType = source.WhatIsMySendMode();

            if (
                sendModeType == SourceEnumDefine.SendModeType.Smb // SMB
                || sendModeType == SourceEnumDefine.SendModeType.Email // メール受信
                || sendModeType == SourceEnumDefine.SendModeType.NotRegistered // 返信
            )
            {
                return false;
            }
            return true;
        }

        public static DestAddress.CAbbr ConvertItem(DataObject.CAbbr source, ref DestAddress.CAbbr dest)
        {
            // A non-null dest is updated in place: any member this method does not assign keeps
            // its earlier value, which is what MoveCollection relies on when it reuses a slot.
            if (dest == null)
            {
                dest = new DestAddress.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is always replaced by a new object. Only ReferPossibleLevel comes from
            // the source; UseReferLicence is fixed to "Level" and ReferGroupNo to "0".
            dest.ReferLicence = new DestDefine.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            // The nested objects from here on are reached through dest's existing properties and
            // are not created, so they must already be non-null, or a NullReferenceException
            // follows. The local variables point to the same objects, so writing through them
            // changes dest.
            DestDefine.CSendConfiguration _SendCfg = dest.SendConfiguration;
            _SendCfg.SendGroup = source.SendConfiguration.SendGroup;
            DestDefine.CNotificationMode _NotificationMode = _SendCfg.NotificationMode;
            _NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            _NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            DestDefine.CEmailInfo _EmailInfo = _SendCfg.EmailInfo;
            _EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            _EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            _SendCfg.TargetAddressType = source.SendConfiguration.TargetAddressType;

            DestDefine.CAddressInfo _AddressInfo = _SendCfg.AddressInfo;
            _AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            _AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            DestDefine.CFtpServerMode _FtpServerMode = _AddressInfo.FtpServerMode;
            _FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            _FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            _FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            _FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            _FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            _FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            _FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            _FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            DestDefine.CSmbMode _SmbMode = _AddressInfo.SmbMode;
            _SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            _SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            _SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            _SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            DestDefine.CBoxMode _BoxMode = _AddressInfo.BoxMode;
            _BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            _BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            _AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            _AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            _AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            DestDefine.CIPAddressFaxMode _IPAddressFaxMode = _AddressInfo.IPAddressFaxMode;
            _IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            _IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            DestDefine.CWebDavMode _WebDavMode = _AddressInfo.WebDavMode;
            _WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            _WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            _WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            _WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            _WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            _WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            _WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            _AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            _AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            _AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            _AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            _AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            _AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            _AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            DestDefine.CFaxConfiguration _FaxConfiguration = dest.FaxConfiguration;
            _FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            DestDefine.CFaxCommonMode _FaxCommonMode = _FaxConfiguration.FaxCommonMode;
            _FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            DestDefine.CCommLine _CommLine = _FaxCommonMode.CommLine;
            _CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            _CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            //[V71]追加 4Line_NoneLine_Fax_DS_T2008_042対応
            if (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") || source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))
            {
                _CommLine.CommLine = "None";
            }
            _FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            _FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            _FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            DestDefine.CInOutSide _InOutSide = _FaxCommonMode.InOutSide;
            _InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            _InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            _FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            _FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            DestDefine.CFaxSendMode _FaxSendMode = _FaxConfiguration.FaxSendMode;
            _FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            _FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            _FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            _FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            _FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            DestDefine.CTimer _Timer = _FaxSendMode.Timer;
            _Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            DestDefine.CTimeAccessValue _TimeAccessValue = _Timer.TimeAccessValue;
            _TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            _TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            _FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            _FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            DestDefine.CCapability _Capability = _FaxConfiguration.IfaxMode.Capability;
            _Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            DestDefine.CResolutionCapability _ResolutionCapability = _Capability.ResolutionCapability;
            // The source holds resolution support as strings, and ChengeBoolean turns them into
            // the destination's booleans.
            _ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            _ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            _ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            _ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            _ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            DestDefine.CPaperCapability _PaperCapability = _Capability.PaperCapability;
            _PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            _PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            _PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            DestDefine.CCompression _Compression = _Capability.Compression;
            _Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            _Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            _Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            _Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag is set last and mapped from the source enum type to the destination
            // enum type.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// An empty string gives false. Anything else goes to Convert.ToBoolean, which accepts
        /// "True" or "False" in any case, gives false for null and throws FormatException for other
        /// text. For example, "true" gives true and "" gives false.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            if (strParam == "") { return false; }
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// Unlike CreateCollection, this converts every entry, with no send-mode filter, and uses
        /// the reflection path.
        /// </summary>
        public static CAbbrCollection Convert(AddressParameter.CAbbrCollection sourceList)
        {
            CAbbrCollection destList = new CAbbrCollection();

            foreach (AddressParameter.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        public static DestAddress.CAbbr Convert(AddressParameter.CAbbr source)
        {
            DestAddress.CAbbr dest = new DestAddress.CAbbr();
            // Defaults are applied first, so any member the reflection transfer does not fill
            // keeps its default value.
            dest.SetDefault(true);

            object objectDest = dest;
            // Transfer takes a ref object, so dest is passed through an object variable. The lines
            // below keep using dest, not objectDest.
            CTransferByReflection.Transfer(source, ref objectDest, CTransferByReflection.CopyMethod.FieldToProp);

            // EditFlag is assigned after the transfer, so the mapped flag is its final value.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        #endregion //メンバ
    }
}
