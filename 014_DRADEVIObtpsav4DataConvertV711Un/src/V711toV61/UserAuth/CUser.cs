
/*
 * Converts user authentication records from the V711 object model to the V61 one. CreateCollection
 * builds a new V61 list by passing every source item through ConvertItem. MoveCollection instead
 * overwrites existing V61 entries flagged Modified, starting at a given index. ConvertItem
 * assembles one V61 user from ConvertAuthUserSetting, the card data and the counter lists, whose
 * elements go through ConvertTypeCounter and ConvertSizeCounter. Each converter that takes a dest
 * creates it when it is null and otherwise writes into the object it was given, so the same code
 * serves both building and overwriting. The edit flag and the print-related function limits are
 * mapped by helpers from the CCommon class imported with using static.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV61.UserAuth
{
    using static DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV61.Common.CCommon;

    /// <summary>
    /// Class Comment of CUser
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// Convert CollectionFunction of From Class V711 To Class V61
        /// </summary>
        /// <param name="sourceList">List Source</param>
        /// <returns>List Dest</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection sourceList, psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            //
            DataObjectV711.Device.UserAuth.CUserInfo temp = default(DataObjectV711.Device.UserAuth.CUserInfo);
            DataObjectV61.Device.UserAuth.CUserInfoCollection DestList = new DataObjectV61.Device.UserAuth.CUserInfoCollection();
            foreach (var temp_ in sourceList)
            {
                // Each element is cast to the V711 user type, and an element of any other type
                // throws InvalidCastException.
                temp = (DataObjectV711.Device.UserAuth.CUserInfo)temp_;
                // Passing null as dest makes ConvertItem allocate a fresh V61 user, so each source
                // item yields its own object and the result keeps the source order and count. A
                // null source item adds a null entry, because ConvertItem returns null for it.
                DestList.Add(CUser.ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo)temp, null, oAppOption));
            }

            return DestList;
        }

        /// <summary>
        /// Convert MoveCollection of From Class V711 To Class V61
        /// </summary>
        /// <param name="sourceList">source list</param>
        /// <param name="destList">dest list</param>
        /// <param name="intStartIndex">start index</param>
        /// <param name="oAppOption">Condition Appoption</param>
        /// <returns>Count of converted items</returns>
        /// <remarks></remarks>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            //
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo tempV72 = default(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo);
            // UpdateList holds the indexes of destList slots that may be overwritten and grows one
            // element at a time. num is its length, and j counts the slots already filled, which
            // is also the return value.
            int[] UpdateList = null;
            int num = 0;
            int j = 0;
            int i = default(int);
            //
            if (intStartIndex <= destList.Count - 1)
            {
                // Only slots at or after intStartIndex are candidates. A start index past the last
                // slot skips all work and returns 0.
                for (i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Only V61 Modified slots are collected, and a slot with any other flag is
                    // left untouched.
                    switch (destList[i].EditFlag)
                    {
                        case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // Array.Resize on a null array creates a one-element array, so the
                            // first hit needs no separate allocation.
                            System.Array.Resize(ref UpdateList, num + 1);
                            UpdateList[num] = i;
                            num += 1;
                            break;
                        default:
                        break;
                    }
                }
                // With no Modified slot, sourceList is not read and 0 is returned.
                if (num > 0)
                {
                    foreach (var tempV72_ in sourceList)
                    {
                        tempV72 = (DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo)tempV72_;
                        switch (tempV72.EditFlag)
                        {
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                                //
                                if (j >= num) break;
                                // Source items fill slots in order. For example, take slots
                                // flagged Modified, Registered, Modified from index 0, and sources
                                // flagged Appended, Deleted, Modified, Registered. The Appended
                                // item fills slot 0, the Deleted one is skipped, and the Modified
                                // one fills slot 2. The Registered one then finds j equal to num,
                                // so it is skipped and 2 is returned. Each slot object is changed
                                // in place, and its EditFlag becomes the flag mapped from its
                                // source item.
                                CUser.ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo)tempV72, destList[UpdateList[j]], oAppOption);
                                j += 1;
                                break;
                            default:
                                // Items with any other flag, such as Deleted, are skipped and use
                                // up no slot.
                                continue;
                            break;
                        }
                    }
                }
            }
            return j;
        }

        /// <summary>
        /// Convert Item of From Class V711 To Class V61
        /// </summary>
        /// <param name="source">Item Source</param>
        /// <param name="dest">Item Dest</param>
        /// <returns>Item Dest</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfo dest, psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            // A null source returns null before dest is examined, so a supplied dest is left
            // unchanged.
            if ((source == null))
            {
                return null;
            }

            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfo();
            }

                DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // AuthUserSetting is always rebuilt as a new object rather than updated in place,
                // because a null dest is passed. It is converted first because the card data and
                // refer settings below write into dest.AuthUserSetting. source.AuthUserSetting
                // must be non-null, since its fields are read directly.
                dest.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);
                if ((source.UserAuthData != null))
                {
                        // The card fields are copied only when the method is exactly "CardAuth",
                        // compared ordinally and with case. For any other method,
                        // dest.UserAuthData keeps what it already held.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // ConvertAuthUserSetting does not copy CardAuthData, so this is the
                            // only place it reaches the V61 setting.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }
                if ((source.AuthCounter != null))
                {
                    // A new V61 counter replaces any existing one, so nothing from a reused dest's
                    // old counters survives. With a null source counter, dest.AuthCounter is left
                    // as it was.
                    dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        int i = 0;
                        dest.AuthCounter.TotalCounterList = new DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each element is converted with a new null dest, which gives a separate
                        // V61 counter object per element. All five source lists must be non-null,
                        // and each loop resets the shared index i.
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }
                        dest.AuthCounter.CopyCounterList = new DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }
                        dest.AuthCounter.PrintCounterList = new DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }
                        dest.AuthCounter.ScanFaxCounterList = new DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }
                        dest.AuthCounter.TotalSizeCounterList = new DataObjectV61.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }

                    // --- 2013.02.15 Valid Panel Disp V61 -------------------------- //
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                        // The refer level and the 20 refer groups are written only when the source
                        // has an AuthCounter, because this block sits inside that check. Each
                        // group is a new object numbered with the strings "1" through "20". The
                        // groups are appended to the ReferGroupList of the newly built
                        // AuthUserSetting.
                        for (i = 1; i <= 20; i++)
                        {
                            DataObjectV61.Device.UserAuth.Parameter.CUserReferLicenceGroup objRefer = new DataObjectV61.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            objRefer.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(objRefer);
                        }
                    // -------------------------------------------------------------- //
                }
                // The edit flag is mapped after all data is copied. In MoveCollection this
                // replaces the slot's Modified flag with the flag mapped from the source item.
                dest.EditFlag = GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// Convert AuthUserSetting of From Class V711 To Class V61
        /// </summary>
        /// <param name="source">Item Source</param>
        /// <param name="dest">Item Dest</param>
        /// <returns>Item Dest</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting dest, psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            // When the caller's variable is null, the new object is also written back to it
            // through the ref parameter. ConvertItem passes a null local, so a new object is
            // always built there.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting();
            }
                // source must be non-null. Nested objects of dest such as TotalPrint,
                // FunctionLimit and BoxNumberLimit are written into rather than replaced, so they
                // must already exist on dest.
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
                dest.AccountStop = source.AccountStop;
                // Set total print
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                // Set black and white print
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                // Set color print
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                // Set color send
                dest.ColorSend.IsSend = source.ColorSend.IsSend;

                // Set funtion limit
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
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;

                    // These three print-related limits pass through the option-aware helper
                    // together with oAppOption. EnableScan2 and EnableFaxSend2 below are copied
                    // unchanged.
                    dest.FunctionLimit.EnableCopy2 = ConvertFunctionLimitV711toV61forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                    dest.FunctionLimit.EnablePrint2 = ConvertFunctionLimitV711toV61forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                    dest.FunctionLimit.EnablePrintSend2 = ConvertFunctionLimitV711toV61forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);

                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                // Box number limit
                    // Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                    // both forms agree with the source.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
            return dest;

        }

        /// <summary>
        /// Convert TypeCounter of From Class V711 To Class V61
        /// </summary>
        /// <param name="source">Item source</param>
        /// <param name="dest">item Dest</param>
        /// <returns>Item Dest</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // A supplied counter is reused, and a null one is replaced with a new object that is
            // handed back through ref. Both fields are copied as they are, and source must be
            // non-null.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter();
            }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Convert SizeCounter of From Class V711 To Class V61
        /// </summary>
        /// <param name="source">Item Source</param>
        /// <param name="dest">Item Dest</param>
        /// <returns>Item Dest</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Same pattern as ConvertTypeCounter: dest is reused or created, the size code and
            // count are copied, and source must be non-null.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter();
            }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }
    }
}
