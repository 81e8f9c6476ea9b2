/*
 * Converts V67 user-authentication records into V79 records, either as a new collection or by
 * writing over chosen records of an existing V79 collection. CreateCollection and MoveCollection
 * both pass each source record to ConvertItem. ConvertItem takes a newly built auth setting from
 * ConvertAuthUserSetting and, when the source has a counter, rebuilds every counter list through
 * ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is handed down to
 * ConvertAuthUserSetting, where it decides how the "BlackOnly" copy and print modes are carried
 * over.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V67toV79.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

/// --------------------------------------------------------------------------------------------
/// <summary>
/// Convert User class from V67 to V74
/// </summary>
/// <remarks></remarks>
/// --------------------------------------------------------------------------------------------
public class CUser
{

    /// -----------------------------------------------------------------------------------------
    /// <summary>
    /// Convert a collection from V67 to V74
    /// </summary>
    /// <param name="sourceList"></param>
    /// <returns></returns>
    /// <remarks></remarks>
    /// -----------------------------------------------------------------------------------------
    public static DataObjectV79.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV67.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption, bool IsMonochrome)
    {
        // Each source record yields one new V79 record, appended in source order, so the result
        // has the same count as the source and an empty source gives an empty collection.
        // ConvertItem gets a null destination here and therefore allocates each record. A null
        // source entry comes back as null and is added as is.
        DataObjectV79.Device.UserAuth.CUserInfoCollection list = new DataObjectV79.Device.UserAuth.CUserInfoCollection();
        foreach (DataObjectV67.Device.UserAuth.CUserInfo item in sourceList)
        {
            list.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfo)item, null, oAppOption, IsMonochrome));
        }
        return list;
    }

    /// <summary>
    /// Writes converted source records over existing destination records from intStartIndex onward,
    /// in place, and returns how many were written. It first gathers the indices of destination
    /// records flagged Appended or Modified. It then walks the source in order and pairs each
    /// Registered, Appended or Modified record with the next gathered index. Example: a destList of
    /// 5, start 2, with flags Appended, Registered and Modified at indices 2 to 4 gives slots [2,
    /// 4]. The first two qualifying source records then go into destList[2] and destList[4], and
    /// the result is 2.
    /// </summary>
    public static int MoveCollection(DataObjectV67.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV79.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption, bool IsMonochrome)
    {
        int i = default(int);
        int icount = default(int);
        int j = default(int);
        // Holds the destination indices that will receive converted data. It stays null until the
        // first match, and Array.Resize then creates a one-element array.
        int[] intNewItem = default(int[]);

        intNewItem = null;
        icount = 0;
        j = 0;

        DataObjectV79.Device.Common.CEnumDefine.EEditFlag iFlagState = default(DataObjectV79.Device.Common.CEnumDefine.EEditFlag);

            // A start index past the last destination element skips all the work, and the method
            // returns 0. An empty destination behaves the same way, because Count - 1 is then -1.
            if ((intStartIndex <= (destList.Count - 1)))
            {
                for (i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    iFlagState = destList[i].EditFlag;
                    if (iFlagState == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended || iFlagState == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        // The array grows by one element per match, so its length always equals
                        // icount.
                        System.Array.Resize(ref intNewItem, icount + 1);
                        intNewItem[icount] = i;

                        icount += 1;
                    }
                }

                if (icount > 0)
                {
                    foreach (DataObjectV67.Device.UserAuth.CUserInfo item in sourceList)
                    {
                        // Stops once every gathered slot is filled, so surplus source records are
                        // ignored. If the source runs out first, the remaining slots are left
                        // untouched and the returned count is smaller than icount.
                        if (j >= icount)
                        {
                            break;
                        }
                        DataObjectV67.Device.Common.CEnumDefine.EEditFlag sourceFlag = item.EditFlag;
                        if (sourceFlag == DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered || sourceFlag == DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended || sourceFlag == DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified)
                        {
                            // The existing destination object is passed in, so the record keeps
                            // its place and identity in destList. ConvertItem still replaces that
                            // record's AuthUserSetting with a new object, and also its AuthCounter
                            // when the source has one.
                            ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfo)item, destList[intNewItem[j]], oAppOption, IsMonochrome);

                            j += 1;
                        }
                    }
                }
            }

        // j counts the destination records actually overwritten and is at most the number of slots
        // gathered.
        return j;
    }

    /// -----------------------------------------------------------------------------------------
    /// <summary>
    /// Convert a item from V67 to V74
    /// </summary>
    /// <param name="source"></param>
    /// <param name="dest"></param>
    /// <returns></returns>
    /// <remarks></remarks>
    /// -----------------------------------------------------------------------------------------
    public static DataObjectV79.Device.UserAuth.CUserInfo ConvertItem(DataObjectV67.Device.UserAuth.CUserInfo source, DataObjectV79.Device.UserAuth.CUserInfo dest, CAppOption oAppOption, bool IsMonochrome)
    {
        // A null source gives a null result, with no destination created.
        if (source == null)
        {
            return null;
        }

        // A null destination means a new record is built; otherwise fields are written onto the
        // record given.
        if (dest == null)
        {
            dest = new DataObjectV79.Device.UserAuth.CUserInfo();
        }

            // Passing a null reference makes ConvertAuthUserSetting allocate a fresh setting, so
            // any setting already on dest is replaced rather than updated.
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
            dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);
            if ((source.UserAuthData != null))
            {
                    // Card data is copied only when the method string equals "CardAuth" exactly
                    // (case-sensitive). For any other method, dest.UserAuthData keeps whatever it
                    // held before.
                    if ((source.UserAuthData.DeviceAuthMethod == "CardAuth"))
                    {
                        dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                        dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                        dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                        dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                        dest.UserAuthData.CardType = source.UserAuthData.CardType;
                        // ConvertAuthUserSetting does not copy CardAuthData, so the card data
                        // reaches the new setting only on this card-auth path.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                    }
            }
            // When the source has no counter, dest keeps its prior AuthCounter, and the
            // refer-level and refer-group settings below are not applied either.
            if ((source.AuthCounter != null))
            {
                // A new counter object is created here, so counters on a reused destination record
                // are discarded.
                dest.AuthCounter = new DataObjectV79.Device.UserAuth.Parameter.CAuthCounter();
                    dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                    dest.AuthCounter.UserType = source.AuthCounter.UserType;

                    int i = 0;

                    // Each counter list is rebuilt from empty with one converted entry per source
                    // entry, in the same order. A fresh null reference for each call makes every
                    // entry a separate new counter.
                    dest.AuthCounter.TotalCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i += 1)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                    }

                    dest.AuthCounter.CopyCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i += 1)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                    }

                    dest.AuthCounter.PrintCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i += 1)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                    }

                    dest.AuthCounter.ScanFaxCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i += 1)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                    }

                    // Bug 34683 - [ES][PUSH_CFG] Can not save config of User Management screen
                    dest.AuthCounter.TotalSizeCounterList = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounterCollection();
                    // Size counters follow the same rebuild pattern as the type counters, using
                    // ConvertSizeCounter.
                    for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i += 1)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                    }


                // Bug 34278 - [Push Config] Not display the "User Management" in AdminSetting >> Add the user property 'Plus the User who do not have authority of referring of General Setting screen.

                //ReferLevelSetting
                    // These refer settings go onto the AuthUserSetting created at the start of
                    // this method.
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                //ReferGroupSetting
                    DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup objReferGroupItem = default(DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                    // Appends twenty refer-group entries, numbered "1" to "20" as strings. Each is
                    // a default group object apart from its number, and no group data is read from
                    // the source.
                    int j = 1;
                    while (j <= 20)
                    {
                        objReferGroupItem = new DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                        objReferGroupItem.ReferGroupNo = j.ToString();
                        dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(objReferGroupItem);
                        j = j + 1;
                    }

            }
            // Mapping the edit flag between the two enum versions is left to the shared common
            // helper.
            dest.EditFlag = DataConvertV79.UnityToUnity.V67toV79.Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

        return dest;
    }

    /// <summary>
    /// Copies account, limit and function-permission fields one by one from the V67 setting. If the
    /// caller passes an existing dest through the ref, that object is filled in place; otherwise a
    /// new one is created and handed back both through the ref and as the return value. A null
    /// source throws on the first member read.
    /// </summary>
    public static DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption, bool IsMonochrome)
    {
        if (dest == null)
        {
            dest = new DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting();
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

                // The nested limit objects are written through rather than replaced, so dest must
                // already hold TotalPrint, BwPrint, ColorPrint, ColorSend, FunctionLimit and
                // BoxNumberLimit instances.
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

                //Bug 36524 - [Push conf]Not change value "Do not limit" to "BlackOnly" in dest file of User Unmanagement.
                if (IsMonochrome)
                {
                    // For a monochrome target, "BlackOnly" for copy, print and print-send becomes
                    // "All", and any other value, null included, passes through unchanged.
                    // Example: a source EnableCopy2 of "BlackOnly" gives "All" when IsMonochrome
                    // is true and stays "BlackOnly" when it is false.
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
                else
                {
                    dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                }

                // Scan and fax-send modes are copied unchanged whatever the value of IsMonochrome.
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
            return dest;
    }

    /// <summary>
    /// Copies the counter type and count. A non-null dest is overwritten in place and returned; a
    /// null one is replaced by a new counter, which is also passed back through the ref.
    /// </summary>
    public static DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV67.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        if (dest == null)
        {
            dest = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounter();
        }
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
            return dest;
    }

    // Bug 34683 - [ES][PUSH_CFG] Can not save config of User Management screen
    public static DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV67.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        // Copies the paper size code and count, with the same allocation rule as
        // ConvertTypeCounter.
        if (dest == null)
        {
            dest = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounter();
        }
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
            return dest;
    }

}
}
