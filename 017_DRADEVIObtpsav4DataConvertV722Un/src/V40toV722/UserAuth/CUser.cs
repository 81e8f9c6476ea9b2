/*
 * Converts V40 authenticated user records to V722 ones. CreateCollection builds a new list with
 * one freshly created user per source entry. MoveCollection overwrites existing destination users
 * whose edit flag is Deleted or Registered with source users that are Appended, Modified or
 * Registered, and returns how many it wrote. Both send every user through ConvertItem, which
 * copies the auth setting via ConvertAuthUserSetting, the auth data unless it is biometric, and
 * the counter lists via ConvertTypeCounter and ConvertSizeCounter. The CAppOption passed down
 * decides whether enabled functions become color or black-only permissions.
 */
using System;
using System.Collections;
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V40toV722.Common;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V40toV722.UserAuth
{
    public class CUser
    {
        /// <summary>
        /// Each user is created new, because ConvertItem gets a null destination; the result keeps
        /// the source order and count.
        /// </summary>
        public static CUserInfoCollection CreateCollection(
          DataObjectV40.Device.UserAuth.CUserInfoCollection sourceList,
          CAppOption oAppOption)
        {
            CUserInfoCollection destList = new CUserInfoCollection();
            foreach (DataObjectV40.Device.UserAuth.CUserInfo source in (CollectionBase)sourceList)
                destList.Add(CUser.ConvertItem(source, (CUserInfo)null, oAppOption));
            return destList;
        }

        /// <summary>
        /// Returns the number of source users written; destList keeps its count, and only the
        /// contents of the chosen slots change.
        /// </summary>
        public static int MoveCollection(
          DataObjectV40.Device.UserAuth.CUserInfoCollection sourceList,
          ref CUserInfoCollection destList,
          int intStartIndex,
          CAppOption oAppOption)
        {
            int[] numArray = (int[])null;
            int num1 = 0;
            int num2 = 0;
            // A start index past the last slot leaves the list untouched and returns 0.
            if (intStartIndex < ((CollectionBase)destList).Count - 1)
            {
                // The scan runs from intStartIndex to the last slot; with Count 5, a start of 3
                // scans slots 3 and 4, while a start of 4 already fails the check above.
                int startIndex = intStartIndex;
                int num3 = ((CollectionBase)destList).Count - 1;
                int num4 = startIndex;
                while (num4 <= num3)
                {
                    switch (destList[num4].EditFlag)
                    {
                        case DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Deleted:
                        case DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Registered:
                            // numArray grows by one element per free slot, with the old indexes
                            // copied over, so it lists free slot indexes in ascending order; for
                            // example, free slots 2 and 5 give {2, 5} and num1 = 2.
                            int[] destinationArray = numArray;
                            numArray = new int[num1 + 1];
                            if (destinationArray != null)
                                Array.Copy((Array)destinationArray, (Array)numArray, Math.Min(num1 + 1, destinationArray.Length));
                            numArray[num1] = num4;
                            ++num1;
                            break;
                    }
                    ++num4;
                }
                if (num1 > 0)
                {
                    // Source users are taken in order and paired with free slots in order; Deleted
                    // source users are skipped and do not use up a slot.
                    foreach (DataObjectV40.Device.UserAuth.CUserInfo source in (CollectionBase)sourceList)
                    {
                        switch (source.EditFlag)
                        {
                            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered:
                                // Qualifying source users beyond the free slots are not
                                // written.
                                if (num2 >= num1) break;
                                // The existing slot object is passed as the destination, so
                                // ConvertItem changes it in place and its return value is not
                                // needed.
                                CUser.ConvertItem(source, destList[numArray[num2]], oAppOption);
                                ++num2;
                                break;
                        }
                    }
                }
            }
            return num2;
        }

        /// <summary>
        /// Fills dest in place, creating it when it is null, and returns it; a null source returns
        /// null and leaves any given dest untouched.
        /// </summary>
        public static CUserInfo ConvertItem(
          DataObjectV40.Device.UserAuth.CUserInfo source,
          CUserInfo dest,
          CAppOption oAppOption)
        {
            if (source == null)
                return (CUserInfo)null;
            if (dest == null)
                dest = new CUserInfo();
            // The local starts as null, so ConvertAuthUserSetting builds a new auth setting, which
            // then replaces the one dest held.
            CAuthUserSetting authUserSetting = (CAuthUserSetting)null;
            CUserInfo cuserInfo1 = dest;
            if (source.AuthUserSetting != null)
                cuserInfo1.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, ref authUserSetting, oAppOption);
            if (source.UserAuthData != null)
            {
                CUserAuthData userAuthData = cuserInfo1.UserAuthData;
                // For the BiometricAuth method nothing is copied here, so dest keeps its previous
                // auth data and card auth data.
                if (!(source.UserAuthData.DeviceAuthMethod == "BiometricAuth"))
                {
                    userAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    userAuthData.AuthNo = source.UserAuthData.AuthNo;
                    userAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    userAuthData.AuthData = source.UserAuthData.AuthData;
                    userAuthData.CardType = source.UserAuthData.CardType;
                    // The card data lives on the auth setting, which at this point is the new
                    // object from ConvertAuthUserSetting when the source has one.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }
            if (source.AuthCounter != null)
            {
                CUserInfo cuserInfo2 = cuserInfo1;
                // A new counter object with new lists replaces dest's counters entirely. Each of
                // the five lists keeps the source order, and each entry is a new object because
                // the per-item destination is null.
                CAuthCounter cauthCounter = new CAuthCounter();
                cauthCounter.AuthNo = source.AuthCounter.AuthNo;
                cauthCounter.UserType = source.AuthCounter.UserType;
                cauthCounter.TotalCounterList = new CTypeCounterCollection();
                int num1 = ((CollectionBase)source.AuthCounter.TotalCounterList).Count - 1;
                int index1 = 0;
                while (index1 <= num1)
                {
                    CTypeCounter ctype = (CTypeCounter)null;
                    cauthCounter.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList[index1], ref ctype));
                    ++index1;
                }
                cauthCounter.CopyCounterList = new CTypeCounterCollection();
                int num2 = ((CollectionBase)source.AuthCounter.CopyCounterList).Count - 1;
                int index2 = 0;
                while (index2 <= num2)
                {
                    CTypeCounter ctype = (CTypeCounter)null;
                    cauthCounter.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList[index2], ref ctype));
                    ++index2;
                }
                cauthCounter.PrintCounterList = new CTypeCounterCollection();
                int num3 = ((CollectionBase)source.AuthCounter.PrintCounterList).Count - 1;
                int index3 = 0;
                while (index3 <= num3)
                {
                    CTypeCounter ctype = (CTypeCounter)null;
                    cauthCounter.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList[index3], ref ctype));
                    ++index3;
                }
                cauthCounter.ScanFaxCounterList = new CTypeCounterCollection();
                int num4 = ((CollectionBase)source.AuthCounter.ScanFaxCounterList).Count - 1;
                int index4 = 0;
                while (index4 <= num4)
                {
                    CTypeCounter ctype = (CTypeCounter)null;
                    cauthCounter.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[index4], ref ctype));
                    ++index4;
                }
                cauthCounter.TotalSizeCounterList = new CSizeCounterCollection();
                int num5 = ((CollectionBase)source.AuthCounter.TotalSizeCounterList).Count - 1;
                int index5 = 0;
                while (index5 <= num5)
                {
                    CSizeCounter csize = (CSizeCounter)null;
                    cauthCounter.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[index5], ref csize));
                    ++index5;
                }
                cuserInfo2.AuthCounter = cauthCounter;
            }
            // The refer level flag and value are copied into the refer level object the auth
            // setting already holds.
            CUserReferLevelSetting referLevelSetting = cuserInfo1.AuthUserSetting.ReferLicence.ReferLevelSetting;
            referLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            referLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
            CUserReferGroupSetting referGroupSetting = cuserInfo1.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Twenty refer groups numbered "1" to "20" are appended with no other field set. They
            // are added to whatever the group list already contains, so a reused dest gains
            // another twenty.
            for (int index = 1; index <= 20; ++index)
            {
                CUserReferLicenceGroup userReferLicenceGroup = new CUserReferLicenceGroup();
                userReferLicenceGroup.ReferGroupNo = index.ToString();
                referGroupSetting.ReferGroupList.Add(userReferLicenceGroup);
            }
            cuserInfo1.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            cuserInfo1.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// Copies the identity, password and track fields. It then derives the V722-only fields:
        /// SynchronizedTrack from the copied track name, and the five string permissions ending in
        /// 2 from the V40 booleans.
        /// </summary>
        public static CAuthUserSetting ConvertAuthUserSetting(
          DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting source,
          ref CAuthUserSetting dest,
          CAppOption oAppOption)
        {
            if (dest == null)
                dest = new CAuthUserSetting();
            CAuthUserSetting authUserSetting = dest;
            authUserSetting.AuthNo = source.AuthNo;
            authUserSetting.UserType = source.UserType;
            authUserSetting.Address = source.Address;
            authUserSetting.UserName = source.UserName;
            authUserSetting.OverWritePassword = source.OverWritePassword;
            authUserSetting.Password = source.Password;
            authUserSetting.TargetTrackType = source.TargetTrackType;
            authUserSetting.TrackID = source.TrackID;
            authUserSetting.TrackName = source.TrackName;
            authUserSetting.IconID = source.IconID;
            // An empty or null track name gives "Off", and any other name gives "On".
            if (!string.IsNullOrEmpty(authUserSetting.TrackName))
                authUserSetting.SynchronizedTrack = "On";
            else
                authUserSetting.SynchronizedTrack = "Off";
            CFunctionLimit functionLimit = authUserSetting.FunctionLimit;
            functionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            functionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            functionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            functionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            functionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            functionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
            functionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
            functionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
            // Each of the five functions maps the same way: disabled gives "Off", and enabled
            // gives "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise;
            // oAppOption is read only for enabled functions.
            if (source.FunctionLimit.IsEnablePrint)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                    functionLimit.EnablePrint2 = "All";
                else
                    functionLimit.EnablePrint2 = "BlackOnly";
            }
            else
                functionLimit.EnablePrint2 = "Off";
            if (source.FunctionLimit.IsEnablePrintSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                    functionLimit.EnablePrintSend2 = "All";
                else
                    functionLimit.EnablePrintSend2 = "BlackOnly";
            }
            else
                functionLimit.EnablePrintSend2 = "Off";
            if (source.FunctionLimit.IsEnableScan)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                    functionLimit.EnableScan2 = "All";
                else
                    functionLimit.EnableScan2 = "BlackOnly";
            }
            else
                functionLimit.EnableScan2 = "Off";
            if (source.FunctionLimit.IsEnableCopy)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                    functionLimit.EnableCopy2 = "All";
                else
                    functionLimit.EnableCopy2 = "BlackOnly";
            }
            else
                functionLimit.EnableCopy2 = "Off";
            if (source.FunctionLimit.IsEnableFaxSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                    functionLimit.EnableFaxSend2 = "All";
                else
                    functionLimit.EnableFaxSend2 = "BlackOnly";
            }
            else
                functionLimit.EnableFaxSend2 = "Off";
            // Print totals, black-and-white and color limits, color send and box limits are copied
            // into the sub-objects dest already holds.
            CTotalPrint totalPrint = authUserSetting.TotalPrint;
            totalPrint.Limit = source.TotalPrint.Limit;
            totalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
            CBwPrint bwPrint = authUserSetting.BwPrint;
            bwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            bwPrint.IsPrint = source.BwPrint.IsPrint;
            bwPrint.Limit = source.BwPrint.Limit;
            CColorPrint colorPrint = authUserSetting.ColorPrint;
            colorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            colorPrint.IsPrint = source.ColorPrint.IsPrint;
            colorPrint.Limit = source.ColorPrint.Limit;
            authUserSetting.ColorSend.IsSend = source.ColorSend.IsSend;
            CUserBoxLimit boxNumberLimit = authUserSetting.BoxNumberLimit;
            boxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            boxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            boxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            boxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
            return dest;
        }

        /// <summary>
        /// Creates the counter when dest is null, otherwise overwrites its type and count; CUser
        /// always passes null, so each call yields a new counter.
        /// </summary>
        public static CTypeCounter ConvertTypeCounter(DataObjectV40.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            if (dest == null)
                dest = new CTypeCounter();
            CTypeCounter ctypeCounter = dest;
            ctypeCounter.CounterType = source.CounterType;
            ctypeCounter.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Uses the same fill-or-create pattern for a size counter: the size code and count are
        /// copied.
        /// </summary>
        public static CSizeCounter ConvertSizeCounter(DataObjectV40.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            if (dest == null)
                dest = new CSizeCounter();
            CSizeCounter csizeCounter = dest;
            csizeCounter.SizeCode = source.SizeCode;
            csizeCounter.Count = source.Count;
            return dest;
        }
    }
}
