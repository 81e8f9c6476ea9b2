
/*
 * Converts V60 address-book abbreviation entries into V711 entries. CreateCollection and
 * MoveCollection both filter source entries through IsEnableSendMode and copy fields explicitly
 * through ConvertItem. The first writes into a new collection and the second into chosen existing
 * entries, with ChengeBoolean turning resolution strings into booleans on the way. The two Convert
 * overloads take a separate route: they start from a defaulted V711 entry, copy properties by
 * reflection and apply no send-mode filter. Every path ends by mapping the edit flag through the
 * CCommon helper.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V60toV711.Address
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V60toV711.Common;
    using V60 = DRADEVIO.bt.psa.v4.DataObjectV60;
    using V711 = DRADEVIO.bt.psa.v4.DataObjectV711;

public class CAbbr
{

    /// <summary>
    /// Returns a new collection holding converted copies of only those source entries whose send
    /// mode is registered, in source order, each as a fresh object. Example: three source entries,
    /// the second with send mode NotRegistered, give a two-entry result.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection sourceList)
    {
        V711.Device.Address.CAbbrCollection destList = new V711.Device.Address.CAbbrCollection();

		foreach (V60.Device.Address.CAbbr Item in sourceList)
		{
			if (IsEnableSendMode(Item))
			{
				// A null reference makes ConvertItem create a new entry rather than write into an
				// existing one.
				DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr refNull1 = null;
				destList.Add(ConvertItem(Item, ref refNull1));
			}
		}

		return destList;
    }

    /// <summary>
    /// Overwrites existing destination entries in place and returns how many were written. Slots
    /// from intStartIndex onward flagged Registered or Modified are collected first. They are then
    /// filled in order by source entries flagged Appended, Modified or Registered whose send mode
    /// is registered. Example: destination flags Registered, Deleted, Modified, Appended from index
    /// 0 give slots 0 and 2; if source A is skipped and B and C qualify, they go to slots 0 and 2
    /// and 2 is returned.
    /// </summary>
    public static int MoveCollection(V60.Device.Address.CAbbrCollection sourceList, ref V711.Device.Address.CAbbrCollection destList, int intStartIndex)
    {
        int[] intListIndexes = null;
        int intListIdx = 0;
        int intListIndex = 0;


        V711.Device.Address.CAbbrCollection refDestList = default(V711.Device.Address.CAbbrCollection);

        // refDestList refers to the same collection object as destList, so writes through it
        // change the caller's collection.
        refDestList = destList;
        // Nothing is done, and 0 is returned, when intStartIndex is past the last index; with 6
        // entries the start must be 5 or less.
        if (intStartIndex <= refDestList.Count - 1)
        {
            for (int intLoop = intStartIndex; intLoop <= refDestList.Count - 1; intLoop++)
            {
                // The flag is compared as an integer against the V711 constants cast the same way;
                // only Registered and Modified slots are taken, and Appended and all other flags
                // are passed over.
                switch (System.Convert.ToInt32(refDestList[intLoop].EditFlag))
                {
                    case (int)V711.Device.Common.CEnumDefine.EEditFlag.Registered:
                    case (int)V711.Device.Common.CEnumDefine.EEditFlag.Modified:
                        // Array.Resize on the initial null creates the first element, then grows
                        // the array by one element per collected slot.
                        System.Array.Resize(ref intListIndexes, intListIdx + 1);
                        intListIndexes[intListIdx] = intLoop;
                        intListIdx += 1;
                    break;
                }
            }


            // コンバート可能な物があった場合だけコンバートしに行く
            if (intListIdx > 0)
            {
                V60.Device.Address.CAbbr refSource = null;
                V711.Device.Address.CAbbr refDest = default(V711.Device.Address.CAbbr);
                foreach (V60.Device.Address.CAbbr Item in sourceList)
                {
                    // This break sits outside the switch, so it ends the loop as soon as every
                    // collected slot has been filled.
                    if (intListIndex >= intListIdx) break;
                    // Source flags are compared as integers against the V60 constants cast the
                    // same way.
                    switch (System.Convert.ToInt32(Item.EditFlag))
                    {
                        case (int)V60.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case (int)V60.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case (int)V60.Device.Common.CEnumDefine.EEditFlag.Registered:
                            // Source entries passing both the flag and the send mode checks
                            // beyond the number of collected slots are not written, since
                            // intListIndexes has exactly that many elements.
                            if (IsEnableSendMode(Item))
                            {
                                refSource = Item;
                                // The slot's existing object is passed by reference; because it is
                                // not null, ConvertItem fills that object instead of creating one,
                                // and the next line stores the same reference back in the slot.
                                refDest = refDestList[intListIndexes[intListIndex]];
                                CAbbr.ConvertItem(refSource, ref refDest);
                                refDestList[intListIndexes[intListIndex]] = refDest;
                                intListIndex += 1;
                            }
                        break;
                    }
                }
            }
        }

        // Clears only the local reference; destList still points at the updated collection.
        refDestList = null;

        return intListIndex;
    }

	/// <summary>
	/// Returns false only when the entry reports send mode NotRegistered, and true for every other
	/// mode, so both CreateCollection and MoveCollection leave unregistered entries out.
	/// </summary>
	private static bool IsEnableSendMode(V60.Device.Address.CAbbr source)
	{
		switch (source.WhatIsMySendMode())
		{
			case V60.Device.Common.CEnumDefine.SendModeType.NotRegistered:
				return false;
			    break;
			default:
				return true;
		    break;
		}
	}

    /// <summary>
    /// Copies the V60 entry onto dest, creating it when null, and returns it; a created object also
    /// reaches the caller through the ref parameter. Most nested parts are written into the
    /// sub-objects dest already holds, but ReferLicence is replaced.
    /// </summary>
    public static V711.Device.Address.CAbbr ConvertItem(V60.Device.Address.CAbbr source, ref V711.Device.Address.CAbbr dest)
    {
        if (dest == null) { dest = new V711.Device.Address.CAbbr(); }
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // A new refer licence always uses level-based reference with group "0" and keeps only
            // the level from the source, so any group setting on a reused dest is dropped.
            dest.ReferLicence = new V711.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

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

                            // Resolution capabilities are strings in the V60 data and booleans in
                            // V711, so each one goes through ChengeBoolean, which treats an empty
                            // string as false.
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

            // The edit flag goes through the CCommon helper of the V60toV711 Common namespace
            // imported at the top of the file.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
        return dest;
    }

    /// <summary>
    /// Returns false for an empty string and otherwise uses Convert.ToBoolean. That call accepts
    /// "True" or "False" in any letter case with surrounding white space and returns false for
    /// null. It throws FormatException for anything else, such as "1".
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
    /// Converts every source entry through the reflection-based overload below, without the
    /// send-mode filter CreateCollection applies, so entries with send mode NotRegistered are kept;
    /// an empty source gives an empty collection.
    /// </summary>
    public static V711.Device.Address.CAbbrCollection Convert(V60.Device.Address.CAbbrCollection sourceList)
    {
        V711.Device.Address.CAbbrCollection destList = new V711.Device.Address.CAbbrCollection();

        foreach (V60.Device.Address.CAbbr data in sourceList)
        {
            destList.Add(Convert(data));
        }

        return destList;
    }

    /// <summary>
    /// Builds a fresh entry from defaults plus a reflection copy, in contrast to the explicit field
    /// copy of ConvertItem.
    /// </summary>
    public static V711.Device.Address.CAbbr Convert(V60.Device.Address.CAbbr source)
    {
        V711.Device.Address.CAbbr dest = new V711.Device.Address.CAbbr();

        // Defaults are applied before the transfer so that the transfer's values win wherever it
        // sets a property, while properties it does not set keep these defaults.
        dest.SetDefault(true);

        { object refObj = dest; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }

        // The edit flag is set after the transfer, so the entry ends up with the mapped V711 value
        // whatever the transfer wrote there.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

        return dest;
    }

}
}
