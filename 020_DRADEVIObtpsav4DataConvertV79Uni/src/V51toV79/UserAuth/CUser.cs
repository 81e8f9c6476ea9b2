/*
 * Converts V51 authenticated-user records into V79 user records, in the same shape as the track
 * converter. CreateCollection builds a new list through ConvertItem, while MoveCollection
 * overwrites chosen destination entries in place. ConvertItem builds the user's settings with
 * ConvertAuthUserSetting, copies card authentication data, rebuilds the usage counters and
 * refer-licence data, and carries the edit flag through CCommon.GetEditFlag. IsMonochrome changes
 * only how the copy, print and print-send limits are copied.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V51toV79.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V51toV79.Common;
    using V51Auth = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth;
    using V79Auth = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using V51Common = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common;
    using V79Common = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

    public class CUser
    {
#region UserInfo

        public static V79Auth.CUserInfoCollection CreateCollection(V51Auth.CUserInfoCollection sourceList, CAppOption oAppOption, bool IsMonochrome)
        {
            // There is one output per source entry, in source order; a null entry converts to
            // null.
            V79Auth.CUserInfoCollection destList = new V79Auth.CUserInfoCollection();

            foreach (V51Auth.CUserInfo sourceElement in sourceList)
            {
                destList.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfo)sourceElement, null, oAppOption, IsMonochrome));
            }

            return destList;
        }

        public static int MoveCollection(V51Auth.CUserInfoCollection sourceList, ref V79Auth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption, bool IsMonochrome)
        {
            // Holds the indices of destination entries that may be overwritten. Array.Resize grows
            // it one element at a time, starting from null.
            int[] array = null;
            int flagDeletedCount = 0;
            int hitCount = 0;
            int i = default(int);

            V79Auth.CUserInfoCollection workDestList = destList;

            // If the start index is past the last element, all work is skipped and the method
            // returns 0.
            if (intStartIndex <= workDestList.Count - 1)
            {
                for (i = intStartIndex; i <= workDestList.Count - 1; i++)
                {
                    switch (workDestList[i].EditFlag)
                    {
                        // Here the slots are destination entries flagged Deleted or Registered,
                        // unlike the track converter, which uses only Modified entries.
                        case V79Common.CEnumDefine.EEditFlag.Deleted:
                        case V79Common.CEnumDefine.EEditFlag.Registered:
                            System.Array.Resize(ref array, flagDeletedCount + 1);
                            array[flagDeletedCount] = i;
                            flagDeletedCount += 1;
                        break;
                    }
                }

                if (flagDeletedCount > 0)
                {
                    // Source entries flagged Registered or Modified fill the slots in order, one
                    // each, until the slots run out; all others are skipped. Example: with slots
                    // at 0 and 3 and source flags Modified, Appended, Registered, Modified, source
                    // 0 goes to index 0 and source 2 to index 3, and the method returns 2.
                    foreach (V51Auth.CUserInfo sourceElement in sourceList)
                    {
                        if (hitCount >= flagDeletedCount)
                        {
                            break;
                        }
                        switch (sourceElement.EditFlag)
                        {
                            case V51Common.CEnumDefine.EEditFlag.Registered:
                            case V51Common.CEnumDefine.EEditFlag.Modified:
                                // The slot's object is updated in place, but its AuthUserSetting
                                // is replaced by a new instance.
                                ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfo)sourceElement, workDestList[array[hitCount]], oAppOption, IsMonochrome);
                                hitCount += 1;

                            break;
                        }
                    }
                }
            }

            // This clears only the local alias; the caller's destList is not reassigned.
            workDestList = null;

            return hitCount;
        }

        public static V79Auth.CUserInfo ConvertItem(V51Auth.CUserInfo source, V79Auth.CUserInfo dest, CAppOption oAppOption, bool IsMonochrome)
        {
            // A null source returns null. For a null dest a new record is created; otherwise the
            // given record is updated and returned.
            if (source == null) { return null; }
            if (dest == null) { dest = new V79Auth.CUserInfo(); }
                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // A fresh settings object is always built, so the card data and refer-licence data
                // below are written onto this new object.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);
                if (source.UserAuthData != null)
                {
                        // Authentication data is copied only when the method string is exactly
                        // CardAuth, compared ordinally and case-sensitively. For any other method,
                        // dest.UserAuthData keeps what it held, and it must already exist because
                        // its fields are assigned directly.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // CardAuthData reaches the newly built settings only in the card case.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }
                // Without a source counter, dest.AuthCounter is left unchanged. The refer-level
                // and refer-group steps at the end of this block are then skipped as well.
                if (source.AuthCounter != null)
                {
                    // The counter lists are rebuilt as new collections of newly converted items,
                    // so no earlier counters on dest survive.
                    dest.AuthCounter = new V79Auth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;
                        int i = 0;

                        dest.AuthCounter.TotalCounterList = new V79Auth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i += 1)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }

                        dest.AuthCounter.CopyCounterList = new V79Auth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i += 1)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }

                        dest.AuthCounter.PrintCounterList = new V79Auth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i += 1)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }

                        dest.AuthCounter.ScanFaxCounterList = new V79Auth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i += 1)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }

                        dest.AuthCounter.TotalSizeCounterList = new V79Auth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i += 1)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }
                        // Refer-level values are copied from the source settings, but only on the
                        // path where the source has an AuthCounter.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                        int itemCount = default(int);
                        // Appends twenty refer groups, numbered "1" to "20", to the settings built
                        // above; only the group number is set on each one.
                        for (itemCount = 1; itemCount <= 20; itemCount++)
                        {
                            V79Auth.Parameter.CUserReferLicenceGroup item = new V79Auth.Parameter.CUserReferLicenceGroup();
                            item.ReferGroupNo = itemCount.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(item);
                        }

                }
                // Flags not covered by GetEditFlag's cases become the V79 enum's zero value.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }


        public static V79Auth.Parameter.CAuthUserSetting ConvertAuthUserSetting(V51Auth.Parameter.CAuthUserSetting source, ref V79Auth.Parameter.CAuthUserSetting dest, CAppOption oAppOption, bool IsMonochrome)
        {
            // A null dest is allocated and returned through the ref parameter. source and its
            // nested FunctionLimit, print, send and box objects must be non-null, because they are
            // read without checks.
            if (dest == null) { dest = new V79Auth.Parameter.CAuthUserSetting(); }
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

                // SynchronizedTrack follows the track name copied just above: a name such as
                // "Sales" gives On, while null or empty gives Off.
                if (!string.IsNullOrEmpty(dest.TrackName))
                {
                    dest.SynchronizedTrack = "On";
                }
                else
                {
                    dest.SynchronizedTrack = "Off";
                }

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
                    // A non-monochrome target takes the copy, print and print-send limits
                    // unchanged.
                    if (!IsMonochrome)
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        // For monochrome, BlackOnly becomes All and any other value, null
                        // included, passes through. The match is exact, so "blackonly" stays as it
                        // is.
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
                    // Scan and fax-send limits, and all the print, colour-send and box limits, are
                    // copied without regard to IsMonochrome.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;
                    dest.ColorSend.IsSend = source.ColorSend.IsSend;

                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        public static V79Auth.Parameter.CTypeCounter ConvertTypeCounter(V51Auth.Parameter.CTypeCounter source, ref V79Auth.Parameter.CTypeCounter dest)
        {
            // A null dest is allocated and passed back through ref. ConvertItem always passes a
            // fresh null here, so each counter becomes a new object.
            if (dest == null) { dest = new V79Auth.Parameter.CTypeCounter(); }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        public static V79Auth.Parameter.CSizeCounter ConvertSizeCounter(V51Auth.Parameter.CSizeCounter source, ref V79Auth.Parameter.CSizeCounter dest)
        {
            // Size counters work the same way: each call from ConvertItem allocates a new counter
            // and copies the size code and count.
            if (dest == null) { dest = new V79Auth.Parameter.CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }
#endregion

    }
}
