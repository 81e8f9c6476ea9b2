// Written from the V79toV613 copy of this class in DataConvertV79 (020), read as V7.19.


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV613.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV613.Common;

    /// <summary>
    /// Converts user-authentication records from the V719 data objects into the V613 data objects.
    /// CreateCollection builds a new V613 collection from every source item, while MoveCollection
    /// writes source items over existing destination entries that are flagged Add or Edited. Both
    /// go through ConvertItem, which builds the user's auth setting with ConvertAuthUserSetting,
    /// copies card data, and rebuilds the counter lists with ConvertTypeCounter and
    /// ConvertSizeCounter. The app option is passed down only to the CCommon conversion of the
    /// copy, print and print-send function limits.
    /// </summary>
    public class CUser
    {

#region  Create/Move 
        /// <summary>
        /// Returns a new collection holding one converted V613 item per source item, in source
        /// order, whatever the item's edit flag.
        /// </summary>
        public static DataObjectV613.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            DataObjectV613.Device.UserAuth.CUserInfoCollection destList = new DataObjectV613.Device.UserAuth.CUserInfoCollection();

            foreach (DataObjectV719.Device.UserAuth.CUserInfo source in sourceList)
            {
                // Passing null as the destination makes ConvertItem create a new item; a null
                // source item returns null and is added as a null entry.
                destList.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo)source, null, oAppOption));
            }
            return destList;

        }

        /// <summary>
        /// Overwrites existing destination items in place and returns how many were written;
        /// destList itself is never reassigned, so only its items change.
        /// </summary>
        public static int MoveCollection(DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV613.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            int intIndex = default(int);
            // Holds the destination indices that may be overwritten; it stays null until the first
            // match and grows by one slot per match.
            int[] arryDestList = null;
            // Counts the collected destination slots and so caps how many source items can be
            // written.
            int cntSourceAdd = 0;
            // Points at the next free slot in arryDestList; its final value is the return value.
            int intSourceIndex = 0;

                // Nothing is overwritten and 0 is returned when intStartIndex is past the last
                // index.
                if (intStartIndex <= destList.Count - 1)
                {
                    // First pass: collects, in ascending order, each index from intStartIndex on
                    // whose entry is flagged Add or Edited; entries with any other flag are never
                    // touched.
                    for (intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
                    {
                        switch (destList[intIndex].EditFlag)
                        {
                            case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add:
                            case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Edited:
                                System.Array.Resize(ref arryDestList, cntSourceAdd + 1);
                                arryDestList[cntSourceAdd] = intIndex;
                                cntSourceAdd += 1;
                            break;
                        }
                    }

                    // Second pass, skipped when no slot was found. For example, with five
                    // destination items, a start index of 2 and flags Add, some other flag and
                    // Edited at indices 2 to 4, the slots are [2, 4]. Three eligible source items
                    // then fill index 2 and index 4, the third is dropped, and 2 is returned.
                    if (cntSourceAdd > 0)
                    {
                        foreach (DataObjectV719.Device.UserAuth.CUserInfo source in sourceList)
                        {
                            // Source items with flags other than Registered, Appended or Edited
                            // are skipped and use no slot.
                            switch (source.EditFlag)
                            {
                                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Edited:
                                    // This break only leaves the switch, so once all slots are
                                    // used the loop keeps running without writing anything more.
                                    if (intSourceIndex >= cntSourceAdd) break;
                                    // ConvertItem fills the existing destination object, so
                                    // references to it held elsewhere see the new values.
                                    ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo)source, destList[arryDestList[intSourceIndex]], oAppOption);
                                    intSourceIndex += 1;
                                break;
                            }
                        }
                    }
                }

            return intSourceIndex;
        }

        /// <summary>
        /// Fills dest from source, creating dest when it is null, and returns it; a null source
        /// returns null and leaves the destination untouched.
        /// </summary>
        public static DataObjectV613.Device.UserAuth.CUserInfo ConvertItem(DataObjectV719.Device.UserAuth.CUserInfo source, DataObjectV613.Device.UserAuth.CUserInfo dest, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            if (source == null) { return null; }

            if (dest == null)
            {
                dest = new DataObjectV613.Device.UserAuth.CUserInfo();
            }

                // Passing a null reference makes ConvertAuthUserSetting create a new setting. Any
                // AuthUserSetting already on dest is therefore replaced, not updated.
                DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

                if (source.UserAuthData != null)
                {
                        // The comparison is exact and case-sensitive. For any other method, or
                        // when UserAuthData is null, the destination's UserAuthData fields keep
                        // their current values.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // The card auth data is copied here, not in ConvertAuthUserSetting, so
                            // it reaches the destination only for card authentication.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }

                if (source.AuthCounter != null)
                {
                    int i = default(int);

                    // A new counter object replaces any existing one, so converting into an
                    // existing item never mixes old and new counters.
                    dest.AuthCounter = new DataObjectV613.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        i = 0;
                        // Each counter list is replaced with a new collection before it is filled,
                        // so running the conversion again on the same destination does not
                        // duplicate entries; an empty source list gives an empty destination list.
                        dest.AuthCounter.TotalCounterList = new DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            // The null reference makes each call create a new counter object, so
                            // no destination counter is shared between entries.
                            DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }

                        dest.AuthCounter.CopyCounterList = new DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }

                        dest.AuthCounter.PrintCounterList = new DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }

                        dest.AuthCounter.ScanFaxCounterList = new DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }

                        dest.AuthCounter.TotalSizeCounterList = new DataObjectV613.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }

                        // The refer-level settings are copied only when the source has an
                        // AuthCounter; otherwise the new auth setting keeps whatever values its
                        // constructor gives.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                        // Adds twenty refer-licence groups numbered "1" to "20" as strings. Their
                        // other fields are not copied from the source, and because the auth
                        // setting was created fresh, they follow whatever entries its constructor
                        // put in the list.
                        for (i = 1; i <= 20; i++)
                        {
                            DataObjectV613.Device.UserAuth.Parameter.CUserReferLicenceGroup refLicence = new DataObjectV613.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            refLicence.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(refLicence);
                        }
                }

                // CCommon.GetEditFlag maps the V719 flag, and its result is cast directly to the
                // V613 enum.
                dest.EditFlag = ((DataObjectV613.Device.Common.CEnumDefine.EEditFlag)(CCommon.GetEditFlag(source.EditFlag)));
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// Copies the user's account, limit and function-limit settings into dest, creating dest
        /// when it is null. The same object is both stored in the ref argument and returned, so the
        /// caller can use either.
        /// </summary>
        public static DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting dest, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            if (dest == null)
            {
                dest = new DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting();
            }

                // The scalar fields, the password included, are copied as they are without
                // conversion.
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

                    // Nested settings are updated field by field on the destination's own nested
                    // objects rather than by replacing those objects.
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

                    // Only the copy, print and print-send limits go through the
                    // app-option-dependent conversion. The scan and fax-send limits below are
                    // copied unchanged.
                    dest.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitV719toV613forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                    dest.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitV719toV613forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                    dest.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitV719toV613forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;


                    // Both forms of the box limit, IsLimitOn/Limit and LimitOn/LimitValue, are
                    // copied so the two stay consistent on the destination.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;

        }

        /// <summary>
        /// Copies the counter type and count into dest, creating it when the ref argument is null.
        /// The result is both written back through the ref and returned.
        /// </summary>
        public static DataObjectV613.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV613.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV613.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;

        }

        /// <summary>
        /// Copies the size code and count in the same way as ConvertTypeCounter, reusing dest when
        /// it is given and creating it when it is null.
        /// </summary>
        public static DataObjectV613.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV613.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV613.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;

        }

#endregion

    }

}
