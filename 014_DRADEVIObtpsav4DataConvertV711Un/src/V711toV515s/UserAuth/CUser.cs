
/*
 * Converts user records from V711 data objects into V515s data objects, with an application option
 * passed down to the setting conversion. CreateCollection builds a new list, and MoveCollection
 * overwrites selected existing items in place. Both rely on ConvertItem, which builds the auth
 * user setting, copies card-auth data, rebuilds the counter lists and adds refer-group entries.
 * Function permissions are recomputed from the V711 string settings rather than copied as they
 * stand. The class follows the same conversion pattern as CTrack, with its own counter helpers.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV515s.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV515s.Common;

    /// <summary>
    /// All members are static and the class keeps no state between calls.
    /// </summary>
    public class CUser
    {

        public static DataObjectV515s.Device.UserAuth.CUserInfoCollection CreateCollection(CUserInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            DataObjectV515s.Device.UserAuth.CUserInfoCollection destList = new DataObjectV515s.Device.UserAuth.CUserInfoCollection();
            foreach (CUserInfo source in sourceList)
            {
                // Each source item yields one new destination item in source order. A null source
                // item adds a null entry.
                destList.Add(ConvertItem(source, null, oAppOption: oAppOption));
            }

            return destList;
        }

        public static int MoveCollection(CUserInfoCollection sourceList, ref DataObjectV515s.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            int intLoopA = default(int);
            // Holds the indexes of destination items that may be overwritten. It grows by one
            // element per match, so its length always equals intCount.
            int[] intReplaceRefValNo = null;
            int intCount = 0;
            // Counts the source items written so far, and it is also the return value.
            int intReplaceCounter = 0;

                // Nothing is replaced when intStartIndex is past the last index. For example,
                // with Count 5 the start index must be 4 or less.
                if (intStartIndex <= (destList.Count - 1))
                {
                    // Unlike CTrack, the target slots here are items flagged Modified or Deleted,
                    // not Appended or Registered. Only items from intStartIndex onward are
                    // considered.
                    for (intLoopA = intStartIndex; intLoopA <= (destList.Count - 1); intLoopA++)
                    {
                        switch (destList[intLoopA].EditFlag)
                        {
                            case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                System.Array.Resize(ref intReplaceRefValNo, intCount + 1);
                                intReplaceRefValNo[intCount] = intLoopA;
                                intCount += 1;
                                break;
                            default:
                            break;
                        }
                    }
                    // Example: destination flags Modified, Registered, Deleted from the start
                    // index give two slots. With three source items all flagged Appended, the
                    // first two overwrite those slots, the third is dropped, and the method
                    // returns 2.
                    if (intCount > 0)
                    {
                        // Second pass writes source items flagged add, update or delete into those
                        // slots in order, converting in place. Flagged source items beyond the
                        // slots collected are not written.
                        foreach (CUserInfo source in sourceList)
                        {
                            switch (source.EditFlag)
                            {
                                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                    // This break leaves only the switch, so later source items are
                                    // still visited but none is written.
                                    if (intReplaceCounter >= intCount) break;
                                    // The existing item is updated in place, so the list keeps its
                                    // size and every item keeps its position.
                                    ConvertItem(source, destList[intReplaceRefValNo[intReplaceCounter]], oAppOption);
                                    intReplaceCounter += 1;
                                    break;
                                default:
                                break;
                            }
                        }
                    }
                }

            // The result is 0 when nothing was replaced, for example when the start index is past
            // the end.
            return intReplaceCounter;
        }

        public static DataObjectV515s.Device.UserAuth.CUserInfo ConvertItem(CUserInfo source, DataObjectV515s.Device.UserAuth.CUserInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // A null source returns null without touching dest.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new DataObjectV515s.Device.UserAuth.CUserInfo();
            }

                DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // AuthUserSetting is always a new object from ConvertAuthUserSetting, so any
                // earlier setting on dest is replaced. The steps below then write further values
                // into that new object.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

                if (source.UserAuthData != null)
                {
                        // Only card authentication data is carried over. For any other method,
                        // dest.UserAuthData is left as it was. These writes go into dest's
                        // existing UserAuthData object, which is not created here.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // The card data is also set on the setting object built above, which
                            // ConvertAuthUserSetting did not fill with it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }

                if (source.AuthCounter != null)
                {
                    //集計情報
                    //--------------------------------------------------------------------------------
                    dest.AuthCounter = new DataObjectV515s.Device.UserAuth.Parameter.CAuthCounter();
                        // The counter identity is copied and the five lists are rebuilt as new
                        // collections, one entry per source entry in order. The source lists must
                        // not be null.
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        int intLoopA = 0;
                        dest.AuthCounter.TotalCounterList = new DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intLoopA = 0; intLoopA <= source.AuthCounter.TotalCounterList.Count - 1; intLoopA++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intLoopA], ref refNull2));
                        }

                        dest.AuthCounter.CopyCounterList = new DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intLoopA = 0; intLoopA <= source.AuthCounter.CopyCounterList.Count - 1; intLoopA++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intLoopA], ref refNull3));
                        }

                        dest.AuthCounter.PrintCounterList = new DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intLoopA = 0; intLoopA <= source.AuthCounter.PrintCounterList.Count - 1; intLoopA++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intLoopA], ref refNull4));
                        }

                        dest.AuthCounter.ScanFaxCounterList = new DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intLoopA = 0; intLoopA <= source.AuthCounter.ScanFaxCounterList.Count - 1; intLoopA++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intLoopA], ref refNull5));
                        }

                        dest.AuthCounter.TotalSizeCounterList = new DataObjectV515s.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (intLoopA = 0; intLoopA <= source.AuthCounter.TotalSizeCounterList.Count - 1; intLoopA++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intLoopA], ref refNull6));
                        }

                    //-----------------------------------------------------------------------------------------
                    //ユーザー参照設定
                    //-----------------------------------------------------------------------------------------
                    // レベル設定
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        // The refer level is copied only when the source has an AuthCounter,
                        // because this copy sits inside that branch. Without a counter, the new
                        // setting keeps its initial refer level.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                    // グループ設定
                        for (int i = 1; i <= 20; i++)
                        {
                            // Adds twenty entries numbered "1" to "20" as strings. Nothing is read
                            // from any source groups, and the entries are appended after whatever
                            // the new setting's list already holds.
                            DataObjectV515s.Device.UserAuth.Parameter.CUserReferLicenceGroup newRefer = new DataObjectV515s.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            newRefer.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(newRefer);
                        }

                }

                // The edit flag and the counter-clear marker are set whether or not the source had
                // counter or card data.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


            return dest;

        }

        /// <summary>
        /// Copies the user identity, track and limit fields, then derives the V515s function flags
        /// from the V711 string settings. oAppOption is not read in this method. Nested objects on
        /// dest, such as TotalPrint, FunctionLimit and BoxNumberLimit, are written into, so a given
        /// dest must already have them. source and its nested objects must not be null.
        /// </summary>
        public static DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            if (dest == null)
            {
                dest = new DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting();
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

                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    // "FaxOnly" is written as "Off"; every other value, null included, passes
                    // through unchanged.
                    if (source.FunctionLimit.EnableAddressManualInput == "FaxOnly")
                    {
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

                        // These five flags, copied above, are replaced here. Only the exact string
                        // "Off" disables a flag, so any other value, null included, enables it.
                        // Example: EnablePrint2 "BlackOnly" gives IsEnablePrint true.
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

                        // Color send, color print and black-and-white print are permitted
                        // regardless of the source, replacing the values copied earlier in this
                        // method.
                        dest.ColorSend.IsSend = true;
                        dest.ColorPrint.IsPrint = true;
                        dest.BwPrint.IsPrint = true;


                    // The box number limit is copied field by field after the permission
                    // overrides, so it is not affected by them.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


            return dest;
        }

        /// <summary>
        /// Performs the same one-to-one copy as CTrack.ConvertTypeCounter. ConvertItem always
        /// passes null, so each call returns a new counter. source must not be null.
        /// </summary>
        public static DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV711.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// Copies the size code and count unchanged. A null dest gets a new object, and that is the
        /// only case ConvertItem uses.
        /// </summary>
        public static DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV711.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }

    }
}
