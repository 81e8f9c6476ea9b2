
/*
 * Converts V70 user-authentication records into V79 records, either as a new collection or by
 * writing into V79 entries that already exist. CreateCollection and MoveCollection both drive
 * ConvertItem. ConvertItem builds each V79 record from the auth settings (ConvertAuthUserSetting),
 * the card-auth data and the per-user counters (ConvertTypeCounter and ConvertSizeCounter).
 * MoveCollection pairs source records with destination slots flagged Modified or Deleted, so those
 * slots must already be in the destination. IsMonochrome is passed down to the function-limit
 * mapping, where it turns "BlackOnly" copy and print settings into "All".
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V70toV79.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V70toV79.Common;


    /// <summary>
    /// Static conversion helpers with no fields; each call works only on the objects passed in.
    /// </summary>
    public class CUser
    {

        /// <summary>
        /// Builds a fresh V79 collection with one converted entry per source entry, in source
        /// order. ConvertItem gets a null destination, so every entry is newly created. A null
        /// source entry yields a null entry in the result, and an empty source gives an empty
        /// collection.
        /// </summary>
        public static DataObjectV79.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV70.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption, bool IsMonochrome)
        {

            DataObjectV79.Device.UserAuth.CUserInfoCollection resultList = default(DataObjectV79.Device.UserAuth.CUserInfoCollection);
            resultList = new DataObjectV79.Device.UserAuth.CUserInfoCollection();

            foreach (DataObjectV70.Device.UserAuth.CUserInfo sourceItem in sourceList)
            {

                resultList.Add(ConvertItem(sourceItem, null, oAppOption, IsMonochrome));

            }

            return resultList;

        }

        /// <summary>
        /// Writes converted source records into existing destination records instead of adding new
        /// ones, and returns how many were written. It first collects the indexes of destination
        /// entries flagged Modified or Deleted, from intStartIndex to the end. It then walks the
        /// source in order and converts each entry flagged Appended, Modified or Deleted into the
        /// next collected slot. The destination collection itself is not replaced; the matched
        /// items are updated in place.
        /// </summary>
        public static int MoveCollection(DataObjectV70.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV79.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption, bool IsMonochrome)
        {

            // intDestIndex holds the collected destination indexes in ascending order, and
            // intDestCount is its length. intSourceCount counts the records written and is also
            // the position of the next unused slot in intDestIndex.
            int[] intDestIndex = null;
            int intDestCount = 0;
            int intSourceCount = 0;


                // When intStartIndex is past the last index, which includes an empty destination,
                // nothing is collected and the method returns 0.
                if (intStartIndex <= destList.Count - 1)
                {

                    int intDestLoop = default(int);
                    for (intDestLoop = intStartIndex; intDestLoop <= destList.Count - 1; intDestLoop++)
                    {

                        switch (destList[intDestLoop].EditFlag)
                        {

                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted:

                                // Array.Resize creates the array on the first match, while it is
                                // still null, and then grows it by one element per match.
                                System.Array.Resize(ref intDestIndex, intDestCount + 1);

                                intDestIndex[intDestCount] = intDestLoop;

                                intDestCount = intDestCount + 1;

                            break;
                        }

                    }

                    // With no writable slot the source is never read, so the result stays 0.
                    if (intDestCount > 0)
                    {

                        foreach (DataObjectV70.Device.UserAuth.CUserInfo sourceItem in sourceList)
                        {
                            // Stops once every collected slot is filled, so extra source entries
                            // stay unconverted. Example: slots [2, 3, 4] and source flags
                            // Appended, Registered, Modified, Deleted, Appended. Registered is
                            // skipped, the next three entries fill slots 2, 3 and 4, and the last
                            // Appended entry is never reached, so 3 is returned.
                            if (intSourceCount >= intDestCount)
                            {
                                break;
                            }

                            switch (sourceItem.EditFlag)
                            {

                                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified:
                                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted:

                                    // ConvertItem's return value is dropped because the non-null
                                    // destination entry is modified directly.
                                    ConvertItem(sourceItem, destList[intDestIndex[intSourceCount]], oAppOption, IsMonochrome);

                                    intSourceCount = intSourceCount + 1;

                                break;
                            }

                        }

                    }

                }

            return intSourceCount;

        }

        /// <summary>
        /// Copies one V70 user record into a V79 record, creating the record when dest is null, and
        /// returns it. A null source returns null without touching dest. The auth settings are
        /// always rebuilt. Card-auth fields are copied only for the "CardAuth" method. Counters and
        /// refer-licence data are filled only when the source has an AuthCounter. The edit flag and
        /// counter-clear flag are copied last.
        /// </summary>
        public static DataObjectV79.Device.UserAuth.CUserInfo ConvertItem(DataObjectV70.Device.UserAuth.CUserInfo source, DataObjectV79.Device.UserAuth.CUserInfo dest, CAppOption oAppOption, bool IsMonochrome)
        {

            if (source == null == true)
            {
                return null;

            }
            if (dest == null == true)
            {
                dest = new DataObjectV79.Device.UserAuth.CUserInfo();

            }
                // Passing a null variable makes ConvertAuthUserSetting create a new settings
                // object, so dest.AuthUserSetting is replaced rather than updated even when dest
                // already existed.
                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);

                if (source.UserAuthData != null == true)
                {

                        // Only the "CardAuth" method copies the card fields. For any other method,
                        // or when the source UserAuthData is null, the destination's UserAuthData
                        // is left as it was.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // CardAuthData is set here because ConvertAuthUserSetting does not
                            // copy it. This step must come after the call above, since it writes
                            // into the settings object created there.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;

                        }


                }

                // Without a source AuthCounter, the destination keeps whatever AuthCounter it
                // already had (null for a newly created record), and the refer-licence steps
                // inside this block are skipped as well.
                if (source.AuthCounter != null == true)
                {

                    // A new counter object replaces any existing one, so the five counter lists
                    // below are rebuilt from scratch rather than merged.
                    dest.AuthCounter = new CAuthCounter();


                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;

                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        int loop1 = 0;

                        dest.AuthCounter.TotalCounterList = new CTypeCounterCollection();

                        // Each list is copied element by element in source order. A null
                        // destination is passed for each element, so every V79 counter is a new
                        // object. An empty source list gives an empty list.
                        for (loop1 = 0; loop1 <= source.AuthCounter.TotalCounterList.Count - 1; loop1++)
                        {

                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[loop1], ref refNull2));

                        }

                        dest.AuthCounter.CopyCounterList = new CTypeCounterCollection();

                        for (loop1 = 0; loop1 <= source.AuthCounter.CopyCounterList.Count - 1; loop1++)
                        {

                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[loop1], ref refNull3));

                        }

                        dest.AuthCounter.PrintCounterList = new CTypeCounterCollection();

                        for (loop1 = 0; loop1 <= source.AuthCounter.PrintCounterList.Count - 1; loop1++)
                        {

                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[loop1], ref refNull4));

                        }

                        dest.AuthCounter.ScanFaxCounterList = new CTypeCounterCollection();

                        for (loop1 = 0; loop1 <= source.AuthCounter.ScanFaxCounterList.Count - 1; loop1++)
                        {

                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[loop1], ref refNull5));

                        }

                        // Size counters go through ConvertSizeCounter, which carries a size code
                        // where the other lists carry a counter type.
                        dest.AuthCounter.TotalSizeCounterList = new CSizeCounterCollection();

                        for (loop1 = 0; loop1 <= source.AuthCounter.TotalSizeCounterList.Count - 1; loop1++)
                        {

                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[loop1], ref refNull6));

                        }


                        // Only the refer-level switch and the level value come from the source
                        // refer licence; the source's group list is not read.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;



                        // Appends twenty groups to the list already on the destination settings.
                        // Each is a new CUserReferLicenceGroup with only ReferGroupNo set, to the
                        // strings "1" through "20".
                        for (int icntGroupIndex = 1; icntGroupIndex <= 20; icntGroupIndex++)
                        {

                            DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup ReferLicenceGroup = new DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup();

                            ReferLicenceGroup.ReferGroupNo = icntGroupIndex.ToString();

                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(ReferLicenceGroup);

                        }


                }

                // The flag is translated from the V70 enumeration to the V79 one by GetEditFlag of
                // the CCommon class in the V70toV79 Common namespace.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


            return dest;

        }

        /// <summary>
        /// Copies identity, password, tracking, print-limit, function-limit and box-limit settings
        /// field by field into dest, and returns dest. dest is created when null, and because it is
        /// passed by reference the caller's variable receives the new object. Nested objects such
        /// as TotalPrint, BwPrint, FunctionLimit and BoxNumberLimit are written through, not
        /// replaced, so they must already exist on dest.
        /// </summary>
        public static DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption, bool IsMonochrome)
        {

            if (dest == null == true)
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


                    dest.TotalPrint.Limit = source.TotalPrint.Limit;

                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;



                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;

                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;

                    dest.BwPrint.Limit = source.BwPrint.Limit;



                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;

                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;

                    dest.ColorPrint.Limit = source.ColorPrint.Limit;


                // Only IsSend is carried over for colour sending.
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

                    // When IsMonochrome is false, EnableCopy2, EnablePrint2 and EnablePrintSend2
                    // are copied unchanged.
                    if (IsMonochrome == false)
                    {

                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;

                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;

                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;

                    }
                    else
                    {

                        // On a monochrome target, "BlackOnly" is replaced with "All" and any other
                        // value passes through. For example, EnableCopy2 "BlackOnly" is stored as
                        // "All", while an EnablePrint2 holding another value stays as it is. The
                        // same rule applies to print and print-send below.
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



                    // Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                    // from the source.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;

                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;

                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;

                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


            return dest;

        }

        /// <summary>
        /// Copies the counter type and count into dest, creating dest when the caller's variable is
        /// null. The created object is also written back through the ref parameter.
        /// </summary>
        public static DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV70.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            if (dest == null == true)
            {
                dest = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounter();

            }

                dest.CounterType = source.CounterType;

                dest.Count = source.Count;

            return dest;

        }

        /// <summary>
        /// Same pattern for size counters: the size code and count are copied into dest, which is
        /// created when null and written back through the ref parameter.
        /// </summary>
        public static DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV70.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            if (dest == null == true)
            {
                dest = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounter();

            }


                dest.SizeCode = source.SizeCode;

                dest.Count = source.Count;

            return dest;

        }

    }
}
