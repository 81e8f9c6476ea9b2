
/*
 * Converts address book entries from the V66 data objects to the V711 data objects by two routes.
 * CreateCollection and MoveCollection pass each entry through IsEnableSendMode and then copy it
 * field by field with ConvertItem, into new records or over chosen slots of an existing list.
 * Convert keeps every entry and builds each record from V711 defaults, then fills it with a
 * reflection-based transfer. Each route sets the edit flag by mapping it through the common
 * helper. The class holds no state, so its methods can be called in any order.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V66toV711.Address
{
    using V66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device;
    using V711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device;

/// <summary>
/// Converts address book entries from the V66 layout to the V711 layout. CreateCollection and
/// MoveCollection drop entries whose send mode V711 does not take, while Convert keeps every entry.
/// </summary>
public class CAbbr
{
    /// <summary>
    /// Builds a new V711 list, in source order, from only the entries that IsEnableSendMode accepts.
    /// An empty source gives an empty list. Each entry is built from scratch by ConvertItem.
    /// </summary>
    public static V711.Address.CAbbrCollection CreateCollection(V66.Address.CAbbrCollection sourceList)
    {
        // The new list grows only by accepted entries, so its count can be smaller than the
        // source's.
        V711.Address.CAbbrCollection dest = new V711.Address.CAbbrCollection();
        foreach (V66.Address.CAbbr source in sourceList)
        {
            if (IsEnableSendMode(source) == true)
            {
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr refNull1 = null;
                // refNull1 starts as null, so ConvertItem allocates a fresh record for each
                // accepted entry and no record is shared between entries.
                dest.Add(CAbbr.ConvertItem(source, ref refNull1));
            }
        }
        return dest;
    }

    /// <summary>
    /// Overwrites reusable slots of an existing V711 list with accepted V66 entries and returns how
    /// many were written. Slots are entries from intStartIndex on flagged Deleted or NotRegistered,
    /// in ascending order. Sources are entries flagged Registered, Modified or Appended that pass
    /// IsEnableSendMode, in list order. Example: with slots 2 and 5, a Registered non-Smb entry
    /// writes 2, an Appended Smb entry is skipped, a Modified non-Smb entry writes 5, and a fourth
    /// finds no slot, so 2 is returned.
    /// </summary>
    public static int MoveCollection(V66.Address.CAbbrCollection sourceList, ref V711.Address.CAbbrCollection destList, int intStartIndex)
    {
        //Collection append or replace
        int[] selectdest = null;
        // Number of slots found, which is also the length of selectdest.
        int intCopyCount = 0;
        // Position in selectdest of the next slot to write; at the end it is the count returned.
        int intDestIndex = 0;
        // A start index past the last entry, or an empty destination list, skips everything and
        // returns 0.
        if (intStartIndex <= destList.Count - 1)
        {
            //Dest Index
            for (int i = intStartIndex; i <= destList.Count - 1; i++)
            {
                //Item Replace
                switch (destList[i].EditFlag)
                {
                    case V711.Common.CEnumDefine.EEditFlag.Deleted:
                    case V711.Common.CEnumDefine.EEditFlag.NotRegistered:
                        // Grows the array by one for each slot found, so selectdest stays null
                        // when none match, and the source list is then not read.
                        System.Array.Resize(ref selectdest, intCopyCount + 1);
                        selectdest[intCopyCount] = i;
                        intCopyCount += 1;
                    break;
                }
            }

            //if items replace
            if (intCopyCount > 0)
            {
                //Collection Items selct
                foreach (V66.Address.CAbbr source in sourceList)
                {
                    // Entries with any other edit flag, such as Deleted, never take a slot.
                    switch (source.EditFlag)
                    {
                        case V66.Common.CEnumDefine.EEditFlag.Registered:
                        case V66.Common.CEnumDefine.EEditFlag.Modified:
                        case V66.Common.CEnumDefine.EEditFlag.Appended:
                            // The send-mode check runs before the slot check, so an entry rejected
                            // here neither writes nor uses up a slot.
                            if (CAbbr.IsEnableSendMode(source) == true)
                            {
                                // This break leaves only the switch; the foreach keeps running
                                // over the remaining sources without writing.
                                if (intDestIndex >= intCopyCount)
                                {
                                    break;
                                }
                                { var refItem = destList[selectdest[intDestIndex]]; CAbbr.ConvertItem(source, ref refItem); destList[selectdest[intDestIndex]] = refItem; }
                                intDestIndex += 1;
                            }
                        break;
                    }
                }
            }
        }
        return intDestIndex;
    }

    //Check Send Mode
    private static bool IsEnableSendMode(V66.Address.CAbbr source)
    {
        // Smb and NotRegistered send modes are rejected; every other value, including any value
        // not named here, is accepted.
        switch (source.WhatIsMySendMode())
        {
            case V66.Common.CEnumDefine.SendModeType.Smb:
            case V66.Common.CEnumDefine.SendModeType.NotRegistered:
                return false;
                break;
            default:
                return true;
            break;
        }
    }

    /// <summary>
    /// Copies a V66 entry onto dest field by field and returns dest. A null dest is replaced by a
    /// new record, which the by-ref parameter hands back to the caller. A supplied dest, as
    /// MoveCollection passes, is overwritten in place. Nested objects such as SendConfiguration and
    /// FaxConfiguration are written into but not created, so they must already exist on dest.
    /// </summary>
    public static V711.Address.CAbbr ConvertItem(V66.Address.CAbbr source, ref V711.Address.CAbbr dest)
    {

        if (dest == null)
        {
            dest = new V711.Address.CAbbr();
        }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            //ReferLicence
            dest.ReferLicence = new V711.Address.Parameter.CReferLicence();
            // The refer licence is always rebuilt with fixed values, mode "Level" and group "0",
            // with only the level taken from the source. Any group setting a reused dest had is
            // therefore dropped.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            //SendConfiguration
                dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

                //NotificationMode
                    dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                    dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

                //EmailInfo
                    dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                    dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

                dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

                //AddressInfo
                    dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

                    //EmailMode
                    dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

                    //FtpServerMode
                        dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

                    //SmbMode
                        dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                        dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                        dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                        dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

                    //BoxMode
                        dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                        dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

                    //FaxMode
                    dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

                    //IFaxMode
                    dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

                    //SipFaxMode
                    dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

                    //IPAddressFaxMode
                        dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                        dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

                    //WebDavMode
                        dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                        dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                        dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                        dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                        dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                        dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                        dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
                    // The address-level entry and group numbers are copied separately from the
                    // top-level AbbrNo set at the start.
                    dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                    dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

                    // email SMIME setting start:
                    dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                    dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
                    // email SMIME setting eof


            //FaxConfiguration

                dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

                //CFaxCommonMode
                    dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
                    //CCommLine
                        dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                        dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

                    dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                    dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                    dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

                    //CInOutSide
                        dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                        dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

                    dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                    dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

                //CFaxSendMode
                    dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                    dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;

                    dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                    dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                    dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

                    //Timer
                        dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                        //TimeAccessValue

                            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                            // Only the enable flag and the hour and minute of the timer are
                            // carried over.
                            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

                    //TxPWD
                    dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                    dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;


                //CIfaxMode
                    //ccapability
                        dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
                        //resoluition
                            // The V66 resolution flags are strings. ChengeBoolean turns an empty
                            // string into False.
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

                        //PaperCapability
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;



            //EditFlag
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

        return dest;
    }


    /// <summary>
    /// Turns a V66 string flag into a bool. An empty string gives false. Any other text goes to
    /// System.Convert.ToBoolean, which accepts "True" or "False" in any letter case, ignoring
    /// surrounding spaces, and throws FormatException for any other text. A null string does not
    /// equal "" and reaches Convert.ToBoolean, which returns false for null.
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


    //-------------------------------------------------------------------------
    //機能　：Convert関数（List）
    //引数　：sourceList: 変換前List(CurrentVersion)
    //戻り値：変換後List(NewVersion)
    //機能説明：List(v1_0)の内容をList(v2_0)の内容にコピーする
    //備考　：
    //-------------------------------------------------------------------------
    public static V711.Address.CAbbrCollection Convert(V66.Address.CAbbrCollection sourceList)
    {
        // Unlike CreateCollection, this filters out no entry: every source entry, whatever its
        // send mode or edit flag, gets one record, in source order.
        V711.Address.CAbbrCollection destList = new V711.Address.CAbbrCollection();
        foreach (V66.Address.CAbbr source in sourceList)
        {
            // Each element goes through the single-entry overload, so a new record is built for
            // every entry.
            destList.Add(CAbbr.Convert(source));
        }
        return destList;
    }

    //-------------------------------------------------------------------------
    //機能　：Convert関数（Parameter）
    //引数　：source: 変換前Parameter(CurrentVersion)
    //戻り値：変換後Parameter(NewVersion)
    //機能説明：Parameter(v1_0)の内容をParameter(v2_0)の内容にコピーする
    //備考　：
    //-------------------------------------------------------------------------
    public static V711.Address.CAbbr Convert(V66.Address.CAbbr source)
    {
        // Builds a new record, sets its V711 defaults, and hands it to
        // CTransferByReflection.Transfer with the PropToProp method. The edit flag is then set by
        // mapping rather than left to the transfer, because the two enums are separate types.
        V711.Address.CAbbr dest = new V711.Address.CAbbr();
        // Defaults are set before the transfer, so members the transfer does not fill keep their
        // V711 defaults.
        dest.SetDefault(true);
        { object refObj = dest; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }
        // from 6.5 start
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
        // from 6.5 end
        return dest;
    }

}
}
