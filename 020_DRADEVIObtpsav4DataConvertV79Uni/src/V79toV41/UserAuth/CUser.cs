
/*
 * Converts user-authentication records from the DataObjectV79 types into the DataObjectV41 types.
 * CreateCollection builds a fresh list with one converted item per source item. MoveCollection
 * instead writes converted source items over existing destination entries flagged Modified and
 * reports how many it filled. Both go through ConvertItem, which builds the settings object with
 * ConvertAuthUserSetting, copies card data, rebuilds the counter lists through ConvertTypeCounter
 * and ConvertSizeCounter, and maps the edit flag. oAppOption is passed down only to decide how a
 * "BlackOnly" function limit becomes a boolean.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV41.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV41.Common;

    public class CUser
    {
        /// <summary>
        /// Converts every source item in enumeration order, passing null as the destination so
        /// ConvertItem allocates a new object each time. An empty source gives an empty list, and a
        /// null source item makes ConvertItem return null, which is then passed to Add.
        /// </summary>
        public static DataObjectV41.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            DataObjectV41.Device.UserAuth.CUserInfoCollection oDestList = new DataObjectV41.Device.UserAuth.CUserInfoCollection();
            foreach (DataObjectV79.Device.UserAuth.CUserInfo oSource in sourceList)
            {
                oDestList.Add(ConvertItem(oSource, null, oAppOption));
            }
            return oDestList;
        }

        /// <summary>
        /// Fills destination slots in place rather than appending. It first collects the indexes,
        /// from intStartIndex to the end, of entries flagged Modified, then walks the source and
        /// converts each Deleted, Appended or Registered item into the next collected slot.
        /// Example: destination flags [Registered, Modified, Modified] with intStartIndex 0 give
        /// slots [1, 2]; a source of [Appended, NotRegistered, Deleted] writes item 0 into slot 1
        /// and item 2 into slot 2, and returns 2.
        /// </summary>
        public static int MoveCollection(DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV41.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            int i = default(int);
            // Grows by one element per match through Array.Resize, so it holds exactly imax slot
            // indexes in ascending order; it stays null when nothing matches.
            int[] intIndexCol = null;
            int imax = 0;
            // Counts the slots already filled and becomes the return value; it never exceeds imax.
            int jmax = 0;

                // A start index past the last element skips all work and the method returns 0; so
                // does a range with no Modified entry.
                if (intStartIndex <= destList.Count - 1)
                {
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        switch (destList[i].EditFlag)
                        {
                            case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified:
                                System.Array.Resize(ref intIndexCol, imax + 1);
                                intIndexCol[imax] = i;
                                imax += 1;
                            break;
                        }
                    }
                    if (imax > 0)
                    {
                        foreach (DataObjectV79.Device.UserAuth.CUserInfo oSource in sourceList)
                        {
                            switch (oSource.EditFlag)
                            {
                                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:

                                    // This break leaves only the switch, not the foreach, so once
                                    // every slot is used the remaining source items are still
                                    // visited but nothing more is converted.
                                    if (jmax >= imax) break;
                                    // The result is written into the existing destination object,
                                    // so ConvertItem's return value is not needed; source items
                                    // with flags not listed above are skipped without using a
                                    // slot.
                                    ConvertItem(oSource, destList[intIndexCol[jmax]], oAppOption);
                                    jmax += 1;
                                break;
                            }
                        }
                    }
                }
            return jmax;

        }

        /// <summary>
        /// Returns null for a null source; otherwise it reuses dest when given or creates one, then
        /// fills and returns it. dest.UserAuthData is written into as an existing object, while
        /// AuthUserSetting and AuthCounter are replaced by newly built ones.
        /// </summary>
        public static DataObjectV41.Device.UserAuth.CUserInfo ConvertItem(DataObjectV79.Device.UserAuth.CUserInfo source, DataObjectV41.Device.UserAuth.CUserInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            if (source == null)
            {
                return null;
            }
            if (dest == null) { dest = new DataObjectV41.Device.UserAuth.CUserInfo(); }
                // Passing a null reference makes ConvertAuthUserSetting allocate a new setting, so
                // any setting already on a reused dest is replaced rather than updated.
                DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);
                if (source.UserAuthData != null)
                {
                        // Card data is copied only for the "CardAuth" method; for any other
                        // method, or a null UserAuthData, the destination's existing UserAuthData
                        // values stay as they were.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // Must follow the ConvertAuthUserSetting call above, because it writes
                            // into the setting object that call just assigned.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }
                // When the source has no counter, dest.AuthCounter is left untouched, so a reused
                // dest keeps its previous counter. Otherwise each of the five counter lists is
                // rebuilt from empty, with one converted entry per source entry in the same order.
                if (source.AuthCounter != null)
                {
                    dest.AuthCounter = new DataObjectV41.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;
                        int i = 0;
                        dest.AuthCounter.TotalCounterList = new DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(  ConvertTypeCounter(  source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }
                        dest.AuthCounter.CopyCounterList = new DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(  ConvertTypeCounter(  source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }
                        dest.AuthCounter.PrintCounterList = new DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(  ConvertTypeCounter(  source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }

                        dest.AuthCounter.ScanFaxCounterList = new DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(  ConvertTypeCounter(  source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }

                        dest.AuthCounter.TotalSizeCounterList = new DataObjectV41.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(  ConvertSizeCounter(  source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }

                    //【参照レベル対応】（2006.07.xx）↓↓↓↓↓
                        // Read from the source setting directly, because the converted setting
                        // built above does not carry the refer level.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel =  source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                        // Appends twenty refer groups numbered "1" to "20" to the newly built
                        // setting. Like the refer-level copy above, this runs only when the source
                        // has an AuthCounter, because it sits inside that block.
                        for (i = 1; i <= 20; i++)
                        {
                            DataObjectV41.Device.UserAuth.Parameter.CUserReferLicenceGroup oReferLicenceGroup = new DataObjectV41.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            oReferLicenceGroup.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(oReferLicenceGroup);
                        }
                }
                //【参照レベル対応】（2006.07.xx）↑↑↑↑↑

                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                // Copied unchanged; this and the edit-flag mapping run whether or not the source
                // had counters.
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// Fills dest, or a new object when dest is null, and also returns it. source and each
        /// nested part it reads (TotalPrint, BwPrint, FunctionLimit and the rest) are dereferenced
        /// without checks, so a null there throws NullReferenceException. dest's nested parts are
        /// written into rather than created.
        /// </summary>
        public static DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            if (dest == null)
            {
                dest = new DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting();
            }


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

                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;
                dest.ColorSend.IsSend = source.ColorSend.IsSend;

                    // IsEnablePrint, IsEnableScan, IsEnablePrintSend, IsEnableCopy and
                    // IsEnableFaxSend copied here are overwritten by the switches below; of this
                    // group only IsEnableBox keeps its copied value.
                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;

                    // The value "FaxOnly" becomes "Off"; every other value, including null, is
                    // copied unchanged.
                    if (source.FunctionLimit.EnableAddressManualInput == "FaxOnly")
                    {
                        dest.FunctionLimit.EnableAddressManualInput = "Off";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    }

                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;

                        // Each of the five switches turns a string level into a boolean: "All"
                        // gives true, "BlackOnly" gives the value of
                        // BulkFunctionConvertBluckOnlyIsTrue, and any other value, including null,
                        // gives false. Example: EnablePrint2 "BlackOnly" with that option false
                        // sets IsEnablePrint to false. oAppOption is dereferenced only on the
                        // "BlackOnly" branches.
                        switch (source.FunctionLimit.EnablePrint2)
                        {
                            case "BlackOnly":
                                if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
                                {
                                    dest.FunctionLimit.IsEnablePrint = true;
                                }
                                else
                                {
                                    dest.FunctionLimit.IsEnablePrint = false;
                                }
                                break;
                            case "All":
                                dest.FunctionLimit.IsEnablePrint = true;
                                break;
                            default:
                                dest.FunctionLimit.IsEnablePrint = false;
                            break;
                        }
                        switch (source.FunctionLimit.EnablePrintSend2)
                        {
                            case "BlackOnly":
                                if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
                                {
                                    dest.FunctionLimit.IsEnablePrintSend = true;
                                }
                                else
                                {
                                    dest.FunctionLimit.IsEnablePrintSend = false;
                                }
                                break;
                            case "All":
                                dest.FunctionLimit.IsEnablePrintSend = true;
                                break;
                            default:
                                dest.FunctionLimit.IsEnablePrintSend = false;
                            break;
                        }
                        switch (source.FunctionLimit.EnableCopy2)
                        {
                            case "BlackOnly":
                                if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
                                {
                                    dest.FunctionLimit.IsEnableCopy = true;
                                }
                                else
                                {
                                    dest.FunctionLimit.IsEnableCopy = false;
                                }
                                break;
                            case "All":
                                dest.FunctionLimit.IsEnableCopy = true;
                                break;
                            default:
                                dest.FunctionLimit.IsEnableCopy = false;
                            break;
                        }
                        switch (source.FunctionLimit.EnableScan2)
                        {
                            case "BlackOnly":
                                if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
                                {
                                    dest.FunctionLimit.IsEnableScan = true;
                                }
                                else
                                {
                                    dest.FunctionLimit.IsEnableScan = false;
                                }
                                break;
                            case "All":
                                dest.FunctionLimit.IsEnableScan = true;
                                break;
                            default:
                                dest.FunctionLimit.IsEnableScan = false;
                            break;
                        }
                        switch (source.FunctionLimit.EnableFaxSend2)
                        {
                            case "BlackOnly":
                                if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
                                {
                                    dest.FunctionLimit.IsEnableFaxSend = true;
                                }
                                else
                                {
                                    dest.FunctionLimit.IsEnableFaxSend = false;
                                }
                                break;
                            case "All":
                                dest.FunctionLimit.IsEnableFaxSend = true;
                                break;
                            default:
                                dest.FunctionLimit.IsEnableFaxSend = false;
                            break;
                        }

                        // These three flags are set to true unconditionally, replacing the values
                        // copied from the source earlier in this method.
                        dest.ColorSend.IsSend = true;
                        dest.ColorPrint.IsPrint = true;
                        dest.BwPrint.IsPrint = true;


                //ボックス数制限
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
            return dest;
        }

        /// <summary>
        /// Copies counter type and count into dest, or into a new object when dest is null, and
        /// returns it. ConvertItem always passes null, so each call yields a new counter; source
        /// must be non-null.
        /// </summary>
        public static DataObjectV41.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV41.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            if (dest == null)
            {
                dest = new DataObjectV41.Device.UserAuth.Parameter.CTypeCounter();
            }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Same reuse-or-create pattern as ConvertTypeCounter, for a per-size counter keyed by
        /// SizeCode.
        /// </summary>
        public static DataObjectV41.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV41.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            if (dest == null)
            {
                dest = new DataObjectV41.Device.UserAuth.Parameter.CSizeCounter();
            }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }
    }

}
