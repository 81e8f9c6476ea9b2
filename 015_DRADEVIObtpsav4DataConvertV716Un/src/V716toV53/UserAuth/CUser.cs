// Written from the V79toV53 copy of this class in DataConvertV79 (020), read as V7.16.

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV53.UserAuth
{
    using System.Collections.Generic;
    using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV53.Common;
    using static DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine;
    using DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter;

    /// <summary>
    /// Converts V7.16 user authentication records, their settings and their usage counters into
    /// V5.3 objects. It can build a new collection or overwrite chosen slots of an existing one.
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// Create CUserInfoCollection and convert into destination object
        /// </summary>
        /// <param name="sourceList">
        /// The source CUserInfoCollection object that contains data
        /// </param>
        /// <param name="oAppOption">
        /// The CAppOption which has application options
        /// </param>
        /// <returns>
        /// The destination CUserInfoCollection object
        /// </returns>
        public static DataObjectV53.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV716.Device.UserAuth.CUserInfoCollection sourceList, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Each source user is converted with a null dest, so every result entry is a new
            // object and the result keeps the source order. A null source entry becomes a null
            // result entry.
            DataObjectV53.Device.UserAuth.CUserInfoCollection destList = new DataObjectV53.Device.UserAuth.CUserInfoCollection();
            foreach (DataObjectV716.Device.UserAuth.CUserInfo source in sourceList)
            {
                destList.Add(CUser.ConvertItem(source, null, oAppOption));
            }
            return destList;
        }

        /// <summary>
        /// Convert data only in case the EditFlag of source is NoEdit, New or Change
        /// </summary>
        /// <param name="sourceList">
        /// The source CUserInfoCollection object that contains data
        /// </param>
        /// <param name="destList">
        /// The destination CUserInfoCollection object
        /// </param>
        /// <param name="intStartIndex">
        /// The first index have been checked on destination list
        /// </param>
        /// <param name="oAppOption">
        /// The CAppOption which has application options
        /// </param>
        /// <returns>
        /// The count of data be distributed
        /// </returns>
        public static int MoveCollection(DataObjectV716.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV53.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // arrayCheck collects destination indexes, j counts them and k counts the slots
            // written. k is the return value.
            int[] arrayCheck = null;
            int i = 0;
            int j = 0;
            int k = 0;
                // Nothing is scanned when intStartIndex is past the last index, and the
                // function then returns 0.
                if ((intStartIndex <= destList.Count - 1))
                {
                    // The scan starts at intStartIndex and keeps, in ascending order, the indexes
                    // of destination users flagged Modified or Deleted. Example: flags [Deleted,
                    // Modified, Appended, Deleted] with intStartIndex 1 give arrayCheck [1, 3] and
                    // j 2.
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        switch (destList[i].EditFlag)
                        {
                            case global::DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case EEditFlag.Deleted:
                                // Array.Resize creates the array on the first match and grows it
                                // by one on each later match.
                                System.Array.Resize(ref arrayCheck, j + 1);
                                arrayCheck[j] = i;
                                j = j + 1;
                            break;
                        }
                    }
                    // With no recorded slot the source list is not read and 0 is returned.
                    if ((j > 0))
                    {
                        // Source users flagged Registered, Appended or Modified fill the recorded
                        // slots in order. Other flags are skipped and do not use up a slot.
                        // Continuing the example, source flags [Appended, Registered, Modified]
                        // write the first two users into slots 1 and 3. The Modified user finds no
                        // slot left, and 2 is returned.
                        foreach (DataObjectV716.Device.UserAuth.CUserInfo source in sourceList)
                        {
                            switch (source.EditFlag)
                            {
                                case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // Once every recorded slot is filled, k equals j and the
                                    // remaining qualifying users are skipped, which keeps
                                    // arrayCheck[k] in range.
                                    if (k >= j) break;
                                    // The return value is not used, because ConvertItem updates
                                    // the passed destination object in place.
                                    CUser.ConvertItem(source, destList[arrayCheck[k]], oAppOption);
                                    k = k + 1;
                                break;
                            }
                        }
                    }
                }
            // k is never more than j, the number of recorded slots, nor more than the number of
            // qualifying source users.
            return k;
        }

        /// <summary>
        /// Convert from source object to distination object
        /// </summary>
        /// <param name="source">
        /// The source CUserInfo object that contains data
        /// </param>
        /// <param name="dest">
        /// The destination CUserInfo object
        /// </param>
        /// <param name="oAppOption">
        /// The CAppOption which has application options
        /// </param>
        /// <returns>
        /// The destination CUserInfo object
        /// </returns>
        public static DataObjectV53.Device.UserAuth.CUserInfo ConvertItem(DataObjectV716.Device.UserAuth.CUserInfo source, DataObjectV53.Device.UserAuth.CUserInfo dest, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // A null source returns null before dest is checked. With a null dest a new CUserInfo
            // is created; otherwise the given object is updated and returned.
            if ((source == null))
            {
                return null;
            }
            if ((dest == null))
            {
                dest = new DataObjectV53.Device.UserAuth.CUserInfo();
            }
                DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // AuthUserSetting is always replaced by a new object because refNull1 is null.
                // CardAuthData set below must therefore come after this call, or it would be lost
                // with the old setting object.
                dest.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);
                if (source.UserAuthData != null)
                {
                        // Only the exact string "CardAuth" is handled. For any other method, or a
                        // null UserAuthData, dest.UserAuthData keeps its existing values.
                        // dest.UserAuthData is written without being created here, so it must
                        // already exist on dest.
                        switch (source.UserAuthData.DeviceAuthMethod)
                        {
                            case "CardAuth":
                                dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                                dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                                dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                                dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                                dest.UserAuthData.CardType = source.UserAuthData.CardType;

                                // ConvertAuthUserSetting does not copy CardAuthData, so card users
                                // get it only here.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                            break;
                        }
                }

                if (source.AuthCounter != null)
                {
                    // A new AuthCounter replaces the existing one only when the source has one;
                    // otherwise dest keeps its current AuthCounter.
                    dest.AuthCounter = new DataObjectV53.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        int iIndex = 0;

                        dest.AuthCounter.TotalCounterList = new DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each counter list is rebuilt from index 0 to Count - 1. An empty list
                        // stays empty and a null list throws at Count. The null local inside each
                        // loop makes every ConvertTypeCounter call allocate its own counter
                        // instead of reusing the previous one.
                        for (iIndex = 0; iIndex <= source.AuthCounter.TotalCounterList.Count - 1; iIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList[iIndex], ref refNull2));
                        }

                        dest.AuthCounter.CopyCounterList = new DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (iIndex = 0; iIndex <= source.AuthCounter.CopyCounterList.Count - 1; iIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList[iIndex], ref refNull3));
                        }

                        dest.AuthCounter.PrintCounterList = new DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (iIndex = 0; iIndex <= source.AuthCounter.PrintCounterList.Count - 1; iIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList[iIndex], ref refNull4));
                        }

                        dest.AuthCounter.ScanFaxCounterList = new DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (iIndex = 0; iIndex <= source.AuthCounter.ScanFaxCounterList.Count - 1; iIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[iIndex], ref refNull5));
                        }

                        dest.AuthCounter.TotalSizeCounterList = new DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (iIndex = 0; iIndex <= source.AuthCounter.TotalSizeCounterList.Count - 1; iIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[iIndex], ref refNull6));
                        }

                        // These refer-level copies and the group list below sit inside the
                        // AuthCounter branch, so they run only when source.AuthCounter is not
                        // null.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                        // Since Version4.0
                        DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup ReferLicenceGroup = default(DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                        // Twenty groups are appended, numbered "1" to "20" by i.ToString() without
                        // padding, and each carries only its number. No group data is read from
                        // the source. They go into the list held by the AuthUserSetting created
                        // earlier in this method, which is not cleared first.
                        for (int i = 1; i <= 20; i++)
                        {
                            ReferLicenceGroup = new DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            ReferLicenceGroup.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(ReferLicenceGroup);
                        }


                }

                // EditFlag and IsExecuteCounterClear are set for every user, with or without a
                // counter.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// Convert from source CAuthUserSetting object to destination object
        /// </summary>
        /// <param name="source">
        /// The source CAuthUserSetting object that contains data
        /// </param>
        /// <param name="dest">
        /// The destination CAuthUserSetting object
        /// </param>
        /// <param name="oAppOption">
        /// The CAppOption which has application options
        /// </param>
        /// <returns>
        /// The destination CAuthUserSetting object
        /// </returns>
        public static DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting dest, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // source is dereferenced with no null check. Nested objects of dest such as
            // TotalPrint, FunctionLimit and BoxNumberLimit are filled without being created here,
            // so they must exist on a new CAuthUserSetting.
            if ((dest == null))
            {
                dest = new DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting();
            }
                // Copying is field by field. Anything on CAuthUserSetting not named here, such as
                // CardAuthData and ReferLicence, keeps the value of the new or given dest.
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
                    // Since Version2.0
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    // Since Version3.0
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    // Since Version4.0
                    dest.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitV716toV53forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                    // Copy, print and print-send limits all go through
                    // CCommon.ConvertFunctionLimitV716toV53forPrint with oAppOption. CTrack
                    // instead remaps its equivalents inline.
                    dest.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitV716toV53forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                    dest.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV716toV53forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
                    // Scan and fax-send limits are copied unchanged.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;

                    // Since Version4.0
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    // LimitOn and LimitValue are copied alongside the IsLimitOn and Limit pair, so
                    // both forms reach the V5.3 object.
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
            return dest;
        }

        /// <summary>
        /// Convert from source CTypeCounter object to destination object
        /// </summary>
        /// <param name="source">
        /// The source CTypeCounter object that contains data
        /// </param>
        /// <param name="dest">
        /// The destination CTypeCounter object
        /// </param>
        /// <returns>
        /// The destination CTypeCounter object
        /// </returns>
        public static DataObjectV53.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV716.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV53.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // When dest is null a new counter is created and, through ref, also stored in the
            // caller's variable. A given dest is overwritten in place. A null source throws on the
            // first read.
            if ((dest == null))
            {
                dest = new DataObjectV53.Device.UserAuth.Parameter.CTypeCounter();
            }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Convert from source CSizeCounter object to destination object
        /// </summary>
        /// <param name="source">
        /// The source CSizeCounter object that contains data
        /// </param>
        /// <param name="dest">
        /// The destination CSizeCounter object
        /// </param>
        /// <returns>
        /// The destination CSizeCounter object
        /// </returns>
        public static DataObjectV53.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV716.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV53.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Follows the same rule as ConvertTypeCounter: it allocates only on a null dest, then
            // copies the size code and count.
            if ((dest == null))
            {
                dest = new DataObjectV53.Device.UserAuth.Parameter.CSizeCounter();
            }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }
    }
}
