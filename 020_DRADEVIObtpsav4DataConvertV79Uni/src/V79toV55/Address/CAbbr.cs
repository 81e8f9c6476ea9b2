/*
 * Converts version 79 abbreviated address entries into version 55 entries in three ways.
 * CreateCollection builds a new list and drops entries whose send mode is NotRegistered.
 * MoveCollection writes eligible sources into the Modified or Deleted slots of an existing list,
 * starting at a given index. Convert copies by reflection on top of defaults and keeps every
 * entry. CreateCollection and MoveCollection share ConvertItem, which maps fields by hand. It
 * creates a target when it is given null and otherwise overwrites the given object in place.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV55.Address
{
    public class CAbbr
    {
        /// <summary>
        /// Builds a new list in source order. For example, three sources with one NotRegistered
        /// entry give a list of two. sourceList must not be null, because foreach would throw on
        /// it.
        /// </summary>
        public static DataObjectV55.Device.Address.CAbbrCollection CreateCollection(DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV55.Device.Address.CAbbrCollection DestList = new DataObjectV55.Device.Address.CAbbrCollection();
            DataObjectV55.Device.Address.CAbbr _dest = null;

            foreach (DataObjectV79.Device.Address.CAbbr source in sourceList)
            {
                // オリジナルサイズの送先タイプは取込しない
                if (!IsEnableSendMode(source))
                {
                    continue;
                }

                // Resetting _dest to null on each pass makes ConvertItem create a fresh object.
                // Without the reset, every later entry would overwrite the previous object, and
                // the list would hold the same instance several times.
                _dest = null;

                DestList.Add(ConvertItem(source, ref _dest));
            }

            return DestList;
        }

        /// <summary>
        /// Works in two passes. It first collects the indexes of slots from intStartIndex onward
        /// whose flag is Modified or Deleted, then fills those slots in order from eligible
        /// sources. It returns how many slots were written. The items of destList are changed in
        /// place, and the list reference itself is never reassigned.
        /// </summary>
        public static Int32 MoveCollection(DataObjectV79.Device.Address.CAbbrCollection sourceList, ref DataObjectV55.Device.Address.CAbbrCollection destList, Int32 intStartIndex)
        {
            // intDestIndex grows by one element per matching slot through Array.Resize, so its
            // length always equals intDestIndexCount.
            Int32[] intDestIndex = null;
            int intDestIndexCount = 0;
            int loop = 0;
            Int32 intCount = 0;

            DataObjectV55.Device.Address.CAbbrCollection DestList = destList;
            // Nothing is moved when the start index is beyond the last slot.
            // Example: with 10 slots, start 10 returns 0.
            if (intStartIndex < DestList.Count)
            {
                // For example, slot flags of other, Modified, Deleted and Modified with a start of
                // 1 collect the indexes 1, 2 and 3. A start of 0 would skip slot 0 too, because
                // its flag does not qualify.
                for (int idx = intStartIndex; idx <= DestList.Count - 1; idx++)
                {
                    switch (DestList[idx].EditFlag)
                    {
                        case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            Array.Resize(ref intDestIndex, intDestIndexCount + 1);
                            intDestIndex[intDestIndexCount] = idx;
                            intDestIndexCount++;
                            break;
                    }
                }

                // With no qualifying slot the source list is never read and the method returns 0.
                if (intDestIndexCount > 0)
                {
                    foreach (DataObjectV79.Device.Address.CAbbr source in sourceList)
                    {
                        // Only sources flagged Registered, Modified or Deleted take part. Sources
                        // with any other flag are passed over and use no slot.
                        switch (source.EditFlag)
                        {
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // オリジナルサイズの送先タイプ以外を取込
                                if (IsEnableSendMode(source) && intCount < intDestIndexCount)
                                {
                                    // intCount is capped at intDestIndexCount, so sources beyond
                                    // the number of editable slots are not copied.
                                    DataObjectV55.Device.Address.CAbbr _dest = DestList[intDestIndex[intCount]];
                                    // _dest already holds the slot's object, so ConvertItem
                                    // overwrites it in place and does not create a new one. The
                                    // slot's EditFlag ends up as the mapped source flag.
                                    ConvertItem(source, ref _dest);
                                    intCount++;
                                }

                                break;
                        }
                    }
                }
            }

            // For example, three qualifying slots and five eligible sources return 3, and the last
            // two sources are not used.
            return intCount;
        }

        /// <summary>
        /// Returns false only when the entry's send mode is NotRegistered. Every other send mode,
        /// including values added later, counts as enabled.
        /// </summary>
        private static bool IsEnableSendMode(DataObjectV79.Device.Address.CAbbr source)
        {
            switch (source.WhatIsMySendMode())
            {
                case DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered://オリジナルサイズ
                    return false;
                default:
                    return true;
            }
        }

        /// <summary>
        /// Copies the fields one by one into dest and creates dest only when it is null, so a
        /// caller's existing object is reused. The nested source objects must not be null. The
        /// target also needs existing SendConfiguration and FaxConfiguration objects, because of
        /// the nested objects only ReferLicence is replaced here.
        /// </summary>
        public static DataObjectV55.Device.Address.CAbbr ConvertItem(DataObjectV79.Device.Address.CAbbr source, ref DataObjectV55.Device.Address.CAbbr dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV55.Device.Address.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is always replaced and fixed to "Level" with group "0". Only
            // ReferPossibleLevel comes from the source, so a source group number is not carried
            // over.
            dest.ReferLicence = new DataObjectV55.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";
            // Everything under SendConfiguration and FaxConfiguration is assigned directly, so
            // these values come from the source whatever the target held before.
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
            // In v79 the resolution capabilities are strings, and in v55 they are booleans.
            // ChengeBoolean converts each one.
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
            // The edit flag is mapped last through the shared helper and is never copied as a raw
            // value.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// An empty string gives false. Any other text goes to Convert.ToBoolean, which accepts
        /// "True" or "False" in any letter case, returns false for null and throws FormatException
        /// for any other text.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            if (strParam == "")
            {
                return false;
            }

            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// Unlike CreateCollection, this keeps every entry, NotRegistered ones included, and
        /// converts each one by reflection instead of ConvertItem.
        /// </summary>
        public static DataObjectV55.Device.Address.CAbbrCollection Convert(DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV55.Device.Address.CAbbrCollection DestList = new DataObjectV55.Device.Address.CAbbrCollection();

            foreach (DataObjectV79.Device.Address.CAbbr source in sourceList)
            {
                DestList.Add(Convert(source));
            }

            return DestList;
        }

        public static DataObjectV55.Device.Address.CAbbr Convert(DataObjectV79.Device.Address.CAbbr source)
        {
            DataObjectV55.Device.Address.CAbbr dest = new DataObjectV55.Device.Address.CAbbr();

            // Defaults are set before the transfer, so any member the reflection copy does not
            // reach keeps its default value.
            dest.SetDefault(true);

            // Transfer takes a ref object, so dest is passed through an object variable. The
            // method returns dest, not prop, so it relies on Transfer filling that same instance.
            object prop = dest;

            CTransferByReflection.Transfer(source, ref prop, CTransferByReflection.CopyMethod.FieldToProp);

            // This runs after the transfer, so the mapped flag replaces whatever the reflection
            // copy wrote to EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
