
/*
 * Maps V711 user authentication records onto the V521 object model. CreateCollection converts
 * every source item into a new destination object. MoveCollection instead writes source items over
 * existing destination entries whose V521 flag is Deleted or Modified, starting at a given index.
 * Both go through ConvertItem, which builds a fresh AuthUserSetting with ConvertAuthUserSetting,
 * copies card authentication data, rebuilds the counter lists with ConvertTypeCounter and
 * ConvertSizeCounter, and maps the edit flag. The class has no fields, so its only state is the
 * destination objects the caller passes in or gets back.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV521.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
    using AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using CCommon = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV521.Common.CCommon;
    using EEditFlagV521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag;
    using EEditFlagV71 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag;


    /// <summary>
    /// Converts V711 user authentication records into V521 ones, either as a new list or by
    /// rewriting reusable entries of an existing list.
    /// </summary>
    public class CUser
    {

#region  Static Convert Method 

#region  Convert Collection 

        /// <summary>
        /// Create destination collection
        /// </summary>
        /// <param name="sourceList">Source collection</param>
        /// <param name="oAppOption">AppOption</param>
        /// <returns>destination collection</returns>
        public static CUserInfoCollection CreateCollection(DataObjectV711.Device.UserAuth.CUserInfoCollection sourceList, AppOption.CAppOption oAppOption)
        {

            // The result has one entry per source item, in source order. ConvertItem gets a null
            // destination, so each entry is a new object. A null source item adds a null entry,
            // and an empty source gives an empty collection.
            CUserInfoCollection destList = new CUserInfoCollection();
            foreach (DataObjectV711.Device.UserAuth.CUserInfo source in sourceList)
            {
                destList.Add(ConvertItem(source, null, oAppOption));
            }
            return destList;

        }

        /// <summary>
        /// Update destination collection
        /// </summary>
        /// <param name="sourceList">Source collection</param>
        /// <param name="destList">Destination collection</param>
        /// <param name="intStartIndex">Start index of moving item</param>
        /// <param name="oAppOption">AppOption</param>
        /// <returns>Count of converted source item</returns>
        public static int MoveCollection(DataObjectV711.Device.UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, AppOption.CAppOption oAppOption)
        {
            int i = default(int);
            int j = default(int);
            // Grows by one element per reusable slot. Array.Resize turns the initial null into a
            // one-element array. The array stays null when no slot is found, which the j > 0 check
            // below guards.
            int[] intAddItem = null;
            j = 0;
            // Counts the source items written into slots; this is also the return value.
            int intConvertSourceCount = 0;
                // Nothing is converted when intStartIndex is past the last index. With 5
                // items, start 4 runs the update, but start 5 or more returns 0.
                if (intStartIndex <= (destList.Count - 1))
                {

                    //Create Add Item Array
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        // Entries flagged Deleted or Modified become reusable slots, while
                        // Appended and Registered entries are left as they are. Example: start 2
                        // over flags Registered, Deleted, Modified, Appended at indices 2 to 5
                        // gives slots 3 and 4, so j is 2.
                        switch (destList[i].EditFlag)
                        {
                            case EEditFlagV521.Appended:
                            case EEditFlagV521.Registered:
                                //No Thing to do here
                                break;
                            case EEditFlagV521.Deleted:
                            case EEditFlagV521.Modified:
                                System.Array.Resize(ref intAddItem, j + 1);
                                intAddItem[j] = i;
                                j = j + 1;
                            break;
                        }
                    }
                    //
                    // Update From Source
                    //
                    if (j > 0)
                    {
                        // Source items are matched to slots by their position in the slot list,
                        // not by any key. Continuing the example, source flags Appended, Deleted,
                        // Modified, Registered write the first item into index 3, skip the deleted
                        // one, write the Modified one into index 4 and leave the Registered one
                        // unwritten, returning 2.
                        foreach (DataObjectV711.Device.UserAuth.CUserInfo sourceItem in sourceList)
                        {
                            switch (sourceItem.EditFlag)
                            {
                                case EEditFlagV71.Appended:
                                case EEditFlagV71.Registered:
                                case EEditFlagV71.Modified:
                                    // Each non-deleted source item takes the next reusable slot in
                                    // order; once every slot is used, the remaining ones are not
                                    // written. The return value is discarded, so the slot object
                                    // itself is updated.
                                    if (intConvertSourceCount >= j) break;
                                    ConvertItem(sourceItem, destList[intAddItem[intConvertSourceCount]], oAppOption);
                                    intConvertSourceCount = intConvertSourceCount + 1;
                                    break;
                                // Deleted source items neither take a slot nor count toward the
                                // result.
                                case EEditFlagV71.Deleted:
                                    //No Data
                                break;
                            }
                        }
                    }
                }

            // Returns 0 when the start index is out of range or no slot was found, and never more
            // than the number of slots.
            return intConvertSourceCount;

        }

#endregion

#region  Convert Item 

        /// <summary>
        /// Convert function Of source (UserInfo V711) To destination
        /// </summary>
        /// <param name="source">Source</param>
        /// <param name="dest">Destination</param>
        /// <param name="oAppOption">AppOption</param>
        /// <returns>destination</returns>
        public static CUserInfo ConvertItem(DataObjectV711.Device.UserAuth.CUserInfo source, CUserInfo dest, AppOption.CAppOption oAppOption)
        {

            int i = default(int);
            int j = default(int);
            CUserReferLicenceGroup info = default(CUserReferLicenceGroup);

            // A null source yields null, and the caller's dest, if any, is left untouched.
            if (source == null)
            {
                return null;
            }
            // With a null dest a new object is built. With a reused dest, its existing fields stay
            // unless they are overwritten below.
            if (dest == null)
            {
                dest = new CUserInfo();
            }

                //
                // Convert AuthUserSetting
                //
                DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // Passing a fresh null reference makes ConvertAuthUserSetting create a new setting
                // object, so any setting already on a reused dest is replaced, not updated. The
                // later writes to dest.AuthUserSetting must run after this assignment, or the
                // replacement would discard them.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);
                //
                // Convert UserAuthData
                //
                if (source.UserAuthData != null)
                {
                        // Convert CardAuthDate
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            // Only an exact, case-sensitive match of "CardAuth" copies the card
                            // data. For any other method dest.UserAuthData is not touched, so a
                            // reused dest keeps its previous values.
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // Card data is read from the source's AuthUserSetting and placed on
                            // the new dest setting, which is why this runs after the setting
                            // conversion.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }
                //
                // Convert AuthCounter
                //
                if (source.AuthCounter != null)
                {
                    // A new counter object is built whenever the source has one. When
                    // source.AuthCounter is null, the dest counter is left as it was and the refer
                    // level and refer group steps below are skipped too.
                    dest.AuthCounter = new CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;
                        i = 0;
                        //
                        //Convert TotalCounterList
                        //
                        dest.AuthCounter.TotalCounterList = new CTypeCounterCollection();
                        // Each list is rebuilt as a new collection and filled in source order. The
                        // source lists must be non-null, because Count is read without a check.
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            // Passing a fresh null reference makes ConvertTypeCounter allocate a
                            // new counter per entry, so no two entries share an object.
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }
                        //
                        //Convert CopyCounterList
                        //
                        dest.AuthCounter.CopyCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }
                        //
                        //Convert PrintCounterList
                        //
                        dest.AuthCounter.PrintCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }
                        //
                        //Convert ScanFaxCounterList
                        //
                        dest.AuthCounter.ScanFaxCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }
                        //
                        //Convert TotalSizeCounterList
                        //
                        dest.AuthCounter.TotalSizeCounterList = new CSizeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }
                    // User Refer Level
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                    // User Refer Group
                        for (j = 1; j <= 20; j++)
                        {
                            // Adds twenty groups, numbered "1" to "20" as strings, to the
                            // ReferGroupList of the setting created above. No group data comes
                            // from the source.
                            info = new CUserReferLicenceGroup();
                            info.ReferGroupNo = j.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(info);
                        }
                }
                //
                // Convert EditFlag and IsExecuteCountercrear
                //
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                // IsExecuteCounterClear is copied unchanged. The edit flag above is mapped through
                // the V521 CCommon.GetEditFlag.
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            // When dest was non-null, this is the same object the caller passed in, which lets
            // MoveCollection ignore the return value.
            return dest;

        }

        /// <summary>
        /// Convert Authen User Setting Of source (UserInfo V711) To destination
        /// </summary>
        /// <param name="source">Source</param>
        /// <param name="dest">Destination</param>
        /// <param name="oAppOption">AppOption</param>
        /// <returns>destination</returns>
        public static CAuthUserSetting ConvertAuthUserSetting(DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, AppOption.CAppOption oAppOption)
        {

            // dest is a ref parameter, so when it is null the caller's variable also receives the
            // new object. source is read without a null check and must not be null.
            if (dest == null)
            {
                dest = new CAuthUserSetting();
            }

                // AuthNo
                dest.AuthNo = source.AuthNo;
                // UserType
                dest.UserType = source.UserType;
                // Register No
                dest.Address = source.Address;
                // User Name 8 byte
                dest.UserName = source.UserName;
                // 0 - not over write
                // 1 - over write
                dest.OverWritePassword = source.OverWritePassword;
                // Password 8 byte
                dest.Password = source.Password;
                // Target Track Type
                dest.TargetTrackType = source.TargetTrackType;
                // TrackID
                dest.TrackID = source.TrackID;
                // TrackName
                dest.TrackName = source.TrackName;
                // IconID
                dest.IconID = source.IconID;
                // AccountStop
                dest.AccountStop = source.AccountStop;
                // Total Print
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    // Nested objects such as TotalPrint, FunctionLimit and BoxNumberLimit are
                    // written field by field into the dest's own instances, so both source and
                    // dest must already hold them.
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                // Black & White Print
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                // Color Print
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;
                // Color Send
                    dest.ColorSend.IsSend = source.ColorSend.IsSend;
                // Function Limit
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

                    // Only the copy, print and print-send limits go through the V521
                    // CCommon.ConvertFunctionLimitV711toV521forPrint together with oAppOption. The
                    // scan and fax limits below are copied unchanged.
                    dest.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitV711toV521forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                    dest.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitV711toV521forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                    dest.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitV711toV521forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                // User Box Limit
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;



            return dest;

        }

        /// <summary>
        /// Convert type counter
        /// </summary>
        /// <param name="source">Source</param>
        /// <param name="dest">Destination</param>
        /// <returns>Destionation</returns>
        public static CTypeCounter ConvertTypeCounter(DataObjectV711.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            // Fills the given counter, or a new one when dest is null, with CounterType and Count.
            // The ref parameter hands a newly created counter back to the caller's variable.
            if (dest == null)
            {
                dest = new CTypeCounter();
            }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Convert Size counter
        /// </summary>
        /// <param name="source">source</param>
        /// <param name="dest">dest</param>
        /// <returns>Destination</returns>
        public static CSizeCounter ConvertSizeCounter(DataObjectV711.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            // Same pattern for size counters: SizeCode and Count are copied, and source must not
            // be null.
            if (dest == null)
            {
                dest = new CSizeCounter();
            }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }

#endregion

#endregion

    }

}
