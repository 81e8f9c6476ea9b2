// Written from the V79toV50 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV50.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV50.Common;

    /// <summary>
    /// Converts V719 user records, with auth settings, card auth data and counters, into V50
    /// objects. It follows the CTrack pattern but differs in three ways: which entries
    /// MoveCollection pairs, mapping copy, print and print-send limits through CCommon, and adding
    /// 20 refer groups when counters are present.
    /// </summary>
    public class CUser
    {

        /// <summary>
        /// Builds a new V50 list with one converted entry per source entry, in source order.
        /// </summary>
        public static DataObjectV50.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Reused on each iteration. It holds a newly created object, or null for a null source
            // entry, because ConvertItem always gets a null dest here.
            DataObjectV50.Device.UserAuth.CUserInfo oUserInfo = default(DataObjectV50.Device.UserAuth.CUserInfo);
            DataObjectV50.Device.UserAuth.CUserInfoCollection destList = new DataObjectV50.Device.UserAuth.CUserInfoCollection();
            foreach (DataObjectV719.Device.UserAuth.CUserInfo sourceItem in sourceList)
            {
                oUserInfo = ConvertItem(sourceItem, null, oAppOption);
                destList.Add(oUserInfo);
            }
            return destList;
        }

        public static int MoveCollection(DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV50.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            // intMoveList holds the dest indexes of reusable slots and intMoveCount counts them.
            // intMoveDestListCount counts the slots written and is returned.
            int[] intMoveList = null;
            int intMoveCount = 0;
            int intMoveDestListCount = 0;
            int i = default(int);
                // Scanning runs only when intStartIndex is not past the last index. With 5
                // entries, a start of 4 scans index 4, while a start of 5 scans nothing and
                // returns 0.
                if (intStartIndex <= (destList.Count - 1))
                {
                    // Dest entries flagged Appended or Modified become slots, unlike CTrack, which
                    // takes only Appended. For example, flags [Appended, Registered, Modified]
                    // from start 0 give slots {0, 2}.
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        switch (destList[i].EditFlag)
                        {
                            case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Array.Resize creates the array from its initial null, and each
                                // match grows it by one element.
                                System.Array.Resize(ref intMoveList, intMoveCount + 1);
                                intMoveList[intMoveCount] = i;
                                intMoveCount = intMoveCount + 1;
                            break;
                        }
                    }

                    if (intMoveCount > 0)
                    {
                        // Source entries flagged Registered, Appended or Modified fill the slots
                        // in source order; Deleted and other flags are skipped. With sources
                        // [Deleted, Registered, Modified] and slots {0, 2}, the Registered entry
                        // goes to dest index 0, the Modified one goes to index 2, and 2 is
                        // returned.
                        foreach (DataObjectV719.Device.UserAuth.CUserInfo oUserInfo in sourceList)
                        {
                            switch (oUserInfo.EditFlag)
                            {
                                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // Qualifying source entries beyond the collected slots are
                                    // not written. ConvertItem fills the existing dest item
                                    // itself, so its return value is not needed here.
                                    if (intMoveDestListCount >= intMoveCount) break;
                                    // After this call the slot carries the converted source flag,
                                    // for example Registered in place of Appended or Modified.
                                    ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo)oUserInfo, destList[intMoveList[intMoveDestListCount]], oAppOption);
                                    intMoveDestListCount = intMoveDestListCount + 1;
                                break;
                            }
                        }
                    }
                }
            // The result is at most intMoveCount. It is 0 when no slot is found or the start index
            // is past the end.
            return intMoveDestListCount;
        }

        public static DataObjectV50.Device.UserAuth.CUserInfo ConvertItem(DataObjectV719.Device.UserAuth.CUserInfo source, DataObjectV50.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // A null source returns null without touching dest.
            if (object.ReferenceEquals(source, null)) { return null; }
            // Records from CreateCollection are created here. MoveCollection passes existing
            // records, which are updated in place.
            if (object.ReferenceEquals(dest, null)) { dest = new DataObjectV50.Device.UserAuth.CUserInfo(); }
            // AuthUserSetting is always rebuilt as a new object, even when dest is an existing
            // record, so settings dest held before are not kept.
                //----------------------------------------------------------------------------
                //AuthUserSetting
                //----------------------------------------------------------------------------
                DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // ConvertAuthUserSetting reads source.AuthUserSetting without a null check, so it
                // must be set.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

                //----------------------------------------------------------------------------
                //UserAuthData
                //----------------------------------------------------------------------------
                if (!object.ReferenceEquals(source.UserAuthData, null))
                {
                        // Only the exact string "CardAuth" copies the auth data; any other method
                        // leaves dest.UserAuthData as it was. dest.UserAuthData is written into,
                        // not created, so the V50 user object must already hold one.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            // CardAuthデータの場合にユーザー情報に出力する
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // CardAuthDataをコピー
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }

                }

                //----------------------------------------------------------------------------
                //AuthCounter
                //----------------------------------------------------------------------------
                if (!object.ReferenceEquals(source.AuthCounter, null))
                {
                    // A new AuthCounter replaces the old one only when the source has counters.
                    // Otherwise dest keeps the AuthCounter it had.
                    dest.AuthCounter = new DataObjectV50.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;
                        // i is shared by the counter loops and the refer group loop below, and
                        // each for statement resets it.
                        int i = 0;
                        // Each list is recreated empty and filled with new copies, so the dest
                        // lists never mix old and new counters. Each source list must be non-null.
                        dest.AuthCounter.TotalCounterList = new DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }
                        dest.AuthCounter.CopyCounterList = new DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }
                        dest.AuthCounter.PrintCounterList = new DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }
                        dest.AuthCounter.ScanFaxCounterList = new DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }
                        // Size counters copy SizeCode and Count through ConvertSizeCounter.
                        dest.AuthCounter.TotalSizeCounterList = new DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }
                    //----------------------------------------------------------------------------
                    //AuthUserSetting
                    //----------------------------------------------------------------------------
                        // Refer level and refer group settings are set only inside the AuthCounter
                        // check, so a source without counters leaves the refer licence of the new
                        // AuthUserSetting as created.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        // Both refer level values come straight from the source.
                        // dest.AuthUserSetting here is the object built by ConvertAuthUserSetting
                        // above.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                        DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup oGroup = default(DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                        // Adds 20 groups numbered "1" to "20" with only ReferGroupNo set; no group
                        // data is taken from the source. The groups are appended to whatever
                        // ReferGroupList holds after the setting object is constructed.
                        for (i = 1; i <= 20; i++)
                        {
                            oGroup = new DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            oGroup.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(oGroup);
                        }
                }

                //----------------------------------------------------------------------------
                //Common
                //----------------------------------------------------------------------------
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        public static DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // ConvertItem always passes a null ref, so a new setting object is created and also
            // returned through dest.
            if (object.ReferenceEquals(dest, null)) { dest = new DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting(); }
            // Both names refer to the same object, so the returned dest is the one filled below.
            DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting destAuthUserSetting = dest;
                // Scalar fields, the password included, are copied unchanged. source must be
                // non-null.
                destAuthUserSetting.AuthNo = source.AuthNo;
                destAuthUserSetting.UserType = source.UserType;
                destAuthUserSetting.Address = source.Address;
                destAuthUserSetting.UserName = source.UserName;
                destAuthUserSetting.OverWritePassword = source.OverWritePassword;
                destAuthUserSetting.Password = source.Password;
                destAuthUserSetting.TargetTrackType = source.TargetTrackType;
                destAuthUserSetting.TrackID = source.TrackID;
                destAuthUserSetting.TrackName = source.TrackName;
                destAuthUserSetting.IconID = source.IconID;
                destAuthUserSetting.AccountStop = source.AccountStop;

                //-----------------------------------------------------------------------
                //TotalPrint
                //-----------------------------------------------------------------------
                    destAuthUserSetting.TotalPrint.Limit = source.TotalPrint.Limit;
                    // TotalPrint and the other nested objects below are written into, not created,
                    // so both the new V50 setting and the source must already hold them.
                    destAuthUserSetting.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                //-----------------------------------------------------------------------
                //BwPrint
                //-----------------------------------------------------------------------
                    destAuthUserSetting.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    destAuthUserSetting.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    destAuthUserSetting.BwPrint.Limit = source.BwPrint.Limit;

                //-----------------------------------------------------------------------
                //ColorPrint
                //-----------------------------------------------------------------------
                    destAuthUserSetting.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    destAuthUserSetting.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    destAuthUserSetting.ColorPrint.Limit = source.ColorPrint.Limit;

                //-----------------------------------------------------------------------
                //ColorSend
                //-----------------------------------------------------------------------
                destAuthUserSetting.ColorSend.IsSend = source.ColorSend.IsSend;

                //-----------------------------------------------------------------------
                //FunctionLimit
                //-----------------------------------------------------------------------
                    destAuthUserSetting.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    // The yes/no function flags are copied unchanged. Only the copy, print and
                    // print-send string limits that follow are mapped.
                    destAuthUserSetting.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    destAuthUserSetting.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    destAuthUserSetting.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    destAuthUserSetting.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    destAuthUserSetting.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    destAuthUserSetting.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    destAuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    destAuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    destAuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    destAuthUserSetting.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    destAuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    // Copy, print and print-send limits go through CCommon. "Off" stays "Off", and
                    // any other value becomes "All" when BulkFunctionConvertTrueIsColor is true,
                    // else "BlackOnly"; so "BlackOnly" with the option true gives "All". No
                    // monochrome flag is involved, unlike CTrack.
                    destAuthUserSetting.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitV719toV50forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                    destAuthUserSetting.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitV719toV50forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                    destAuthUserSetting.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitV719toV50forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
                    // Scan, fax-send, upload and download limits are copied unchanged.
                    destAuthUserSetting.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    destAuthUserSetting.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
                    destAuthUserSetting.FunctionLimit.EnableFileUpload = source.FunctionLimit.EnableFileUpload;
                    destAuthUserSetting.FunctionLimit.EnableFileDownload = source.FunctionLimit.EnableFileDownload;

                //-----------------------------------------------------------------------
                //BoxNumberLimit
                //-----------------------------------------------------------------------
                    // Both pairs of box limit fields are copied separately; neither is derived
                    // from the other.
                    destAuthUserSetting.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    destAuthUserSetting.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    destAuthUserSetting.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    destAuthUserSetting.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
            return dest;
        }

        /// <summary>
        /// Each caller here passes a null ref, so a new counter is returned with CounterType and
        /// Count copied.
        /// </summary>
        public static DataObjectV50.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV50.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (object.ReferenceEquals(dest, null)) { dest = new DataObjectV50.Device.UserAuth.Parameter.CTypeCounter(); }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        public static DataObjectV50.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV50.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Uses the same pattern for size counters, copying SizeCode and Count.
            if (object.ReferenceEquals(dest, null)) { dest = new DataObjectV50.Device.UserAuth.Parameter.CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }

    }
}
