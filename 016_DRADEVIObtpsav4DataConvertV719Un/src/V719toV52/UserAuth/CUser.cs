// Written from the V79toV52 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;


    /// <summary>
    /// Converts V7.19 user records, with their authentication settings, card data and counters,
    /// into V5.2 objects. It either builds a new collection or writes over reusable slots of an
    /// existing one. The color and black function limits go through
    /// CCommon.ConvertFunctionLimitV719toV52forPrint.
    /// </summary>
    public class CUser
    {


        /// <summary>
        /// Returns a new V5.2 collection holding one converted user per source item, in order. Each
        /// is built into a new object because dest is null.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection oDest = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo item in sourceList)
            {
                // A null source item converts to null and is still added, so the source and the
                // result have the same count.
                oDest.Add(ConvertItem(item, null, oAppOption));
            }
            return oDest;
        }

        /// <summary>
        /// Overwrites reusable destList entries with converted source users and returns the number
        /// written. Unlike the track converter, a slot here is a destination entry whose V5.2 flag
        /// is Appended or Registered. Example: destList flags [Deleted, Registered, Appended,
        /// Modified] with intStartIndex 0 give slots {1, 2}. Sources [Modified, Deleted,
        /// Registered, Appended] write the Modified user into entry 1 and the Registered one into
        /// entry 2, the Appended user is left out, and 2 is returned.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // iIndex lists slot positions in ascending destList order and i counts them. j counts
            // the slots already filled and is also the return value.
            int[] iIndex = null;
            int i = 0;
            int j = 0;
                // Runs only when intStartIndex is not past the last index. Otherwise nothing
                // is written and 0 is returned.
                if (intStartIndex <= (destList.Count - 1))
                {
                    for (int iPos = intStartIndex; iPos <= destList.Count - 1; iPos++)
                    {
                        switch (destList[iPos].EditFlag)
                        {
                            case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered:
                                // Array.Resize creates the null array at length 1, then
                                // reallocates it one element larger for each further slot.
                                System.Array.Resize(ref iIndex, i + 1);
                                iIndex[i] = iPos;
                                i = i + 1;
                            break;
                        }

                    }
                    // With no slot found, the source list is never enumerated and 0 is returned.
                    if (i > 0)
                    {
                        foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo oSrc in sourceList)
                        {
                            switch (oSrc.EditFlag)
                            {
                                // Only new, modified or referenced sources use up a slot. Other
                                // flags are skipped and do not advance j. Qualifying sources
                                // beyond the free slots are not written.
                                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                                    // This break exits only the switch, so the loop keeps scanning
                                    // sources after the slots run out.
                                    if (j >= i) break;
                                    // destList[iIndex[j]] is updated in place through the
                                    // reference handed to ConvertItem. Entries are never added to
                                    // destList or reordered, and the ref parameter is not
                                    // reassigned here.
                                    ConvertItem(oSrc, destList[iIndex[j]], oAppOption);
                                    j = j + 1;
                                break;
                            }
                        }
                    }
                }
            return j;
        }

        /// <summary>
        /// Copies one V7.19 user into dest, or into a new V5.2 user when dest is null, and returns
        /// it. A null source returns null and leaves dest untouched.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {
            if (source == null) { return null; }
            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo(); }

                // Passing a null ref makes ConvertAuthUserSetting allocate, so
                // dest.AuthUserSetting is replaced by a new object rather than updated.
                DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

                if (source.UserAuthData != null)
                {
                        // Authentication data is copied only when the method is exactly
                        // "CardAuth". For any other method, including null, dest.UserAuthData is
                        // left as it was. The writes go into the UserAuthData object that dest
                        // already holds.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // The card data is read from the source settings and written onto the
                            // AuthUserSetting created above. It must run after that call; run
                            // earlier, it would be lost when the new object replaced the old one.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }

                // Without a source counter block, dest.AuthCounter is left unchanged. The
                // refer-level and refer-group steps below are skipped too, because they sit inside
                // this block.
                if (source.AuthCounter != null)
                {
                    // Each of the five counter lists is rebuilt from the matching source list
                    // element by element, in order. Empty source lists give empty lists.
                    dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;
                        int i = 0;
                        dest.AuthCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }
                        dest.AuthCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }
                        dest.AuthCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }
                        dest.AuthCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }
                        dest.AuthCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }

                        // The refer-level values go onto the AuthUserSetting created above, not
                        // onto AuthCounter, even though they sit inside the counter block.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                        // Appends twenty refer groups numbered "1" to "20" as strings, each
                        // otherwise holding the values a new CUserReferLicenceGroup has. They are
                        // added to whatever ReferGroupList the new AuthUserSetting starts with,
                        // and no group data is read from the source.
                        for (i = 1; i <= 20; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CUserReferLicenceGroup oRefGrp = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            oRefGrp.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(oRefGrp);
                        }
                }

                // Sets the mapped source flag on the destination. A flag outside the seven mapped
                // ones turns into the V5.2 enum default.
                dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// Copies the user settings field by field into dest, allocating one when dest is null and
        /// passing it back through the ref. Nested objects such as TotalPrint, FunctionLimit and
        /// BoxNumberLimit are not created here, so dest must already hold them.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {
            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting(); }
                dest.AuthNo = source.AuthNo;
                dest.UserType = source.UserType;
                dest.Address = source.Address;
                dest.UserName = source.UserName;
                // The password and its overwrite flag are copied as they are, with no conversion.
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
                    // The Boolean function limits are copied unchanged. The string limits for
                    // copy, print and print-send are the only values converted.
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
                    // Any value other than "Off" is replaced according to
                    // BulkFunctionConvertTrueIsColor alone; for example, "BlackOnly" becomes "All"
                    // when that option is set. Unlike in the track converter, no monochrome flag
                    // plays a part here.
                    dest.FunctionLimit.EnableCopy2 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52.Common.CCommon.ConvertFunctionLimitV719toV52forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                    dest.FunctionLimit.EnablePrint2 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52.Common.CCommon.ConvertFunctionLimitV719toV52forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                    dest.FunctionLimit.EnablePrintSend2 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52.Common.CCommon.ConvertFunctionLimitV719toV52forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
                    // The scan and fax-send limits pass through unchanged.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
            return dest;
        }

        /// <summary>
        /// Copies the counter type and count into dest, creating it when it is null. The callers in
        /// this class always pass a null ref, so each call returns a new object.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter(); }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Copies the size code and count the same way for paper-size counters.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }

    }

}
