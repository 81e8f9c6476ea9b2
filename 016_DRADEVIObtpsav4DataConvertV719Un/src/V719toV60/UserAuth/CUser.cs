// Written from the V77toV60 copy of this class in DataConvertV77 (019), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV60.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV60.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common;
    using DRADEVIO.bt.psa.v4;

    /// <summary>
    /// Maps user-authentication records from the V719 data objects to the V60 ones, either into new
    /// objects or into existing edited entries.
    /// </summary>
    public class CUser
    {

#region ConvertCollection

        /// <summary>
        /// Convert and add each item of the sourceList to the Collection
        /// </summary>
        /// <param name="sourceList">source CUserInfoCollection</param>
        /// <param name="oAppOption">settings of the current host machine</param>
        /// <returns>converted CUserInfoCollection</returns>
        /// <remarks></remarks>
        public static DataObjectV60.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Each source item is converted into a brand-new V60 object, because ConvertItem gets
            // a null dest, and is appended in source order. An empty source gives an empty
            // collection. A null source item gives a null entry, since ConvertItem returns null
            // for it.
            DataObjectV60.Device.UserAuth.CUserInfoCollection destList = new DataObjectV60.Device.UserAuth.CUserInfoCollection();
            foreach (DataObjectV719.Device.UserAuth.CUserInfo oInfo in sourceList)
            {
                destList.Add(CUser.ConvertItem(oInfo, null, oAppOption));
            }
            return destList;
        }

        /// <summary>
        /// converts data and moves the cell data
        /// only when  change (addtion or update) existed
        /// </summary>
        /// <param name="sourceList">source CUserInfoCollection</param>
        /// <param name="destList">destination CUserInfoCollection</param>
        /// <param name="intStartIndex">Begining of the move</param>
        /// <returns>Number of records converted </returns>
        /// <remarks></remarks>
        public static int MoveCollection(DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV60.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            // Holds the destination indexes of entries flagged Modified or Deleted, in ascending
            // order. It stays null when no entry qualifies, and then the source loop is skipped.
            int[] intChangedItemNo = null;
            int intChangedItemCount = 0;

            // Counts source items written into the destination so far. It is both the cursor into
            // intChangedItemNo and the return value.
            int intTempCtr = 0;
            int intDestCount = 0;

            // Nothing is collected when intStartIndex is past the last index. A start past the
            // last entry, or an empty destList, returns 0.
            if (intStartIndex <= destList.Count - 1)
            {
                // Only entries from intStartIndex to the end are examined, so flagged entries
                // before the start are never overwritten.
                for (intDestCount = intStartIndex; intDestCount <= destList.Count - 1; intDestCount++)
                {
                    DataObjectV60.Device.Common.CEnumDefine.EEditFlag EditFlag = destList[intDestCount].EditFlag;
                    if (EditFlag == DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified  || EditFlag == DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted)
                    {

                        // Array.Resize on a null array creates a new one-element array, so the
                        // first hit needs no separate allocation. The array grows by one slot per
                        // hit.
                        System.Array.Resize(ref intChangedItemNo, intChangedItemCount + 1);
                        intChangedItemNo[intChangedItemCount] = intDestCount;
                        intChangedItemCount = intChangedItemCount + 1;
                    }
                }

                //move the source data from based on the stored
                if (intChangedItemCount > 0)
                {
                    // The source is walked in its own order from its first item; intStartIndex
                    // plays no part here. Example: destList flags Modified, Appended, Deleted with
                    // start 0 give positions {0, 2}. With three qualifying source items, the first
                    // two are written to destList(0) and destList(2), the loop breaks on the
                    // third, and 2 is returned.
                    foreach (DataObjectV719.Device.UserAuth.CUserInfo oinfo in sourceList)
                    {
                        DataObjectV719.Device.Common.CEnumDefine.EEditFlag EditFlag = oinfo.EditFlag;

                        // Only source items flagged Registered or Deleted take a destination slot.
                        // Other items are skipped without consuming a position.
                        if (EditFlag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered  || EditFlag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered  || EditFlag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted)
                        {
                            // Pairing is by position: the nth source item flagged Original, Queued
                            // or dDelete overwrites the nth recorded destination entry. Such
                            // source items beyond the recorded positions are not written. Example:
                            // with a destList of 5, intStartIndex 1, and entries 2 and 4 flagged
                            // UpDate, the positions are {2, 4}. The first two qualifying source
                            // items go to destList(2) and destList(4), and 2 is returned.
                            if (intTempCtr >= intChangedItemCount) break;
                            // An existing dest is filled in place, so the return value is not
                            // needed: the object already in destList is the one changed. Its
                            // AuthUserSetting and AuthCounter are swapped for new objects by
                            // ConvertItem.
                            CUser.ConvertItem(oinfo, destList[intChangedItemNo[intTempCtr]], oAppOption);
                            intTempCtr = intTempCtr + 1;
                        }
                    }
                }
            }

            // The result is 0 when the start is past the end, when no destination entry is
            // flagged, or when no source item qualifies.
            return intTempCtr;
        }

#endregion

        /// <summary>
        /// Convert an item to the destination class
        /// </summary>
        /// <param name="source">source CUserInfo</param>
        /// <param name="dest">destination CUserInfo</param>
        /// <param name="oAppOption">settings of the current host machine</param>
        /// <returns>converted CUserInfo</returns>
        /// <remarks></remarks>
        public static DataObjectV60.Device.UserAuth.CUserInfo ConvertItem(DataObjectV719.Device.UserAuth.CUserInfo source, DataObjectV60.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            // A null source returns null without creating a dest object, so callers can receive
            // null in place of a converted item.
            if (source == null)
            {
                return null;
            }

            // With a non-null dest, every assignment below lands in the caller's existing object
            // rather than a copy.
            if (dest == null)
            {
                dest = new DataObjectV60.Device.UserAuth.CUserInfo();
            }


                //-----------------------    AuthUserSetting
                DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // Passing a null ref makes ConvertAuthUserSetting build a fresh setting on every
                // call, so an existing dest's AuthUserSetting is replaced, not updated. The later
                // writes to CardAuthData and ReferLicence go into this new object, so this step
                // must come first.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1  , oAppOption  );

                if (source.UserAuthData != null)
                {
                        // The string compare is exact and case-sensitive. For any other method,
                        // dest.UserAuthData keeps whatever it already held, either the new
                        // object's defaults or the existing entry's data.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // This is written after the new AuthUserSetting is assigned, so the
                            // card data survives.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }

                }

                //-----------------------    AuthCounter
                if (source.AuthCounter != null)
                {
                    // A new counter object replaces any existing one. When source.AuthCounter is
                    // null, dest.AuthCounter is left untouched and the ReferLicence block below is
                    // skipped too.
                    dest.AuthCounter = new DataObjectV60.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;
                        // Total counter
                        int j = 0;
                        // Each counter list is rebuilt from scratch and filled by index in source
                        // order. An empty source list gives an empty destination list.
                        dest.AuthCounter.TotalCounterList = new DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (j = 0; j <= source.AuthCounter.TotalCounterList.Count - 1; j++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            // The ref variable is null on each iteration, so every element becomes
                            // a new V60 counter rather than a shared instance.
                            dest.AuthCounter.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList[j], ref refNull2));
                        }

                        // Copy counter
                        dest.AuthCounter.CopyCounterList = new DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (j = 0; j <= source.AuthCounter.CopyCounterList.Count - 1; j++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList[j], ref refNull3));
                        }

                        // Print counter
                        dest.AuthCounter.PrintCounterList = new DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (j = 0; j <= source.AuthCounter.PrintCounterList.Count - 1; j++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList[j], ref refNull4));
                        }

                        // Scan and fax counter
                        dest.AuthCounter.ScanFaxCounterList = new DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (j = 0; j <= source.AuthCounter.ScanFaxCounterList.Count - 1; j++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[j], ref refNull5));
                        }

                        // Total size counter
                        dest.AuthCounter.TotalSizeCounterList = new DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (j = 0; j <= source.AuthCounter.TotalSizeCounterList.Count - 1; j++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            // Size counters go through ConvertSizeCounter, which copies SizeCode
                            // and Count.
                            dest.AuthCounter.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[j], ref refNull6));
                        }

                    //-----------------------    ReferLicence
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        // The refer-level values are copied only inside the AuthCounter branch, so
                        // they depend on the source having a counter.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                        DataObjectV60.Device.UserAuth.Parameter.CUserReferLicenceGroup oNewGroup = default(DataObjectV60.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                        // Twenty groups numbered "1" to "20" are appended, with only ReferGroupNo
                        // set. Nothing is taken from the source's group list. They are added to
                        // the list held by the setting created at the start of this method.
                        for (int intNo = 1; intNo <= 20; intNo++)
                        {
                            oNewGroup = new DataObjectV60.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            oNewGroup.ReferGroupNo = (intNo).ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(oNewGroup);
                        }

                }

                //----------------------- others
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                // This is copied whether or not the source has an AuthCounter.
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


            // Returns the caller's dest when one was given, otherwise the object created above.
            return dest;
        }


        /// <summary>
        /// Copies the setting field by field. Nested parts such as TotalPrint, FunctionLimit and
        /// BoxNumberLimit are written into, not created, so they must already exist on dest.
        /// Because dest is passed by ref, an object created here is also stored in the caller's
        /// variable.
        /// </summary>
        public static DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            // ConvertItem always passes null, so in that path a new setting is built every time.
            if (dest == null)
            {
                dest = new DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting();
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
                dest.AccountStop = source.AccountStop;

                    // The limit values and on/off switches of each print kind are copied
                    // unchanged.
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
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                    // The copy, print and print-send "2" values are passed through CCommon with
                    // the host option, while the scan and fax "2" values below are copied as they
                    // are.
                    dest.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitV719toV60forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                    dest.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitV719toV60forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                    dest.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitV719toV60forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                    // Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;

        }

        /// <summary>
        /// Copies the type and count into dest, creating dest when the ref is null. The new object
        /// is also handed back through the ref.
        /// </summary>
        public static DataObjectV60.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV60.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV60.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// Works the same way as ConvertTypeCounter, copying the size code and count.
        /// </summary>
        public static DataObjectV60.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV60.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV60.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }

    }
}
