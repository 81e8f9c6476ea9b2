// Written from the V421toV77 copy of this class in DataConvertV77 (019), read as V7.19.



namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V421toV719.UserAuth
{
    using SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
    using SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth;
    using SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

    /// <summary>
    /// Static converters that turn V421 user-authentication objects into V719 ones.
    /// CreateCollection builds a new list and MoveCollection fills rows of an existing list. Both
    /// go through ConvertItem, which uses the sub-item converters at the end of the class.
    /// </summary>
    public class CUser
    {

#region CreateCollection
        /// <summary>
        /// Converts every source entry in order, whatever its edit flag, into a new destination
        /// item, because ConvertItem gets null as dest. The result has one entry per source entry.
        /// A null source entry makes ConvertItem return null, and that null is handed to Add as is.
        /// </summary>
        public static CUserInfoCollection CreateCollection(SrcUserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            CUserInfoCollection destList = new CUserInfoCollection();
            foreach (SrcUserAuth.CUserInfo item in sourceList)
            {
                destList.Add(ConvertItem(item, null, oAppOption));
            }
            return destList;
        }

#endregion


#region MoveCollection
        /// <summary>
        /// Move Collection
        /// </summary>
        /// <param name="sourceList">The source collection.</param>
        /// <param name="destList">The dest collection.</param>
        /// <param name="intStartIndex">The destination start index.</param>
        /// <returns>int : last row, that success convert.</returns>
        /// <remarks>
        /// 1. Get destination index list that function will process.
        /// 2. Convert data for index value which function will process
        /// (use ConvertItem(source,dest).
        /// </remarks>
        public static int MoveCollection(SrcUserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // intProcessIndex is the scan cursor. intRowCount counts the picked rows and is always
            // the length of aryProcessIndex. intWorkIndex counts the source items written and is
            // also the return value.
            int intProcessIndex = default(int);
            int intRowCount = 0;
            int intWorkIndex = 0;
            //1. Get index array
            int[] aryProcessIndex = null;
                // Rows are picked only when intStartIndex is not past the last row; a start past
                // it converts nothing and returns 0.
                if (intStartIndex <= destList.Count - 1)
                {
                    // Scans from intStartIndex through the last row, so rows before the start are
                    // never picked even when their flag matches.
                    for (intProcessIndex = intStartIndex; intProcessIndex <= destList.Count - 1; intProcessIndex++)
                    {
                        switch (destList[intProcessIndex].EditFlag)
                        {
                            case CEnumDefine.EEditFlag.Registered:
                            case CEnumDefine.EEditFlag.Modified:
                                //Add Process Target to Array
                                System.Array.Resize(ref aryProcessIndex, intRowCount + 1);
                                // The array grows by one for each picked row, and Resize on null
                                // creates a one-element array, so its length always equals
                                // intRowCount. Example: start 1 over flags [Modified, Registered,
                                // other, Modified] picks rows 1 and 3, giving {1, 3} and
                                // intRowCount 2.
                                aryProcessIndex[intRowCount] = intProcessIndex;
                                intRowCount += 1;
                                break;
                            default:
                                //No process
                            break;
                        }
                    }
                    //2.Convert data for index value which function will process
                    if (intRowCount > 0)
                    {
                        // Matching is by position, not by key. The nth source item flagged NONE,
                        // EDIT or DELETE is written into the nth picked destination row. Such
                        // items beyond the picked rows are not written.
                        foreach (SrcUserAuth.CUserInfo item in sourceList)
                        {
                            switch (item.EditFlag)
                            {
                                case SrcCommon.CEnumDefine.EEditFlag.Registered:
                                case SrcCommon.CEnumDefine.EEditFlag.Modified:
                                case SrcCommon.CEnumDefine.EEditFlag.Deleted:
                                    // Stops writing once every picked row has been filled. The
                                    // loop still runs to the end of sourceList, but later matching
                                    // items are skipped.
                                    if (intWorkIndex >= intRowCount) break;
                                    // ConvertItem updates the existing destination object in
                                    // place, so its return value is not needed here. Example:
                                    // picked rows {1, 3} and source flags [Modified, other,
                                    // Registered, Deleted] write source 0 into row 1 and source 2
                                    // into row 3, then skip source 3.
                                    ConvertItem(item, destList[aryProcessIndex[intWorkIndex]], oAppOption);
                                    intWorkIndex = intWorkIndex + 1;
                                    break;
                                default:
                                    //NOP
                                break;
                            }
                        }
                    }
                }
            // Returns how many rows were written, not a row index. The result is 0 when the start
            // is past the end, when no row is picked, or when no source item matches.
            return intWorkIndex;
        }
#endregion

#region ConvertItem
        /// <summary>
        /// Convert clsModel
        /// </summary>
        /// <param name="source">The source item.</param>
        /// <param name="dest">The destination item.</param><returns></returns>
        /// <remarks>
        /// Copy record object
        /// </remarks>
        public static CUserInfo ConvertItem(SrcUserAuth.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
        {

            // A null source returns null and leaves any supplied dest untouched.
            if (source == null)
            {
                return null;
            }

            // A supplied dest is reused, so any field not assigned below keeps its earlier value.
            // A new object is created only when none is given.
            if (dest == null)
            {
                dest = new CUserInfo();
            }

                //Convert AuthUserSetting
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // Passing a null ref makes ConvertAuthUserSetting build a new settings object
                // every time, so any AuthUserSetting already on dest is replaced, not updated.
                // This call must come before the card copy and the refer settings below, because
                // they write into that new object.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);
                if (source.UserAuthData != null)
                {
                        // == on strings is an exact, case-sensitive match. For any other method,
                        // or when UserAuthData is null, the destination's UserAuthData is left as
                        // it was.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // CardAuthData is read from the source settings and written into the
                            // settings object that the ConvertAuthUserSetting call above created.
                            // Doing this before that call would lose the value when the object is
                            // replaced.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }
                //Convert AuthCounter
                if (source.AuthCounter != null)
                {
                    // A new counter object replaces any on dest, and each list below is rebuilt
                    // from empty, so counts on a reused destination are dropped, not merged. When
                    // the source has no AuthCounter, dest keeps whatever AuthCounter it had.
                    dest.AuthCounter = new CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;
                        // One index serves all five counter loops and the group loop, and each
                        // loop resets it before use.
                        int intCnt = 0;
                        dest.AuthCounter.TotalCounterList = new CTypeCounterCollection();
                        for (intCnt = 0; intCnt <= source.AuthCounter.TotalCounterList.Count - 1; intCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            // Each entry gets its own null ref, so a new counter object is made
                            // per entry and the source order is kept. The same pattern repeats for
                            // the copy, print, scan-fax and size lists.
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intCnt], ref refNull2));
                        }
                        dest.AuthCounter.CopyCounterList = new CTypeCounterCollection();
                        for (intCnt = 0; intCnt <= source.AuthCounter.CopyCounterList.Count - 1; intCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intCnt], ref refNull3));
                        }
                        dest.AuthCounter.PrintCounterList = new CTypeCounterCollection();
                        for (intCnt = 0; intCnt <= source.AuthCounter.PrintCounterList.Count - 1; intCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intCnt], ref refNull4));
                        }
                        dest.AuthCounter.ScanFaxCounterList = new CTypeCounterCollection();
                        for (intCnt = 0; intCnt <= source.AuthCounter.ScanFaxCounterList.Count - 1; intCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intCnt], ref refNull5));
                        }
                        dest.AuthCounter.TotalSizeCounterList = new CSizeCounterCollection();
                        for (intCnt = 0; intCnt <= source.AuthCounter.TotalSizeCounterList.Count - 1; intCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intCnt], ref refNull6));
                        }

                    //ReferLevelSetting
                        // Refer level and refer groups are filled only when the source has an
                        // AuthCounter. Without one, they stay as the new settings object left
                        // them.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                    //ReferGroupSetting
                        // Twenty groups are added, numbered "1" to "20" as strings, to the
                        // settings object created by ConvertAuthUserSetting above.
                        for (intCnt = 1; intCnt <= 20; intCnt++)
                        {
                            // Each group is new and has only its number set; no group data is read
                            // from the source. Groups are appended to whatever the list held when
                            // ConvertAuthUserSetting created the settings object.
                            CUserReferLicenceGroup item = new CUserReferLicenceGroup();
                            item.ReferGroupNo = intCnt.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(item);
                        }
                }
                // The flag value is mapped through GetEditFlag. This runs after all copying and
                // for every non-null source, whether or not it had counters.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                // The counter-clear request is copied directly.
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }
#endregion

#region convert sub item
        /// <summary>
        /// Copies the user settings field by field and derives the string forms of five function
        /// permissions. When dest is null, a new object is made and handed back through the ref as
        /// well as the return value. FunctionLimit, TotalPrint and the other sub-objects are
        /// written into here, not created.
        /// </summary>
        public static CAuthUserSetting ConvertAuthUserSetting(SrcParameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
        {
            if (dest == null) { dest = new CAuthUserSetting(); }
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
                // The test reads dest after the copy, so it reflects the source's TrackName. A
                // null or empty name gives "Off", and any other text, such as "Sales", gives "On".
                if (!string.IsNullOrEmpty(dest.TrackName))
                {
                    dest.SynchronizedTrack = "On";
                }
                else
                {
                    dest.SynchronizedTrack = "Off";
                }
                    // All twelve boolean permissions are copied as they are. The first five of
                    // them also get a string form below.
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

                    // Print, PrintSend, Scan, Copy and FaxSend all map the same way: false gives
                    // "Off", and true gives "All" when BulkFunctionConvertTrueIsColor is set,
                    // otherwise "BlackOnly". oAppOption is only read when the flag is true.
                    // Example: IsEnableCopy true with the option off gives EnableCopy2
                    // "BlackOnly".
                    if (source.FunctionLimit.IsEnablePrint)
                    {
                        if (oAppOption.BulkFunctionConvertTrueIsColor)
                        {
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrint2 = "Off";
                    }

                    if (source.FunctionLimit.IsEnablePrintSend)
                    {
                        if (oAppOption.BulkFunctionConvertTrueIsColor)
                        {
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrintSend2 = "Off";
                    }

                    if (source.FunctionLimit.IsEnableScan)
                    {
                        if (oAppOption.BulkFunctionConvertTrueIsColor)
                        {
                            dest.FunctionLimit.EnableScan2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableScan2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        dest.FunctionLimit.EnableScan2 = "Off";
                    }

                    if (source.FunctionLimit.IsEnableCopy)
                    {
                        if (oAppOption.BulkFunctionConvertTrueIsColor)
                        {
                            dest.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        dest.FunctionLimit.EnableCopy2 = "Off";
                    }

                    if (source.FunctionLimit.IsEnableFaxSend)
                    {
                        if (oAppOption.BulkFunctionConvertTrueIsColor)
                        {
                            dest.FunctionLimit.EnableFaxSend2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "Off";
                    }


                    // The limit values are copied verbatim, with no range check or rescaling.
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                    dest.ColorSend.IsSend = source.ColorSend.IsSend;

                    // Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                    // the two forms carry whatever the source held.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        /// <summary>
        /// Overwrites the counter type and count. A supplied dest is changed in place and returned.
        /// A null dest is replaced by a new object, which both the ref and the return value carry.
        /// </summary>
        public static CTypeCounter ConvertTypeCounter(SrcParameter.CTypeCounter source, ref CTypeCounter dest)
        {
            if (dest == null) { dest = new CTypeCounter(); }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Works like ConvertTypeCounter, but for size-keyed counters: it copies SizeCode and
        /// Count.
        /// </summary>
        public static CSizeCounter ConvertSizeCounter(SrcParameter.CSizeCounter source, ref CSizeCounter dest)
        {
            if (dest == null) { dest = new CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }
#endregion
    }
}
