
/*
 * Converts V711 user authentication records into V53 records, either by building a new V53
 * collection or by overwriting chosen entries of an existing one. CreateCollection and
 * MoveCollection both pass each record to ConvertItem. ConvertItem hands the settings block to
 * ConvertAuthUserSetting and each counter to ConvertTypeCounter or ConvertSizeCounter. Every
 * converter takes an optional destination: when it is null a new V53 object is created, otherwise
 * the given object is filled in place and returned. There are no fields, and every method is
 * static, so nothing is shared between calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV53.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV53;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
    using AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

    /// <summary>
    /// Copies user authentication entries from the V711 data objects into the V53 data objects,
    /// either into new entries or into existing destination entries.
    /// </summary>
    public class CUser
    {

        /// <summary>
        /// Builds a fresh V53 collection with one converted entry per source entry, in source
        /// order, whatever each entry's EditFlag is. A null sourceList throws when the foreach
        /// starts; an empty one yields an empty collection.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection sourceList, AppOption.CAppOption oAppOption)
        {
            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection returnList = new DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo item in sourceList)
            {
                // Passing null as the destination makes ConvertItem create a new V53 entry. A null
                // source entry comes back as null and is still added, so the counts always match.
                returnList.Add(ConvertItem(item, null, oAppOption));
            }

            return returnList;
        }

        /// <summary>
        /// Overwrites existing destination entries in place rather than adding new ones, and
        /// returns how many were written. destList is passed by ref but is never reassigned; only
        /// the entries it holds are changed.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, AppOption.CAppOption oAppOption)
        {

            //コピー先でEditFlagが有効なIndexMap作成。変換結果を格納するインデックス
            int i = default(int);
            // Holds the destination indexes that may receive data. It stays null until the first
            // match, because Array.Resize allocates the array when given null.
            int[] intTargetIndexMap = null;
            int intTargetCount = 0;
            // This is both the cursor into intTargetIndexMap and the method's result, so it ends
            // up as the number of entries actually overwritten.
            int intIndex = 0;

                // Runs only when intStartIndex is not past the last index; otherwise nothing is
                // converted and 0 is returned.
                if (intStartIndex <= destList.Count - 1)
                {
                    // Example: destList flags are [Modified, none, Appended, Appended, Modified]
                    // and intStartIndex is 2. The map becomes [2, 3, 4] and intTargetCount becomes
                    // 3. Index 0 is skipped even though it is Modified, because it lies before the
                    // start index.
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        switch (destList[i].EditFlag)
                        {
                            case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // The array grows by one slot for each match. This keeps its
                                // length equal to intTargetCount, at the cost of a copy on every
                                // match.
                                System.Array.Resize(ref intTargetIndexMap, intTargetCount + 1);
                                intTargetIndexMap[intTargetCount] = i;
                                intTargetCount = intTargetCount + 1;
                            break;
                        }
                    }

                    // With no eligible destination slots, the source is never read and 0 is
                    // returned.
                    if (intTargetCount > 0)
                    {
                        foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo Item in sourceList)
                        {
                            switch (Item.EditFlag)
                            {
                                // Entries are paired in order: the nth source entry flagged Add,
                                // Edit or Verification overwrites the destination entry at the nth
                                // map position. Such entries beyond intTargetCount are not
                                // written.
                                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                                    // This break only leaves the switch. The foreach still runs to
                                    // the end of sourceList, but once every slot is used it writes
                                    // nothing more.
                                    if (intIndex >= intTargetCount) break;
                                    // Continuing the example, the first three qualifying source
                                    // entries go to destination indexes 2, 3 and 4. Source entries
                                    // with other flags are skipped and do not use up a slot.
                                    ConvertItem(Item, destList[intTargetIndexMap[intIndex]], oAppOption);
                                    intIndex = intIndex + 1;
                                break;
                            }
                        }
                    }
                }

            return intIndex;
        }


        /// <summary>
        /// Converts one record. It returns null for a null source; otherwise it returns dest, or a
        /// new object when dest is null. The settings block is converted first, then card data,
        /// then counters, and finally the edit flag.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo dest, AppOption.CAppOption oAppOption)
        {
            int i = default(int);
            int intDefaultGroupCount = default(int);
            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup objDefaultUserReferLicenceGroup = default(DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup);
            if (source == null) { return null; }

            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo();
            }

            //'Begin 2012.01.20
            // AuthNo、UserTypeはSet時に変換元情報が取得できないため
            // 変換時にセットするのではなく、viewでセットするよう変更。
            //'End 2012.01.20

                DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // A fresh settings object is always built and replaces whatever
                // dest.AuthUserSetting held, even when a dest entry was supplied.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

                if (source.UserAuthData != null)
                {
                        // This is an exact, case-sensitive string match. For any other method
                        // name, dest.UserAuthData is left as it was.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;

                            // This must come after the settings replacement above, because that
                            // step would otherwise discard the copied card data.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }

                }

                if (source.AuthCounter != null)
                {
                    // The counter block is rebuilt from scratch on every call, so counters already
                    // in a supplied dest entry are discarded, not merged. When source.AuthCounter
                    // is null, dest.AuthCounter is left untouched.
                    dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthCounter();

                    //AuthCounter
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;
                        //【○】
                        i = 0;
                        // Each of the five counter lists is rebuilt the same way: a new empty
                        // collection, then one newly created V53 counter per source counter, in
                        // order. An empty source list leaves an empty collection.
                        dest.AuthCounter.TotalCounterList = new DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }
                        //【○】
                        dest.AuthCounter.CopyCounterList = new DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }
                        //【○】
                        dest.AuthCounter.PrintCounterList = new DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }
                        //【○】
                        dest.AuthCounter.ScanFaxCounterList = new DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }
                        //【○】
                        dest.AuthCounter.TotalSizeCounterList = new DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }

                        // The refer-level settings and default refer groups are copied only inside
                        // the counter branch. When source.AuthCounter is null they keep the values
                        // of the freshly built settings object.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                    //ReferGroupSetされていない場合、Group01～20デフォルト値設定(通常ありえない)
                        // Appends groups "1" to "20"; the numbers are written without leading
                        // zeros. Each call adds another 20 entries to whatever the list already
                        // holds.
                        for (intDefaultGroupCount = 1; intDefaultGroupCount <= 20; intDefaultGroupCount++)
                        {
                            objDefaultUserReferLicenceGroup = new DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            objDefaultUserReferLicenceGroup.ReferGroupNo = intDefaultGroupCount.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(objDefaultUserReferLicenceGroup);
                        }
                }

                // The flag is mapped through the shared V711-to-V53 helper, not copied directly.
                // It is set after every other field.
                dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV53.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;

        }

        /// <summary>
        /// Fills dest from source field by field. When dest is null, a new object is assigned
        /// through the ref parameter, so the caller's variable sees it as well as the return value.
        /// A null source throws on the first field read.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting dest, AppOption.CAppOption oAppOption)
        {

            if (dest == null)
            {
                dest = new DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting();
            }

            //AuthUserSetting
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
                    // Nested objects such as TotalPrint, BwPrint and FunctionLimit are written
                    // through the instances dest already holds, so those instances must exist
                    // before this point. Replacing the top-level dest object is the only
                    // allocation this method makes.
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;
                //ColorSend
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

                    // These three print-related limits, and only these, go through a conversion
                    // that depends on oAppOption. That is the only reason oAppOption is passed
                    // down through the other methods.
                    dest.FunctionLimit.EnableCopy2 = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV53.Common.CCommon.ConvertFunctionLimitV711toV53forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                    dest.FunctionLimit.EnablePrint2 = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV53.Common.CCommon.ConvertFunctionLimitV711toV53forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                    dest.FunctionLimit.EnablePrintSend2 = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV53.Common.CCommon.ConvertFunctionLimitV711toV53forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);

                    // The scan and fax limits are copied unchanged, unlike the three print-related
                    // ones above.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;

        }

        /// <summary>
        /// Copies the counter type and count into dest, creating it when null. A null source throws
        /// on the first read.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV53.Device.UserAuth.Parameter.CTypeCounter();
            }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;

        }

        /// <summary>
        /// Works the same way as ConvertTypeCounter, but keyed by SizeCode instead of CounterType.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV53.Device.UserAuth.Parameter.CSizeCounter();
            }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;

        }

    }

}
