// Written from the V54toV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V54toV719.UserAuth
{
    using static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter;

    /// <summary>
    /// Converts V54 user records into V719 ones in the same shape as the track converter.
    /// CreateCollection builds a new list, MoveCollection overwrites selected entries, and both
    /// delegate to ConvertItem. ConvertItem builds the setting through ConvertAuthUserSetting,
    /// rebuilds counters, copies card data and seeds refer-licence groups. The slot and source
    /// filters in MoveCollection use different flags from the track version.
    /// </summary>
    public class CUser
    {

        /// <summary>
        /// Produces one destination item per source item in source order, regardless of flags.
        /// oAppOption and IsMonochrome are handed unchanged to every ConvertItem call.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfoCollection sourceList, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection oDest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfo oSource in sourceList)
            {
                oDest.Add(ConvertItem(oSource, null, oAppOption, IsMonochrome));
            }

            return oDest;
        }

        /// <summary>
        /// Writes qualifying source items into qualifying destination slots, in order, and returns
        /// the number written. Slots qualify by V719 flag Changed or OnErrorDuplicate, and source
        /// items by V54 flag Appended, Registered or Deleted. Example: dest flags [Changed,
        /// Registered, OnErrorDuplicate] with intStartIndex 0 give slots 0 and 2. Source flags
        /// [Modified, Deleted, Appended, Registered] then write source 1 to slot 0 and source 2 to
        /// slot 2, skip sources 0 and 3, and return 2.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // Collected destination indexes. j counts them, and intDestIndex counts the slots
            // filled, which is also the result.
            int[] intIndex = null;
            int i = 0;
            int j = 0;
            int intDestIndex = 0;

                // Nothing is done and 0 is returned when intStartIndex is past the last
                // index.
                if (intStartIndex <= destList.Count - 1)
                {
                    // The scan starts at intStartIndex, so earlier slots are never considered.
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        switch (destList[i].EditFlag)
                        {
                            case EEditFlag.Changed:
                            case EEditFlag.OnErrorDuplicate:
                                // Grows by one per hit. Array.Resize also creates the array on the
                                // first hit while intIndex is null.
                                System.Array.Resize(ref intIndex, j + 1);
                                intIndex[j] = i;
                                j += 1;
                            break;
                        }
                    }

                    if (j > 0)
                    {
                        // Source items with Modified, NotRegistered, OnError, OnErrorDuplicate or
                        // any other flag are skipped and take no slot.
                        foreach (DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfo sourceItem in sourceList)
                        {
                            switch (sourceItem.EditFlag)
                            {
                                case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                    // This break leaves only the switch: once all j slots are
                                    // filled, the loop keeps enumerating but writes nothing more.
                                    if (intDestIndex >= j) break;
                                    // Converts in place into the existing destination object,
                                    // whose EditFlag becomes the source's mapped flag, so a
                                    // Deleted source marks that slot Deleted.
                                    ConvertItem(sourceItem, destList[intIndex[intDestIndex]], oAppOption, IsMonochrome);
                                    intDestIndex += 1;
                                break;
                            }
                        }
                    }
                }

            // Returns 0 when intStartIndex is past the end or when no slot or no source item
            // qualifies.
            return intDestIndex;
        }


        /// <summary>
        /// Returns null for a null source. Otherwise it fills dest, creating a CUserInfo when dest
        /// is null, and returns that same object. The steps depend on order: the new
        /// AuthUserSetting must be in place before card data and refer-licence values are written
        /// into it.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo dest, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            if (source == null)
            {
                return null;
            }
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo();
            }

                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // The null ref makes ConvertAuthUserSetting allocate, so dest.AuthUserSetting is
                // always a new object. Any previous setting, including its CardAuthData and
                // refer-licence groups, is discarded.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);
                if (source.UserAuthData != null)
                {
                        // This is an exact, case-sensitive match. For any other method
                        // dest.UserAuthData is left untouched, so an in-place conversion keeps its
                        // old values. dest.UserAuthData is never created here and must already
                        // exist.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // CardAuthData is read from the source setting, not from UserAuthData.
                            // It is written only after the new AuthUserSetting is installed above,
                            // and ConvertAuthUserSetting does not copy it, so this is its only
                            // copy. Moving it above the ConvertAuthUserSetting call would lose it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }

                // Without a source counter, the old dest.AuthCounter stays. The refer-level copy
                // and group seeding below are skipped too, since they sit inside this block.
                if (source.AuthCounter != null)
                {
                    dest.AuthCounter = new bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        int i = 0;
                        // Each counter list is replaced by a new collection and refilled entry by
                        // entry in source order. Each source list must be non-null because Count
                        // is read, and a Count of 0 gives an empty list.
                        dest.AuthCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            // A fresh null on each pass makes ConvertTypeCounter create a separate
                            // counter object per entry.
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }

                        dest.AuthCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }

                        dest.AuthCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }

                        dest.AuthCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }

                        dest.AuthCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }

                        // Written into the AuthUserSetting created above. It reads
                        // source.AuthUserSetting, which must be non-null, with ReferLicence and
                        // ReferLevelSetting present on both sides.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                        // Appends twenty groups numbered "1" to "20" as strings; for example,
                        // intLoop 7 gives ReferGroupNo "7". No source group data is copied, and
                        // the groups are added after whatever the new setting's list already
                        // holds.
                        for (int intLoop = 1; intLoop <= 20; intLoop++)
                        {
                            bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup group = new bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            group.ReferGroupNo = intLoop.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(group);
                        }
                }

                // Set last. Flags GetEditFlag does not map become the V719 zero value.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }


        /// <summary>
        /// Copies identity, password, track, print-limit, function-limit and box-limit fields into
        /// dest, which is allocated through the ref when null. The nested TotalPrint, BwPrint,
        /// ColorPrint, ColorSend, FunctionLimit and BoxNumberLimit objects are not created here and
        /// must exist on dest. CardAuthData and ReferLicence are not copied; ConvertItem fills
        /// those.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting dest, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting();
            }

                dest.AuthNo = source.AuthNo;
                dest.UserType = source.UserType;
                dest.Address = source.Address;
                dest.UserName = source.UserName;
                // OverWritePassword and Password are copied as they are, with no transformation.
                dest.OverWritePassword = source.OverWritePassword;
                dest.Password = source.Password;
                dest.TargetTrackType = source.TargetTrackType;
                dest.TrackID = source.TrackID;
                dest.TrackName = source.TrackName;
                dest.IconID = source.IconID;

                dest.AccountStop = source.AccountStop;

                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                dest.ColorSend.IsSend = source.ColorSend.IsSend;

                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;

                    // On a monochrome device, an exact, case-sensitive "BlackOnly" becomes "All"
                    // for copy, print and print-send. Other values, null included, pass through
                    // unchanged. Example: EnablePrint2 "BlackOnly" yields "All" only when
                    // IsMonochrome is true.
                    if (IsMonochrome)
                    {
                        // BlackOnly → All
                        if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }
                        if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        }
                        if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        }
                    }
                    else
                    {
                        // Colour devices keep all three strings unchanged.
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }

                    // Scan and fax-send limits are copied unchanged in both modes.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;


                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
            return dest;
        }


        /// <summary>
        /// This class's own counter copy: it allocates through the ref when dest is null, then
        /// copies CounterType and Count. A null source throws on the first read.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;

        }

        /// <summary>
        /// Size counters follow the same pattern: allocate through the ref when null, then copy
        /// SizeCode and Count.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;

        }


    }
}
