// Written from the V515stoV79 copy of this class in DataConvertV79 (020), read as V7.19.


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V515stoV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;

    /// <summary>
    /// Converts V5.15s user authentication records to V7.19 ones with the same create-or-move
    /// pattern as CTrack. oAppOption is passed down through ConvertItem to ConvertAuthUserSetting.
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// Builds a new V7.19 collection holding one converted user per source user, in source
        /// order. An empty source gives an empty collection, and a null source item gives a null
        /// entry from ConvertItem.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfo sItem in sourceList)
            {
                //Add処理
                destList.Add(CUser.ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfo)sItem, null, oAppOption));
            }

            return destList;
        }

        /// <summary>
        /// Writes converted users into existing destination entries rather than appending them.
        /// Destination entries from intStartIndex onward that are flagged Appended or Modified are
        /// collected as slots. Source users flagged Appended, Modified or Deleted then fill those
        /// slots in order. Returns the number of slots filled.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            int index = default(int);
            // Positions of the writable slots in destList. It stays null until the first slot is
            // found, when Array.Resize allocates it.
            int[] arrayIndex = default(int[]);
            // intDestCount is the number of slots found; intConvertCount below is the number
            // filled and is the return value.
            int intDestCount = default(int);

            arrayIndex = null;
            intDestCount = 0;

            int intConvertCount = 0;
                // Nothing is converted when intStartIndex is past the last destination
                // index, and the function then returns 0.
                if (intStartIndex <= (destList.Count - 1))
                {
                    for (index = intStartIndex; index <= destList.Count - 1; index++)
                    {
                        // The cast is to the V7.19 flag type. Appended and Modified fall out of
                        // the switch so their index is recorded; every other flag jumps past the
                        // recording step.
                        switch (((DataObjectV719.Device.Common.CEnumDefine.EEditFlag)(destList[index].EditFlag)))
                        {
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                                break;
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                                break;
                            default:
                                // The goto skips the three lines that store the index. The label
                                // sits at the end of the loop body, so the loop goes on with the
                                // next index.
                                goto SKIPNODE;
                            break;
                        }
                        // Example: destList flags [Modified, Deleted, Appended] with intStartIndex
                        // 0 give arrayIndex [0, 2] and intDestCount 2.
                        System.Array.Resize(ref arrayIndex, intDestCount + 1);
                        arrayIndex[intDestCount] = index;
                        intDestCount += 1;
SKIPNODE:;
                    }

                    // When no slot exists, the source is not scanned and 0 is returned.
                    if (intDestCount > 0)
                    {
                        foreach (DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfo sItem in sourceList)
                        {
                            // Continuing the example: source flags [Appended, Registered,
                            // Modified, Deleted] convert the Appended user into destList[0] and
                            // the Modified user into destList[2]. The Deleted user finds no slot
                            // left, and 2 is returned.
                            switch (sItem.EditFlag)
                            {
                                case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified:
                                case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                    // This break only exits the switch; later source items are
                                    // still visited, but none is converted.
                                    if (intConvertCount >= intDestCount) break;
                                    // ConvertItem changes the slot object in place, so the
                                    // returned reference is not kept.
                                    ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfo)sItem, destList[arrayIndex[intConvertCount]], oAppOption);
                                    intConvertCount += 1;
                                break;
                            }
                        }
                    }
                }
            return intConvertCount;
        }

        /// <summary>
        /// Converts one user. A null source gives null. A null dest gets a new CUserInfo; otherwise
        /// that instance is updated and returned. AuthUserSetting is always rebuilt, while card
        /// data and counters are set only when the source has them.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Number of refer-licence groups appended, numbered from 1 up to this value.
            const int MAX_REFER_GROUP_INDEX = 20;

            if (source == null)
            {
                return null;
            }

            int index = default(int);
            int groupIdx = default(int);

            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo();
            }

                // wkCounter is a shorthand for source.AuthCounter, and wkReferGroup holds each
                // group while it is being built.
                DataObjectV515s.Device.UserAuth.Parameter.CAuthCounter wkCounter = default(DataObjectV515s.Device.UserAuth.Parameter.CAuthCounter);
                DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup wkReferGroup = default(DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup);

                //Item
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // A null ref makes ConvertAuthUserSetting allocate a new setting, so the setting
                // of an existing dest is replaced, not edited. It has to be assigned before the
                // card data and refer-licence steps below write into it.
                dest.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);
                if (source.UserAuthData != null)
                {
                        // Card data is transferred only when the method string is exactly
                        // "CardAuth", compared case-sensitively and ordinally. For any other
                        // method, the UserAuthData that dest already holds stays unchanged.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // CardAuthData lives on AuthUserSetting, so it is copied onto the
                            // setting built above.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }

                // Without a source counter, dest keeps the AuthCounter it already had, and the
                // refer-licence steps later in this block do not run either.
                if (source.AuthCounter != null)
                {
                    // The counter and all five of its lists are built fresh, so counts from an
                    // earlier conversion into the same dest are dropped. The source lists are read
                    // without null checks.
                    dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthCounter();
                        wkCounter = source.AuthCounter;
                        dest.AuthCounter.AuthNo = wkCounter.AuthNo;
                        dest.AuthCounter.UserType = wkCounter.UserType;

                        //Total
                        index = 0;
                        dest.AuthCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= wkCounter.TotalCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(wkCounter.TotalCounterList[index], ref refNull2));
                        }
                        //Copy
                        dest.AuthCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= wkCounter.CopyCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(wkCounter.CopyCounterList[index], ref refNull3));
                        }
                        //Print
                        dest.AuthCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= wkCounter.PrintCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(wkCounter.PrintCounterList[index], ref refNull4));
                        }
                        //Scan/Fax
                        dest.AuthCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= wkCounter.ScanFaxCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(wkCounter.ScanFaxCounterList[index], ref refNull5));
                        }
                        //Total Size:
                        dest.AuthCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (index = 0; index <= wkCounter.TotalSizeCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(wkCounter.TotalSizeCounterList[index], ref refNull6));
                        }

                            // Refer-level settings are copied inside the counter block, so they
                            // are transferred only when source.AuthCounter is not null.
                            dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                            dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                            // Appends groups "1" through "20" to the list of the setting that
                            // ConvertAuthUserSetting just built. The list is not cleared first, so
                            // any entries that setting already held stay ahead of these.
                            for (groupIdx = 1; groupIdx <= MAX_REFER_GROUP_INDEX; groupIdx++)
                            {
                                wkReferGroup = new DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                                wkReferGroup.ReferGroupNo = groupIdx.ToString();
                                dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(wkReferGroup);
                            }
                }

                // The edit flag goes through CCommon.GetEditFlag, which maps by member name and
                // returns the default value for any flag it does not list.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;

        }

        /// <summary>
        /// Copies a V5.15s user setting into dest and allocates dest when it is null; the ref lets
        /// the caller receive the allocated object. source and its nested objects are dereferenced
        /// without null checks. The nested objects of dest are written into rather than replaced.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting();
            }

            DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting wkauset = default(DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting);

                // wkauset is the same object as dest, so every write below changes dest.
                wkauset = dest;
                //Iten
                wkauset.AuthNo = source.AuthNo;
                wkauset.UserType = source.UserType;
                wkauset.Address = source.Address;
                wkauset.UserName = source.UserName;
                wkauset.OverWritePassword = source.OverWritePassword;
                wkauset.Password = source.Password;
                wkauset.TargetTrackType = source.TargetTrackType;
                wkauset.TrackID = source.TrackID;
                wkauset.TrackName = source.TrackName;
                wkauset.IconID = source.IconID;

                //'V2.3.2.50 #47
                if (!string.IsNullOrEmpty(wkauset.TrackName))
                {
                    // SynchronizedTrack follows the track name copied just above: any non-empty
                    // name gives On, and a null or empty name gives Off.
                    wkauset.SynchronizedTrack = "On";
                }
                else
                {
                    wkauset.SynchronizedTrack = "Off";
                }

                    // The Boolean IsEnable flags are copied as they are. The fields ending in 2
                    // below are derived from these flags together with the print and send
                    // permissions.
                    wkauset.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    wkauset.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    wkauset.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    wkauset.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    wkauset.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    wkauset.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    wkauset.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
                    wkauset.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    wkauset.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    wkauset.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    wkauset.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    wkauset.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    // Print, print-send and copy share one rule. A disabled function gives Off. An
                    // enabled one gives All when ColorPrint.IsPrint is true, else BlackOnly when
                    // BwPrint.IsPrint is true, else Off. Example: IsEnablePrint true, ColorPrint
                    // false and BwPrint true give BlackOnly.
                    if (source.FunctionLimit.IsEnablePrint)
                    {
                        // Off is the preset that remains when the function is enabled but neither
                        // print permission is set.
                        wkauset.FunctionLimit.EnablePrint2 = "Off";
                        if (source.ColorPrint.IsPrint)
                        {
                            wkauset.FunctionLimit.EnablePrint2 = "All";
                        }
                        else if (source.BwPrint.IsPrint)
                        {
                            wkauset.FunctionLimit.EnablePrint2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        wkauset.FunctionLimit.EnablePrint2 = "Off";
                    }
                    if (source.FunctionLimit.IsEnablePrintSend)
                    {
                        wkauset.FunctionLimit.EnablePrintSend2 = "Off";
                        if (source.ColorPrint.IsPrint)
                        {
                            wkauset.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else if (source.BwPrint.IsPrint)
                        {
                            wkauset.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        wkauset.FunctionLimit.EnablePrintSend2 = "Off";
                    }
                    // Scan and fax send use ColorSend.IsSend instead of the print flags. An
                    // enabled function gets All or BlackOnly and never Off; a disabled one gets
                    // Off.
                    if (source.FunctionLimit.IsEnableScan)
                    {
                        if (source.ColorSend.IsSend)
                        {
                            wkauset.FunctionLimit.EnableScan2 = "All";
                        }
                        else
                        {
                            wkauset.FunctionLimit.EnableScan2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        wkauset.FunctionLimit.EnableScan2 = "Off";
                    }
                    if (source.FunctionLimit.IsEnableCopy)
                    {
                        wkauset.FunctionLimit.EnableCopy2 = "Off";
                        if (source.ColorPrint.IsPrint)
                        {
                            wkauset.FunctionLimit.EnableCopy2 = "All";
                        }
                        else if (source.BwPrint.IsPrint)
                        {
                            wkauset.FunctionLimit.EnableCopy2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        wkauset.FunctionLimit.EnableCopy2 = "Off";
                    }
                    if (source.FunctionLimit.IsEnableFaxSend)
                    {
                        if (source.ColorSend.IsSend)
                        {
                            wkauset.FunctionLimit.EnableFaxSend2 = "All";
                        }
                        else
                        {
                            wkauset.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        wkauset.FunctionLimit.EnableFaxSend2 = "Off";
                    }
                    // The limit and permission blocks are copied after the derivation. The
                    // derivation reads them from source, not from dest, so this order does not
                    // change its result.
                    wkauset.TotalPrint.Limit = source.TotalPrint.Limit;
                    wkauset.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                    wkauset.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    wkauset.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    wkauset.BwPrint.Limit = source.BwPrint.Limit;
                    wkauset.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    wkauset.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    wkauset.ColorPrint.Limit = source.ColorPrint.Limit;
                    wkauset.ColorSend.IsSend = source.ColorSend.IsSend;
                    wkauset.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    wkauset.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    wkauset.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    wkauset.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        /// <summary>
        /// Copies the counter type and count into dest, creating dest when it is null. ConvertItem
        /// passes a fresh null ref on each call, so each call there returns a new object.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            if (dest == null)
            {
                dest = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Size-code counterpart of ConvertTypeCounter, with the same allocation rule.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            if (dest == null)
            {
                dest = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }
    }

}
