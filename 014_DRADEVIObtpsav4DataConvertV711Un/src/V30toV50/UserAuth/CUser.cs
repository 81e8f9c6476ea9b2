


/*
 * Converts V30 user-authentication records into V50 ones, either as a new collection or by
 * overwriting chosen entries of an existing V50 collection. CreateCollection and MoveCollection
 * both pass each source item to ConvertItem. ConvertItem builds the user's setting through
 * ConvertAuthUserSetting and rebuilds its counter lists through ConvertTypeCounter and
 * ConvertSizeCounter. Every nested converter is called with a null destination, so nested objects
 * are always newly created and replace what the target held. The application option object is
 * passed down to ConvertAuthUserSetting, where it decides how enabled functions are written as
 * strings.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV50.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter;

    public class CUser
    {
        /// <summary>
        /// Builds a new V50 collection with one converted entry per source item, in source order,
        /// and does not filter by edit flag; an empty source gives an empty collection.
        /// </summary>
        public static CUserInfoCollection CreateCollection(v3.DataObjectV30.Device.UserAuth.CUserInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            //移送元なしの場合は移送元要素数0のコレクション返却
            CUserInfoCollection destList = new CUserInfoCollection();
            foreach (v3.DataObjectV30.Device.UserAuth.CUserInfo item in sourceList)
            {
                // Passing null as the destination makes ConvertItem allocate a new CUserInfo for
                // each item; a null item converts to null, and that null is what gets passed to
                // Add.
                destList.Add(ConvertItem(item, null, oAppOption));
            }

            return destList;
        }

        /// <summary>
        /// Writes converted source users into existing destination slots instead of appending, and
        /// returns how many slots were written. Only destination entries from intStartIndex onward
        /// whose flag is Appended or Modified serve as slots, and they are filled in ascending
        /// index order. The ref on destList never replaces the collection; the entries themselves
        /// are changed in place.
        /// </summary>
        public static int MoveCollection(v3.DataObjectV30.Device.UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // intDestID is both the next slot to fill and, at the end, the count that is returned.
            int intDestID = 0;
            // Indices of usable destination slots; null until the first match, then grown by one
            // element per match.
            int[] intAddIndexList = null;
            int intAddCount = 0;

            //移行先の新規追加可能位置に転送情報を格納
                // Scanning only runs when at least two positions remain from intStartIndex. With
                // Count 5, a start index of 3 or less is needed, otherwise nothing is written and
                // 0 is returned.
                if (intStartIndex <= destList.Count - 1)
                {
                    // Example: Count 6 and intStartIndex 2, with flags Appended, some other flag,
                    // Modified and Appended at indices 2 to 5, give intAddIndexList {2, 4, 5} and
                    // intAddCount 3.
                    for (int i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        switch (destList[i].EditFlag)
                        {
                            case v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Resizing by one per match keeps the array exactly intAddCount
                                // long; Array.Resize on a null array creates a new one of the
                                // requested length.
                                System.Array.Resize(ref intAddIndexList, intAddCount + 1);
                                intAddIndexList[intAddCount] = i;
                                intAddCount += 1;
                            break;
                        }
                    } //i

                    //追加情報があれば転送
                    if (intAddCount > 0)
                    {
                        // Source items are used in collection order. Appended, Modified and
                        // Deleted items each take the next free slot, and items with any other
                        // flag are skipped without using a slot.
                        foreach (v3.DataObjectV30.Device.UserAuth.CUserInfo item in sourceList)
                        {
                            switch (item.EditFlag)
                            {
                                case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified:
                                case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                    //移行先情報の取得・設定
                                    if (intDestID >= intAddCount) break;
                                    // ConvertItem receives the existing entry here, so it updates
                                    // that object instead of allocating one, and its return value
                                    // is not needed. The break above leaves only the switch, so
                                    // once all slots are filled the loop still visits the
                                    // remaining items but writes nothing. Continuing the example,
                                    // four qualifying items fill slots 2, 4 and 5, the fourth is
                                    // dropped, and 3 is returned.
                                    ConvertItem(item, destList[intAddIndexList[intDestID]], oAppOption);

                                    //インクリメント
                                    intDestID += 1;
                                break;
                            }
                        }
                    }
                }

            // This is 0 when intStartIndex is past the last index, when no slot qualifies, or when
            // no source item qualifies.
            return intDestID;
        }

        /// <summary>
        /// Copies one V30 user into dest and returns it, creating a new CUserInfo when dest is
        /// null; a null source returns null without touching dest.
        /// </summary>
        public static CUserInfo ConvertItem(v3.DataObjectV30.Device.UserAuth.CUserInfo source, CUserInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            if (source == null)
            {
                return null;
            }
            if (dest == null)
            {
                dest = new CUserInfo();
            }

                //新規時に転送しないパラメータ
                if (source.AuthUserSetting != null)
                {
                    // A null ref makes ConvertAuthUserSetting build a new setting, so any setting
                    // already on dest is replaced, not updated.
                    DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                    dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);
                }
                if (source.AuthCounter != null)
                {
                    // The counter block is rebuilt from scratch: a new CAuthCounter and five new
                    // lists, each filled element by element in source order, so each destination
                    // list holds exactly as many counters as its source list. An empty source list
                    // leaves an empty collection.
                    dest.AuthCounter = new CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        int myIndex = 0;

                        dest.AuthCounter.TotalCounterList = new CTypeCounterCollection();
                        for (myIndex = 0; myIndex <= source.AuthCounter.TotalCounterList.Count - 1; myIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[myIndex], ref refNull2));
                        }
                        dest.AuthCounter.CopyCounterList = new CTypeCounterCollection();
                        for (myIndex = 0; myIndex <= source.AuthCounter.CopyCounterList.Count - 1; myIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[myIndex], ref refNull3));
                        }
                        dest.AuthCounter.PrintCounterList = new CTypeCounterCollection();
                        for (myIndex = 0; myIndex <= source.AuthCounter.PrintCounterList.Count - 1; myIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[myIndex], ref refNull4));
                        }
                        dest.AuthCounter.ScanFaxCounterList = new CTypeCounterCollection();
                        for (myIndex = 0; myIndex <= source.AuthCounter.ScanFaxCounterList.Count - 1; myIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[myIndex], ref refNull5));
                        }
                        // Size counters use CSizeCounterCollection and ConvertSizeCounter, unlike
                        // the four type-counter lists above.
                        dest.AuthCounter.TotalSizeCounterList = new CSizeCounterCollection();
                        for (myIndex = 0; myIndex <= source.AuthCounter.TotalSizeCounterList.Count - 1; myIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[myIndex], ref refNull6));
                        }
                }

                    // The refer level is copied here because ConvertAuthUserSetting does not touch
                    // ReferLicence; these lines use the AuthUserSetting that was assigned to dest
                    // above.
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                    // Adds twenty refer groups whose ReferGroupNo is "1" through "20", taken from
                    // the loop counter; each is otherwise a new CUserReferLicenceGroup, and no
                    // group data comes from the source.
                    for (int intIdx = 1; intIdx <= 20; intIdx++)
                    {
                        CUserReferLicenceGroup myRefer = new CUserReferLicenceGroup();
                        myRefer.ReferGroupNo = intIdx.ToString();
                        dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(myRefer);
                    }

                // The flag is mapped through CCommon.GetEditFlag rather than cast, because the
                // source and destination flags are different enum types.
                dest.EditFlag = v4.DataConvertV711.UnityToUnity.V30toV50.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// Copies identity, password, track, function and quota settings into dest, creating dest
        /// when the ref is null, and returns the same object that it leaves in the ref.
        /// </summary>
        public static CAuthUserSetting ConvertAuthUserSetting(v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting source, ref v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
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
                // SynchronizedTrack is derived, not copied: "On" when the copied TrackName has
                // text, "Off" when it is null or empty. For example, TrackName "" gives "Off".
                if (!string.IsNullOrEmpty(dest.TrackName))
                {
                    dest.SynchronizedTrack = "On";
                }
                else
                {
                    dest.SynchronizedTrack = "Off";
                }
                    // Each boolean permission is copied as it is, and five of them also drive a
                    // string setting below; IsEnableBox has no string counterpart.
                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    // String mapping for the five functions: false gives "Off"; true gives "All"
                    // when BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise. For
                    // example, IsEnablePrint true with the option off gives EnablePrint2
                    // "BlackOnly".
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
                    // Quota settings are copied field by field onto the sub-objects dest already
                    // holds; none of them are recreated here.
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

        /// <summary>
        /// Copies counter type and count into dest, creating it when the ref is null; callers in
        /// this class always pass null, so each call yields a new object.
        /// </summary>
        public static CTypeCounter ConvertTypeCounter(v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source, ref v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter dest)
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
        /// Follows the same pattern as ConvertTypeCounter, copying size code and count.
        /// </summary>
        public static CSizeCounter ConvertSizeCounter(v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source, ref v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter dest)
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
