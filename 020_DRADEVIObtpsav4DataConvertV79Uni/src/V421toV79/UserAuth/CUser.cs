/*
 * Converts V421 user-authentication records into V79 records, either as a new V79 collection or by
 * overwriting chosen entries of an existing one. CreateCollection and MoveCollection both pass
 * each record to ConvertItem. ConvertItem builds a new authentication setting through
 * ConvertAuthUserSetting and rebuilds the counters through ConvertTypeCounter and
 * ConvertSizeCounter. MoveCollection first records which destination entries from the start index
 * are marked Modified or Appended, then fills those slots in order from the usable source records.
 * The setting and counter objects are created new for each record, while UserAuthData is written
 * into the object the destination already holds.
 */
#region  Imports 


#endregion

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V421toV79.UserAuth
{
    using static DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;

/// <summary>
/// Has only static members and no fields, so no state is kept between calls and records can be
/// converted in any order.
/// </summary>
public class CUser
{

#region  Public Function 
    /// <summary>sourceListを変換した新しいコレクションを作成します。</summary>
    public static DataObjectV79.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV421.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
    {

        // Gives one destination entry per source entry, in source order; an empty source list
        // gives an empty collection.
        DataObjectV79.Device.UserAuth.CUserInfoCollection destList = new DataObjectV79.Device.UserAuth.CUserInfoCollection();

        foreach (DataObjectV421.Device.UserAuth.CUserInfo _source in sourceList)
        {
            // A null dest makes ConvertItem create a new V79 record; for a null source entry
            // ConvertItem returns null, and that null is passed to Add as it is.
            destList.Add(ConvertItem(_source, null, oAppOption));
        }

        return destList;

    }

    /// <summary>intStartIndex番目から既存のCUserInfoにコレクションデータを上書きします。</summary>
    /// <remarks>上書くデータが存在しない場合、既存のCUserInfoはそのままの状態になります。</remarks>
    public static int MoveCollection(DataObjectV421.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV79.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
    {

        int ie = default(int);
        // Holds the destList positions of the entries that may be overwritten; it starts null, and
        // Array.Resize creates it on the first match and then grows it by one per match.
        int[] updateFlagIndex = default(int[]);
        int updateFlagCount = 0;
        // Counts the source records written so far; it is also the index of the next slot to fill
        // and the value returned.
        int actionCount = 0;


            // A start index past the last entry skips all work, and the method returns 0 without
            // touching destList.
            if (intStartIndex <= destList.Count - 1)
            {
                for (ie = intStartIndex; ie <= destList.Count - 1; ie++)
                {
                    // Only entries marked Modified or Appended become target slots; Registered,
                    // Deleted and every other flag leave the entry out and untouched.
                    switch (destList[ie].EditFlag)
                    {
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                            System.Array.Resize(ref updateFlagIndex, updateFlagCount + 1);
                            updateFlagIndex[updateFlagCount] = ie;
                            updateFlagCount += 1;
                        break;
                    }
                }

                // With no target slots nothing is converted, however many records the source list
                // holds.
                if (updateFlagCount > 0)
                {
                    foreach (DataObjectV421.Device.UserAuth.CUserInfo _source in sourceList)
                    {
                        // The check comes before the flag test, so once every slot is filled no
                        // further source record is read.
                        if (actionCount >= updateFlagCount)
                        {
                            break;
                        }
                        // These are the V421 flags brought in by the static using; Registered,
                        // Appended and Modified are written, while Deleted and any flag not listed
                        // fall through without using up a slot.
                        switch (_source.EditFlag)
                        {
                            case EEditFlag.Registered:
                            case EEditFlag.Appended:
                            case EEditFlag.Modified:
                                // Each non-Delete source fills the next recorded slot in order.
                                // For example, sources [Non, Delete, Edit] with slots [3, 7] write
                                // source 0 into entry 3 and source 2 into entry 7. Non-Delete
                                // sources beyond the slots are not written.
                                ConvertItem(_source, ((DataObjectV79.Device.UserAuth.CUserInfo)(destList[updateFlagIndex[actionCount]])), oAppOption);
                                // The slot advances only after a write, so a skipped source leaves
                                // the next slot free for the following record.
                                actionCount += 1;
                                break;
                            case EEditFlag.Deleted:
                                //移行先に対応する項目が存在しないため何もしない
                            break;
                        }

                    }
                }
            }
        // Returns the number of destination entries overwritten, never more than the number of
        // slots. Example: a destList of 10, start index 2, and entries 3 and 7 marked Modified
        // give slots [3, 7]. Sources [Registered, Deleted, Appended, Modified] then fill entry 3
        // from source 0 and entry 7 from source 2. The loop stops before source 3, and the method
        // returns 2.
        return actionCount;
    }

    /// <summary>sourceをdestに上書きします。</summary>
    public static DataObjectV79.Device.UserAuth.CUserInfo ConvertItem(DataObjectV421.Device.UserAuth.CUserInfo source, DataObjectV79.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
    {

        // A null source returns null before dest is created or changed.
        if (source == null) { return null; }
        // When dest is given, that same object is changed in place and returned; this is how
        // MoveCollection updates destList entries without reassigning them.
        if (dest == null)
        {
            dest = new DataObjectV79.Device.UserAuth.CUserInfo();
        }

        // _dest and dest refer to the same object, and both names are used below.
        DataObjectV79.Device.UserAuth.CUserInfo _dest = dest;

            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
            // refNull1 is null, so ConvertAuthUserSetting creates a new setting, and that setting
            // replaces whatever AuthUserSetting the destination held. The card-data and
            // refer-licence steps below write into this new object, so this step has to run first.
            _dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

            // For a null source UserAuthData, or any method other than card authentication, the
            // destination keeps the UserAuthData it already holds.
            if (source.UserAuthData != null)
            {
                    // This is an exact, case-sensitive string comparison with "CardAuth".
                    if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                    {
                        _dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                        _dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                        _dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                        _dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                        _dest.UserAuthData.CardType = source.UserAuthData.CardType;
                        // dest.AuthUserSetting is the setting created at the start, so
                        // CardAuthData lands in the new setting; assigned before that step, it
                        // would be lost when the setting was replaced.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                    }
            }

            // A new CAuthCounter replaces any existing one, and every counter list below is a new
            // collection of newly converted items. When the source has no AuthCounter, the
            // destination keeps its old counter object, and the refer level and refer groups of
            // the new setting are not set.
            if (source.AuthCounter != null)
            {
                _dest.AuthCounter = new DataObjectV79.Device.UserAuth.Parameter.CAuthCounter();
                    _dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                    _dest.AuthCounter.UserType = source.AuthCounter.UserType;
                    int i = default(int);

                    //-------------------------------------------
                    // TotalCounterList項目
                    //-------------------------------------------
                    _dest.AuthCounter.TotalCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    // Each item goes through ConvertTypeCounter with a null dest, so one new
                    // counter is created per source item and the order is kept; an empty source
                    // list gives an empty list.
                    for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        _dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                    }

                    //-------------------------------------------
                    // CopyCounterList項目
                    //-------------------------------------------
                    _dest.AuthCounter.CopyCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        _dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                    }

                    //-------------------------------------------
                    // PrintCounterList項目
                    //-------------------------------------------
                    _dest.AuthCounter.PrintCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        _dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                    }

                    //-------------------------------------------
                    // ScanFaxCounterList項目
                    //-------------------------------------------
                    _dest.AuthCounter.ScanFaxCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        _dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                    }

                    //-------------------------------------------
                    // TotalSizeCounterList項目
                    //-------------------------------------------
                    _dest.AuthCounter.TotalSizeCounterList = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounterCollection();
                    // Size counters are converted the same way, through ConvertSizeCounter with a
                    // null dest for each item.
                    for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        _dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                    }

                    // These copies sit inside the AuthCounter check, so the refer level is carried
                    // over only when the source has counters.
                    _dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    _dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                    // 20デフォルト設定
                    DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup referLicence = default(DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                    // Appends twenty refer groups to the new setting's group list, numbered "1" to
                    // "20" as strings; nothing is read from the source for them.
                    for (int rIndex = 1; rIndex <= 20; rIndex++)
                    {
                        referLicence = new DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                        referLicence.ReferGroupNo = rIndex.ToString();
                        _dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(referLicence);
                    }
            }

            // The edit flag and the counter-clear flag are set for every non-null source, with or
            // without counters.
            _dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            _dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

        // Returns the same object as dest: either the caller's object or the one created above.
        return dest;

    }

    /// <summary>
    /// Builds the V79 authentication setting from a V421 setting. dest is passed by reference, so a
    /// null caller variable receives the new setting, and a non-null one is updated in place.
    /// source must not be null, because its members are read without a check.
    /// </summary>
    public static DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
    {

        if (dest == null)
        {
            dest = new DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting();
        }

            // The identity, password, track and icon fields are plain copies with no conversion.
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

            // SynchronizedTrack is derived from TrackName rather than copied: it is "On" for any
            // non-empty TrackName, even whitespace, and "Off" for null or an empty string.
            if (!string.IsNullOrEmpty(dest.TrackName))
            {
                dest.SynchronizedTrack = "On";
            }
            else
            {
                dest.SynchronizedTrack = "Off";
            }

                // The boolean limits are copied as they are; five of them also get a text form
                // below.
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

                // Each text form follows one rule: a disabled function gives "Off", and an enabled
                // one gives "All" when BulkFunctionConvertTrueIsColor is true and "BlackOnly" when
                // it is false. For example, IsEnablePrint true with the option false gives
                // EnablePrint2 "BlackOnly". oAppOption is read only for enabled functions.
                if (source.FunctionLimit.IsEnablePrint)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        dest.FunctionLimit.EnablePrint2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                    }
                }
                else
                {
                    dest.FunctionLimit.EnablePrint2 = "Off";
                }

                // Print send follows the same three-way rule.
                if (source.FunctionLimit.IsEnablePrintSend)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                    }
                }
                else
                {
                    dest.FunctionLimit.EnablePrintSend2 = "Off";
                }

                // Scan follows the same three-way rule.
                if (source.FunctionLimit.IsEnableScan)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        dest.FunctionLimit.EnableScan2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableScan2 = "BlackOnly";
                    }
                }
                else
                {
                    dest.FunctionLimit.EnableScan2 = "Off";
                }

                // Copy follows the same three-way rule.
                if (source.FunctionLimit.IsEnableCopy)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        dest.FunctionLimit.EnableCopy2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                    }
                }
                else
                {
                    dest.FunctionLimit.EnableCopy2 = "Off";
                }

                // Fax send is the last function with a text form; box, USB, mobile print, web
                // browser and the other flags keep only their boolean copy.
                if (source.FunctionLimit.IsEnableFaxSend)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                    }
                }
                else
                {
                    dest.FunctionLimit.EnableFaxSend2 = "Off";
                }


                // The counter limits and box limits are copied field by field, as they are, with
                // no range checks.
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


        // Returns the same object that the caller's dest variable now holds.
        return dest;

    }

    /// <summary>
    /// TypeCounter情報を移行先のTypeCounterに入れ替える
    /// </summary>
    public static DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV421.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
    {

        // A null dest is replaced by a new counter, which also reaches the caller through the ref
        // parameter. Every call from ConvertItem passes null, so each of those calls yields a new
        // counter.
        if (dest == null)
        {
            dest = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounter();
        }

            // CounterType and Count are copied as they are.
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return dest;

    }

    /// <summary>
    /// SizeCounter情報を移行先のSizeCounterに入れ替える
    /// </summary>
    public static DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV421.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
    {

        // Uses the same pattern for size counters: a new object is created when dest is null, and
        // then SizeCode and Count are copied as they are.
        if (dest == null)
        {
            dest = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounter();
        }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;

    }

#endregion

}
}
