// Written from the V612toV79 copy of this class in DataConvertV79 (020), read as V7.16.

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V612toV716.UserAuth
{
    using DRADEVIO.bt.psa.v4;
    using DRADEVIO.bt.psa.v2.Plugin;

    /// <summary>
    /// Converts V612 user records into V716 ones. CreateCollection builds a new list, and
    /// MoveCollection overwrites chosen entries of an existing list. Both go through ConvertItem,
    /// which uses ConvertAuthUserSetting for the user settings and ConvertTypeCounter and
    /// ConvertSizeCounter for the counters. IsMonochrome controls the BlackOnly mapping of function
    /// limits.
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// Builds a new collection with one converted entry per source user, in source order, each
        /// a new object because dest is null. A null source item gives a null entry, and an empty
        /// source gives an empty collection.
        /// </summary>
        public static DataObjectV716.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV612.Device.UserAuth.CUserInfoCollection sourceList, psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            DataObjectV716.Device.UserAuth.CUserInfoCollection retVal = new DataObjectV716.Device.UserAuth.CUserInfoCollection();
            foreach (DataObjectV612.Device.UserAuth.CUserInfo item in sourceList)
            {
                retVal.Add(ConvertItem(item, null, oAppOption, IsMonochrome));
            }
            return retVal;
        }

        /// <summary>
        /// Overwrites existing destList entries with converted source users and returns the number
        /// written. destList is passed by ref, but only its items are changed; the collection
        /// itself is not replaced.
        /// </summary>
        public static int MoveCollection(DataObjectV612.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV716.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // editIndexes holds the chosen destList positions, and intEditIndexCnt counts them.
            // intSourceCnt counts source users written so far, which is also the result.
            int[] editIndexes = null;
            int intEditIndexCnt = 0;
            int intSourceCnt = 0;

            // Nothing is done when intStartIndex is past the last index. Then the result is 0
            // and destList is left as it was.
            if (intStartIndex <= destList.Count - 1)
            {
                // Positions from intStartIndex on whose flag is Appended or Modified are
                // collected, growing the array by one each time. Note these flags differ from the
                // ones CTrack.MoveCollection collects. For example, destList flags [Registered,
                // Appended, Modified, Appended] with intStartIndex 1 collect positions 1, 2 and 3.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Modified:
                            System.Array.Resize(ref editIndexes, intEditIndexCnt + 1);
                            editIndexes[intEditIndexCnt] = i;
                            intEditIndexCnt = intEditIndexCnt + 1;
                        break;
                    }
                }

                if (intEditIndexCnt > 0)
                {
                    // Continuing the example, source flags [Appended, Modified, Deleted,
                    // Registered, Modified] are handled as follows. The first Appended item is
                    // skipped. Modified fills position 1, Deleted position 2 and Registered
                    // position 3. The last Modified item finds no slot left, and the method
                    // returns 3.
                    foreach (DataObjectV612.Device.UserAuth.CUserInfo item in sourceList)
                    {
                        switch (item.EditFlag)
                        {
                            case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Source items and edited destination slots are paired by
                                // position: the n-th source item flagged Delete, Normal or Update
                                // fills the n-th collected slot. Source items flagged Add take no
                                // slot. Such source items beyond the collected slots are not
                                // written.
                                if (intSourceCnt >= intEditIndexCnt) break;
                                // The existing entry is filled in place, so it keeps its identity.
                                // Its AuthUserSetting is replaced by a new object, and its
                                // EditFlag follows the source.
                                ConvertItem(item, destList[editIndexes[intSourceCnt]], oAppOption, IsMonochrome);
                                intSourceCnt = intSourceCnt + 1;
                            break;
                        }
                    }
                }
            }
            return intSourceCnt;
        }

        /// <summary>
        /// Converts one user. A null source gives null with dest untouched, and a null dest is
        /// replaced by a new object that is returned. dest is not a ref parameter, so a new object
        /// reaches the caller only through the return value.
        /// </summary>
        public static DataObjectV716.Device.UserAuth.CUserInfo ConvertItem(DataObjectV612.Device.UserAuth.CUserInfo source, DataObjectV716.Device.UserAuth.CUserInfo dest, psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            if (source == null)
            {
                return null;
            }
            if (dest == null)
            {
                dest = new DataObjectV716.Device.UserAuth.CUserInfo();
            }

                // ユーザー設定
                DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // refNull1 is null, so ConvertAuthUserSetting always makes a new settings object,
                // which replaces whatever dest.AuthUserSetting held. The card data and refer
                // settings written later go into this new object, so this call has to come first.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);

                // ユーザー認証データ
                if (source.UserAuthData != null)
                {
                        // Card data is copied only when DeviceAuthMethod is exactly "CardAuth".
                        // For any other method, or when UserAuthData is null, dest.UserAuthData
                        // keeps what it held. dest.UserAuthData is written without being created,
                        // so it must already exist on dest.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }
                // カウンター
                if (source.AuthCounter != null)
                {
                    // When the source has no counter, dest.AuthCounter keeps its old value.
                    // Otherwise a new counter is built and its five lists are rebuilt from the
                    // source, each loop running 0 to Count - 1 and making a new element for each
                    // source element.
                    dest.AuthCounter = new DataObjectV716.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;
                        int len = 0;
                        // 合計部数
                        dest.AuthCounter.TotalCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (len = 0; len <= source.AuthCounter.TotalCounterList.Count - 1; len++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[len], ref refNull2));
                        }
                        // コピー
                        dest.AuthCounter.CopyCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (len = 0; len <= source.AuthCounter.CopyCounterList.Count - 1; len++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[len], ref refNull3));
                        }
                        // プリント
                        dest.AuthCounter.PrintCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (len = 0; len <= source.AuthCounter.PrintCounterList.Count - 1; len++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[len], ref refNull4));
                        }
                        // スキャンFax
                        dest.AuthCounter.ScanFaxCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (len = 0; len <= source.AuthCounter.ScanFaxCounterList.Count - 1; len++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[len], ref refNull5));
                        }
                        // 合計大きさ別部数
                        dest.AuthCounter.TotalSizeCounterList = new DataObjectV716.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (len = 0; len <= source.AuthCounter.TotalSizeCounterList.Count - 1; len++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[len], ref refNull6));
                        }

                    // ユーザー参照権設定
                    DataObjectV716.Device.UserAuth.Parameter.CUserReferLevelSetting referLevelSetting = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
                    referLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    referLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                    DataObjectV716.Device.UserAuth.Parameter.CUserReferGroupSetting referGroupSetting = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
                    // Twenty new groups are appended with ReferGroupNo "1" through "20" in order.
                    // Nothing is taken from the source's groups, so every converted user gets the
                    // same twenty group numbers.
                    for (int i = 1; i <= 20; i++)
                    {
                        DataObjectV716.Device.UserAuth.Parameter.CUserReferLicenceGroup group = new DataObjectV716.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                        group.ReferGroupNo = i.ToString();
                        referGroupSetting.ReferGroupList.Add(group);
                    }

                    referGroupSetting = null;

                }
                // The V612 edit flag is mapped to the V716 enum through CCommon.GetEditFlag, and
                // the counter-clear flag is copied as is.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// Copies a user's settings field by field into dest, creating dest when null. Nested
        /// objects such as TotalPrint, FunctionLimit and BoxNumberLimit are written without being
        /// created, so they must already exist on dest.
        /// </summary>
        public static DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting dest, psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            if (dest == null)
            {
                dest = new DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting();
            }
                dest.AuthNo = source.AuthNo;
                dest.UserType = source.UserType;
                dest.Address = source.Address;
                dest.UserName = source.UserName;
                dest.OverWritePassword = source.OverWritePassword;
                // Password and OverWritePassword are copied as stored, with no transformation.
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

                    // The fourteen Is-prefixed function flags and EnableAddressManualInput are
                    // copied unchanged. Unlike CAuthSetting's server limits, they are not
                    // recomputed from the "2" string fields.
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
                    // Color targets copy the three color-related limits unchanged. For monochrome
                    // targets only the exact value "BlackOnly" becomes "All"; any other value,
                    // null included, passes through. For example, EnablePrint2 "BlackOnly" gives
                    // "All", while "Off" stays "Off".
                    if (!IsMonochrome)
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }
                        if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        }
                        if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        }
                    }
                    // Scan and fax-send limits are outside the BlackOnly mapping and are copied as
                    // they are for both color and monochrome targets.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
                    // Both forms of the box-number limit are copied, each keeping its own source
                    // value with no cross-check between them.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


            return dest;
        }

        /// <summary>
        /// Copies CounterType and Count into dest, creating dest when null. ConvertItem always
        /// passes null, so each counter is a new object.
        /// </summary>
        public static DataObjectV716.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV612.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV716.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounter();
            }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Copies SizeCode and Count into dest, creating dest when null, in the same way as
        /// ConvertTypeCounter.
        /// </summary>
        public static DataObjectV716.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV612.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV716.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV716.Device.UserAuth.Parameter.CSizeCounter();
            }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }

    }
}
