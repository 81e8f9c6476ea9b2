// Written from the V79toV515s copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV515s.UserAuth
{
    using static DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

    /// <summary>
    /// Converts V719 user records into V515s user objects, either as a new collection or by writing
    /// into entries already held in a V515s collection. CreateCollection and MoveCollection both
    /// send each item through ConvertItem. ConvertItem builds the auth setting with
    /// ConvertAuthUserSetting and the counter lists with ConvertTypeCounter and ConvertSizeCounter.
    /// The CAppOption argument is handed on from the collection methods to ConvertItem and then to
    /// ConvertAuthUserSetting. All members are static and keep no state between calls.
    /// </summary>
    public class CUser
    {

#region CreateCollection
        public static DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {

            // The result is always a new collection in source order, one entry per source item. A
            // null source item becomes a null entry, because ConvertItem returns null for it.
            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo item in sourceList)
            {
                destList.Add(ConvertItem(item, null, oAppOption));
            }

            return destList;

        }

#endregion

#region MoveCollection
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {

            // i walks destList. j counts the collected targets and is the next free slot in
            // arrEditFlag. idxInDestList counts the writes done and is returned.
            int i = 0;
            int j = 0;
            int idxInDestList = 0;
            int[] arrEditFlag = null;

            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection dat515List = default(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection);

            // dat515List only aliases the caller's collection, so items changed through it are the
            // caller's items.
            dat515List = destList;
            // Nothing is done when intStartIndex is past the last index. In that case the method
            // returns 0.
            if (intStartIndex <= (dat515List.Count - 1))
            {
                // Targets are the entries from intStartIndex onward whose flag is Modified or
                // Registered. Example: flags [Registered, other, Modified] with intStartIndex 0
                // give arrEditFlag {0, 2} and j = 2.
                for (i = intStartIndex; i <= dat515List.Count - 1; i++)
                {
                    if (dat515List[i].EditFlag == EEditFlag.Modified ||  dat515List[i].EditFlag == EEditFlag.Registered)
                    {
                        // Grows the index array one slot per match. On the first match
                        // Array.Resize creates the array from null.
                        System.Array.Resize(ref arrEditFlag, j + 1);
                        arrEditFlag[j] = i;
                        j = j + 1;
                    }
                }
                // With no target there is nothing to write into, so sourceList is not walked and 0
                // is returned.
                if (j > 0)
                {
                    // Items are paired by order. The n-th source item flagged Registered, Modified
                    // or Appended goes into the n-th recorded target. Source items with any other
                    // flag are skipped and use no target. Because Appended has no counterpart in
                    // the target filter, such an item simply takes the next Registered or Modified
                    // slot.
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo dat74 in sourceList)
                    {
                        switch (dat74.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                                // This break exits only the switch. The loop goes on, but once all
                                // j targets are filled the remaining qualifying items are ignored.
                                // Example: j = 2 and three qualifying source items return 2,
                                // leaving the third unconverted.
                                if (idxInDestList >= j) break;
                                // ConvertItem updates the existing object in place. Its
                                // AuthUserSetting is still replaced with a freshly built one, as
                                // ConvertItem does for every call.
                                ConvertItem(dat74, dat515List[arrEditFlag[idxInDestList]], oAppOption);
                                idxInDestList = idxInDestList + 1;
                            break;
                        }
                    }
                }
            }
            // Clears only the local alias. The caller's destList reference and its contents are
            // not affected.
            dat515List = null;

            return idxInDestList;

        }

#endregion

#region ConvertItem
        public static DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {

            // A null source returns null and leaves any supplied dest untouched.
            if (source == null) { return null; }
            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfo(); }

                DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // The auth setting is always built from a null ref, so it is a new object that
                // replaces whatever a reused dest held. It must be assigned before the card and
                // refer-licence steps below, because both write into dest.AuthUserSetting.
                dest.AuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV515s.UserAuth.CUser.ConvertAuthUserSetting(  source.AuthUserSetting,  ref refNull1,  oAppOption);
                if (source.UserAuthData != null)
                {
                        // Card data is copied only when the method string equals "CardAuth"
                        // exactly, using ordinal and case-sensitive string ==. For any other
                        // method, dest.UserAuthData keeps its existing values.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // CardAuthData goes into the new setting built above, so only users
                            // whose method is "CardAuth" receive it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }
                // Without a source counter block, dest.AuthCounter is left as it was. The
                // refer-level copy and refer-group filling at the end of this block are then
                // skipped too.
                if (source.AuthCounter != null)
                {

                    // A source counter block always gets a new V515s counter object, replacing any
                    // counter object a reused dest held.
                    dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CAuthCounter();

                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        int intIndex = 0;
                        int intCount = 0;

                        dest.AuthCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection();

                        // intCount holds the last index, so an empty source list gives -1 and the
                        // loop body never runs. Each of the five counter lists is rebuilt as a new
                        // collection in source order.
                        intCount = source.AuthCounter.TotalCounterList.Count - 1;
                        for (intIndex = 0; intIndex <= intCount; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intIndex], ref refNull2));
                        }

                        dest.AuthCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        intCount = source.AuthCounter.CopyCounterList.Count - 1;

                        for (intIndex = 0; intIndex <= intCount; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intIndex], ref refNull3));
                        }

                        dest.AuthCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        intCount = source.AuthCounter.PrintCounterList.Count - 1;

                        for (intIndex = 0; intIndex <= intCount; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intIndex], ref refNull4));
                        }

                        dest.AuthCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        intCount = source.AuthCounter.ScanFaxCounterList.Count - 1;

                        for (intIndex = 0; intIndex <= intCount; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intIndex], ref refNull5));
                        }

                        // The bound is read before the new size collection is assigned. The two
                        // statements touch different objects, so their order does not change the
                        // result.
                        intCount = source.AuthCounter.TotalSizeCounterList.Count - 1;
                        dest.AuthCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounterCollection();

                        for (intIndex = 0; intIndex <= intCount; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intIndex], ref refNull6));
                        }

                        //NowSetting -> ↓Default値を補完するproc……暫定的に作った
                            dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                            // The refer-level values are copied only here, inside the counter
                            // block. A source without AuthCounter therefore leaves the new
                            // setting's refer level as the constructor made it.
                            dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CUserReferLicenceGroup oReferLicenceGroup = default(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                            // Appends 20 new refer groups whose ReferGroupNo is the string "1"
                            // through "20". Only the number is set here on each group. The list is
                            // added to, not cleared, so it ends with 20 more entries than the new
                            // setting started with.
                            for (int index = 1; index <= 20; index++)
                            {
                                oReferLicenceGroup = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                                oReferLicenceGroup.ReferGroupNo = index.ToString();
                                dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(oReferLicenceGroup);
                            }

                }
                // EditFlag is translated from the V719 enum to the V515s enum by the shared
                // helper. IsExecuteCounterClear is copied unchanged.
                dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV515s.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }
#endregion

#region Sub routine
        public static DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {

            // The target is created only when the ref argument is null, and because dest is by ref
            // the caller's variable points to it too. The oAppOption parameter is not read in this
            // method.
            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting(); }

                // Identity, password, track and icon fields are copied without any change.
                dest.AuthNo = source.AuthNo;
                dest.UserType = source.UserType;
                dest.Address = source.Address;
                dest.UserName = source.UserName;
                dest.OverWritePassword = source.OverWritePassword;
                dest.Password = source.Password;
                dest.TargetTrackType = source.TargetTrackType;
                dest.TrackID = source.TrackID;
                dest.TrackName = source.TrackName;
                dest.IconID = source.IconID;

                    // Limits are copied here and kept. The IsPrint and IsSend values copied in
                    // this block are later forced to true further down.
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                dest.ColorSend.IsSend = source.ColorSend.IsSend;

                    // All six IsEnable flags are copied first. Five of them (print, scan,
                    // print-send, copy and fax send) are then overwritten from the EnableXxx2
                    // strings below; only IsEnableBox keeps the copied value.
                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    //新増項目
                    if (source.FunctionLimit.EnableAddressManualInput == "FaxOnly")
                    {
                        // A manual address input of "FaxOnly" becomes "Off". Every other value,
                        // including null, is carried over unchanged.
                        dest.FunctionLimit.EnableAddressManualInput = "Off";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    }
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;

                        // Each EnableXxx2 string maps to a boolean. Exactly "Off" gives false, and
                        // any other value gives true, including null or "BlackOnly". Example:
                        // EnableCopy2 "BlackOnly" sets IsEnableCopy to true.
                        if (source.FunctionLimit.EnablePrint2 == "Off")
                        {
                            dest.FunctionLimit.IsEnablePrint = false;
                        }
                        else
                        {
                            dest.FunctionLimit.IsEnablePrint = true;
                        }
                        if (source.FunctionLimit.EnablePrintSend2 == "Off")
                        {
                            dest.FunctionLimit.IsEnablePrintSend = false;
                        }
                        else
                        {
                            dest.FunctionLimit.IsEnablePrintSend = true;
                        }
                        if (source.FunctionLimit.EnableCopy2 == "Off")
                        {
                            dest.FunctionLimit.IsEnableCopy = false;
                        }
                        else
                        {
                            dest.FunctionLimit.IsEnableCopy = true;
                        }
                        if (source.FunctionLimit.EnableScan2 == "Off")
                        {
                            dest.FunctionLimit.IsEnableScan = false;
                        }
                        else
                        {
                            dest.FunctionLimit.IsEnableScan = true;
                        }
                        if (source.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            dest.FunctionLimit.IsEnableFaxSend = false;
                        }
                        else
                        {
                            dest.FunctionLimit.IsEnableFaxSend = true;
                        }

                    // Colour send, colour print and black-and-white print are set to true
                    // unconditionally, replacing the values copied earlier. The "All"/"BlackOnly"
                    // colour rules used by the track converter are not applied to users.
                    dest.ColorSend.IsSend = true;
                    dest.ColorPrint.IsPrint = true;
                    dest.BwPrint.IsPrint = true;


                    // The four box-number limit fields are copied unchanged.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


            return dest;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // This local shares the method's name and only holds dest until the return. The result
            // is the same object the ref parameter now refers to.
            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter = default(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter);

            // The target is created only when the ref argument is null. The counter type and count
            // are then copied unchanged, as in the track converter's version.
            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter(); }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            ConvertTypeCounter = dest;

            return ConvertTypeCounter;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // This local shares the method's name and only holds dest until the return, as in
            // ConvertTypeCounter above.
            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter = default(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter);

            // The target is created only when the ref argument is null. The size code and count
            // are then copied unchanged.
            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter(); }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            ConvertSizeCounter = dest;

            return ConvertSizeCounter;
        }
#endregion

    }
}
