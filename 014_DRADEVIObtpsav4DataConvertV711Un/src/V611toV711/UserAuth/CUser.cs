
/*
 * Converts user authentication records from the V611 data objects into V711 ones, either into a
 * new collection or onto V711 entries that already exist. CreateCollection and MoveCollection both
 * hand each source user to ConvertItem. ConvertItem builds the authentication setting through
 * ConvertAuthUserSetting and rebuilds the counter lists through ConvertTypeCounter and
 * ConvertSizeCounter. ConvertItem must assign AuthUserSetting before it writes card data and
 * refer-licence groups into it, because that assignment swaps in a new object. IsMonochrome
 * affects only how three function-limit strings are mapped, and edit flags pass through
 * CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V611toV711.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
    using DRADEVIO.bt.psa.v4.DataObjectV611;
    using DRADEVIO.bt.psa.v4.DataObjectV711;
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V611toV711.Common;
    using AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

    /// <summary>
    /// Holds only static methods and no fields, so no state is shared between calls and they can be
    /// made in any order.
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// Builds a new V711 collection with one entry per source user, in source order. Passing
        /// null as dest makes ConvertItem allocate each entry. For a null source item ConvertItem
        /// returns null, and that null is passed to Add rather than skipped.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV611.Device.UserAuth.CUserInfoCollection sourceList, AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            DataObjectV711.Device.UserAuth.CUserInfoCollection destList = new DataObjectV711.Device.UserAuth.CUserInfoCollection();
            DataObjectV611.Device.UserAuth.CUserInfo sourceItem = default(DataObjectV611.Device.UserAuth.CUserInfo);
            // Each element is cast to the V611 user type, so the collection must hold only V611
            // CUserInfo objects; an element of another type throws InvalidCastException.
            foreach (var sourceItem_ in sourceList)
            {
                sourceItem = (DataObjectV611.Device.UserAuth.CUserInfo)sourceItem_;
                destList.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CUserInfo)sourceItem, null, oAppOption, IsMonochrome));
            }

            return destList;
        }

        /// <summary>
        /// Overwrites existing V711 entries in place instead of adding new ones. The dest entries
        /// from intStartIndex on that are flagged Appended or Modified become target slots, and
        /// flagged source users fill them in order. Returns how many slots were written, which can
        /// never exceed the number of slots found.
        /// </summary>
        public static int MoveCollection(DataObjectV611.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV711.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            int i = 0;
            DataObjectV611.Device.UserAuth.CUserInfo sourceItem = default(DataObjectV611.Device.UserAuth.CUserInfo);

            // Null until the first matching slot; Array.Resize creates the array on that first
            // call and then grows it by one element per match.
            int[] srcIndexList = null;
            int sourceItemListCount = 0; //New or Edit件数
            int sourceItemListIndex = 0;

                // The pairing runs only when intStartIndex is not past the last index. Otherwise
                // nothing is copied and 0 is returned.
                if (intStartIndex <= destList.Count - 1)
                {
                    //New or Edit項目のListを構築
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        // Only Appended and Modified entries become slots, so entries with any
                        // other flag are never written by this method.
                        switch (destList[i].EditFlag)
                        {
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                                System.Array.Resize(ref srcIndexList, sourceItemListCount + 1);
                                srcIndexList[sourceItemListCount] = i;
                                sourceItemListCount += 1;
                            break;
                        }
                    }

                    //New or Edit項目があればコピー
                    if (sourceItemListCount > 0)
                    {
                        // Source users are walked once, in order; the k-th flagged source user is
                        // converted into the k-th recorded slot.
                        foreach (var sourceItem_ in sourceList)
                        {
                            sourceItem = (DataObjectV611.Device.UserAuth.CUserInfo)sourceItem_;
                            // Appended, Modified and Deleted source users all take a slot, so a
                            // deleted user is converted onto a dest entry too. Example: slots [1,
                            // 3] and source flags Modified, another flag, Deleted, Appended give
                            // dest[1] from the first user and dest[3] from the third; the fourth
                            // finds no slot left, and 2 is returned.
                            switch (sourceItem.EditFlag)
                            {
                                case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified:
                                case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                    // This break leaves only the switch, not the foreach, so once
                                    // the slots run out the remaining source users are still
                                    // visited, but none of them is written.
                                    if (sourceItemListIndex >= sourceItemListCount) break;
                                    // Passes the existing dest entry, so ConvertItem updates that
                                    // object instead of creating one; it returns the same
                                    // reference, which is why the result is not used.
                                    ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CUserInfo)sourceItem, destList[srcIndexList[sourceItemListIndex]], oAppOption, IsMonochrome);
                                    sourceItemListIndex += 1;
                                break;
                            }
                        }
                    }
                }

            // Also 0 when no Appended or Modified slot was found.
            return sourceItemListIndex;
        }

        /// <summary>
        /// Copies one V611 user onto dest, creating dest when it is null, and returns it; a null
        /// source returns null without touching dest. AuthUserSetting is always replaced with a new
        /// object, and AuthCounter is too when the source has one, so whatever dest held in them
        /// before is dropped.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.CUserInfo ConvertItem(DataObjectV611.Device.UserAuth.CUserInfo source, DataObjectV711.Device.UserAuth.CUserInfo dest, AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            if (source == null) { return null; }

            if (dest == null) { dest = new DataObjectV711.Device.UserAuth.CUserInfo(); }
                // Passing a null ref makes ConvertAuthUserSetting allocate a new setting instead
                // of reusing the one already on dest.
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);

                if (source.UserAuthData != null)
                {
                        // Card data is copied only when the method is exactly "CardAuth", an
                        // ordinal, case-sensitive match. For any other method, UserAuthData on
                        // dest keeps what it already had.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // Must come after the AuthUserSetting assignment above; that
                            // assignment swaps in a new object, which would discard this value if
                            // it ran later.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }

                // Runs only when the source has counters. Each of the five lists is created new
                // and filled element by element in source order, so every dest list has the same
                // length as its source list. An empty source list gives an empty dest list.
                if (source.AuthCounter != null)
                {
                    dest.AuthCounter = new DataObjectV711.Device.UserAuth.Parameter.CAuthCounter();

                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        int i = 0;

                        dest.AuthCounter.TotalCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            // A null ref on each pass makes ConvertTypeCounter allocate a separate
                            // counter object for every element.
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }

                        dest.AuthCounter.CopyCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }
                        dest.AuthCounter.PrintCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }
                        dest.AuthCounter.ScanFaxCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }
                        dest.AuthCounter.TotalSizeCounterList = new DataObjectV711.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }

                    //ReferLicence
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        // Sits inside the AuthCounter check, so the refer level and the group list
                        // are written only for users whose source has counters.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                        DataObjectV711.Device.UserAuth.Parameter.CUserReferLicenceGroup wk = default(DataObjectV711.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                        // Adds twenty groups numbered "1" to "20". The loop continues while i is
                        // at most 20, so i runs 1, 2, … 20 and stops at 21. The groups are
                        // appended to the list that comes with the freshly allocated setting.
                        i = 1;
                        do
                        {
                            wk = new DataObjectV711.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            wk.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(wk);
                            i += 1;
                        } while (!((i > 20)));
                }

                // Mapped after all content, so entries written by MoveCollection end up carrying
                // the source user's flag instead of the flag their slot had.
                dest.EditFlag = UnityToUnity.V611toV711.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// Copies account, limit and function settings onto dest, allocating it when the ref is
        /// null, and hands back the same object through both the ref and the return value. source
        /// must not be null, because its members are read directly.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV611.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting dest, AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            if (dest == null) { dest = new DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting(); }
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
                //Function Limit Setting
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;
                    dest.ColorSend.IsSend = source.ColorSend.IsSend;

                    // Each function-limit flag is copied as it is; only the three colour-dependent
                    // strings below depend on IsMonochrome.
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

                    // On colour devices the three strings are copied unchanged. On monochrome ones
                    // "BlackOnly" becomes "All" and any other value is copied unchanged; for
                    // example, EnableCopy2 = "BlackOnly" gives "All".
                    if (IsMonochrome == false)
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

                    // Scan and fax-send limits are copied unchanged whatever IsMonochrome is.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                //Box Number Limit Setting
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    // Both limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied side by
                    // side with no conversion between them.
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        /// <summary>
        /// Copies counter type and count. Every caller in this class passes a null ref, so a new
        /// counter is made each time.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV611.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV711.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null) { dest = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounter(); }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }
        /// <summary>
        /// Same pattern as ConvertTypeCounter, for size code and count.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV611.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV711.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null) { dest = new DataObjectV711.Device.UserAuth.Parameter.CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }

    }
}
