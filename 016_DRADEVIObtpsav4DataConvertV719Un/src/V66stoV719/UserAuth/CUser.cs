// Written from the V66stoV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66stoV719.UserAuth
{
    using static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

    /// <summary>
    /// Converts V66s user-authentication records to V7.19 ones. It can build a new collection or
    /// fill chosen slots of an existing one. Both paths go through ConvertItem, which uses
    /// ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter for the nested parts.
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// Builds a new V7.19 collection with one converted item per source item, in source order.
        /// ConvertItem gets a null target here, so each result is a new object. A null source item
        /// comes back as null and is added as such, and an empty source gives an empty collection.
        /// </summary>
        public static DataObjectV719.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV66s.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption, bool IsMonochrome)
        {
            DataObjectV719.Device.UserAuth.CUserInfoCollection destList = new DataObjectV719.Device.UserAuth.CUserInfoCollection();

            foreach (DataObjectV66s.Device.UserAuth.CUserInfo source in sourceList)
            {
                destList.Add(ConvertItem(source, null, oAppOption, IsMonochrome));
            }

            return destList;
        }

        /// <summary>
        /// Writes converted source items into existing slots of destList instead of appending.
        /// First it collects the slots from intStartIndex on whose EditFlag casts to 2 or 4. Then
        /// it converts source items flagged Registered or Modified, in order, into those slots, and
        /// returns how many it wrote. Example: with destList flags [0, 2, 0, 4, 4], intStartIndex 1
        /// and four qualifying source items, slots 1, 3 and 4 are collected, the first three items
        /// go into them and 3 is returned.
        /// </summary>
        public static int MoveCollection(DataObjectV66s.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV719.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption, bool IsMonochrome)
        {
            int[] intEdit = default(int[]);
            int intCount = default(int);
            int intSource = default(int);
            int i = default(int);

            intEdit = null;
            intCount = 0;
            intSource = 0;

            // When intStartIndex is past the last index, nothing is written and 0 is
            // returned.
            if (intStartIndex <= destList.Count - 1)
            {
                // Only slots from intStartIndex to the end are scanned, so slots before it are
                // never overwritten.
                for (i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag)2:
                        case (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag)4:
                            // The index array grows by one for each matching slot. Array.Resize on
                            // the initial null array creates a one-element array, and each later
                            // call copies into an array one longer.
                            System.Array.Resize(ref intEdit, intCount + 1);
                            intEdit[intCount] = i;
                            intCount += 1;
                        break;
                    }
                }
                // With no matching slot the source list is never read, and 0 is returned.
                if (intCount > 0)
                {
                    // Source items with other flags are skipped without using up a slot, so the
                    // n-th qualifying item always lands in the n-th collected slot.
                    foreach (DataObjectV66s.Device.UserAuth.CUserInfo source in sourceList)
                    {
                        switch (source.EditFlag)
                        {
                            case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Once every collected slot is used, the remaining qualifying
                                // source items are not written.
                                if (intSource >= intCount) break;
                                // The slot object is filled in place, so the reference held in
                                // destList does not change. Its AuthUserSetting, and its
                                // AuthCounter when the source has one, are replaced by new objects
                                // inside ConvertItem.
                                ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CUserInfo)source, destList[intEdit[intSource]], oAppOption, IsMonochrome);
                                intSource += 1;
                            break;
                        }
                    }
                }
            }

            // intSource both indexes intEdit and counts the written items, so the result is never
            // more than intCount.
            return intSource;
        }

        /// <summary>
        /// Copies one V66s user into dest, or into a new V7.19 user when dest is null, and returns
        /// that object. A null source returns null and leaves dest untouched.
        /// source.AuthUserSetting is read without a check, so a null one ends in a
        /// NullReferenceException inside ConvertAuthUserSetting.
        /// </summary>
        public static DataObjectV719.Device.UserAuth.CUserInfo ConvertItem(DataObjectV66s.Device.UserAuth.CUserInfo source, DataObjectV719.Device.UserAuth.CUserInfo dest, CAppOption oAppOption, bool IsMonochrome)
        {
            int i = default(int);

            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new DataObjectV719.Device.UserAuth.CUserInfo();
            }

                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // refNull1 is null, so ConvertAuthUserSetting builds a new setting object and any
                // AuthUserSetting already on dest is replaced rather than updated. This must run
                // before the card and refer steps below, which write into dest.AuthUserSetting.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);

                if ((source.UserAuthData != null))
                {
                        // Only the "CardAuth" method is carried over. For any other method,
                        // dest.UserAuthData and the card data in AuthUserSetting keep what they
                        // already held.
                        switch (source.UserAuthData.DeviceAuthMethod)
                        {
                            case "CardAuth":
                                dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                                dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                                dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                                dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                                dest.UserAuthData.CardType = source.UserAuthData.CardType;
                                // AuthdataをAuthUserSettingに設定する
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                            break;
                        }
                }

                // When the source has no counters, dest.AuthCounter is left as it was. The
                // refer-level and refer-group steps at the end of this block are skipped too.
                if ((source.AuthCounter != null))
                {
                    // A new counter object is created on every call, so any counters on a reused
                    // dest are dropped.
                    dest.AuthCounter = new DataObjectV719.Device.UserAuth.Parameter.CAuthCounter();
                    //AuthCount
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        //Counter
                        dest.AuthCounter.TotalCounterList = new CTypeCounterCollection();
                        // Each of the five counter lists is rebuilt as a new collection and filled
                        // in source order. The helpers get a null target, so every element is a
                        // new object, and an empty source list yields an empty list.
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }

                        dest.AuthCounter.CopyCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }

                        dest.AuthCounter.PrintCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }

                        dest.AuthCounter.ScanFaxCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }

                        dest.AuthCounter.TotalSizeCounterList = new CSizeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }

                    //機能制限
                        // Only the refer level comes from the source. The refer groups are not
                        // copied: twenty groups carrying just the numbers "1" to "20" are added
                        // instead.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                        CUserReferLicenceGroup tmpCollection = default(CUserReferLicenceGroup);
                        for (i = 1; i <= 20; i += 1)
                        {
                            tmpCollection = new CUserReferLicenceGroup();
                            tmpCollection.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(tmpCollection);
                        }
                }

                // The edit flag is translated by the GetEditFlag of the V66stoV719 Common
                // namespace, which takes the V66s flag type.
                dest.EditFlag = UnityToUnity.V66stoV719.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


            return dest;
        }

        /// <summary>
        /// Copies a V66s user setting field by field into dest, creating dest when it is null. The
        /// result is stored back through the ref argument and also returned. Nested parts such as
        /// TotalPrint, BwPrint, FunctionLimit and BoxNumberLimit are written into objects that dest
        /// already holds, so they must be non-null on both source and dest or a
        /// NullReferenceException follows.
        /// </summary>
        public static CAuthUserSetting ConvertAuthUserSetting(DataObjectV66s.Device.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption, bool IsMonochrome)
        {
            if (dest == null)
            {
                dest = new CAuthUserSetting();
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

                    // On colour devices the three mode strings are copied as they are. On
                    // monochrome devices "BlackOnly" becomes "All" and any other value is copied.
                    // For example, EnableCopy2 "BlackOnly" gives "All" when IsMonochrome is true
                    // and stays "BlackOnly" when it is false.
                    if (IsMonochrome == false)
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        // The comparison is exact and case-sensitive, so a value such as
                        // "blackonly" is copied unchanged.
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

                    // The scan and fax-send modes are copied unchanged whatever IsMonochrome is.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;


                    // Both pairs of box-limit fields are copied, and neither is derived from the
                    // other here.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


            return dest;
        }

        /// <summary>
        /// Copies CounterType and Count into dest, creating dest when it is null. The same object
        /// is stored in the ref argument and returned, which lets ConvertItem pass a null local and
        /// add the result straight to a list.
        /// </summary>
        public static CTypeCounter ConvertTypeCounter(DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// Follows the same pattern for a size counter: SizeCode and Count go into dest or a new
        /// object, and that object is returned.
        /// </summary>
        public static CSizeCounter ConvertSizeCounter(DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }

    }
}
