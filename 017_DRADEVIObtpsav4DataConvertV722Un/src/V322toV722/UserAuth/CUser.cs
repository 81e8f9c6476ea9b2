/*
 * Converts V322 user authentication records into V722 ones, either into a new collection or by
 * overwriting chosen items of an existing collection. CreateCollection and MoveCollection pass
 * each record to ConvertItem. ConvertItem builds the auth user setting through
 * ConvertAuthUserSetting, copies the auth data, rebuilds the counter lists through
 * ConvertTypeCounter and ConvertSizeCounter, and fills the refer level and refer group settings.
 * The CAppOption argument is passed down this chain and read only by ConvertAuthUserSetting, whose
 * BulkFunctionConvertTrueIsColor flag chooses All or BlackOnly for enabled functions. Every method
 * is static and works only on the objects passed in.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V322toV722.UserAuth
{
    public class CUser
    {
        #region Internal Methods

        /// <summary>
        /// Builds a new V722 user collection with one entry per source user, in order. A null dest
        /// is passed each time, so every entry is a new object. A null source user gives a null
        /// entry.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption) 
        {
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfoCollection target = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfoCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo oItem in sourceList)
            {
                target.Add(CUser.ConvertItem(oItem, null, oAppOption));
            }

            return target;
        }

        /// <summary>
        /// Writes source users over existing destination users whose edit flag is Add or Replace,
        /// from intStartIndex, and returns how many were written. It follows the same pairing and
        /// the same start index limit as the tracking version: nothing is written when the start
        /// index is past the last destination item.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // targetIndexCount is the number of filled entries in targetIndex. nLoop counts the
            // users written and is also the position of the next slot to fill.
            int targetIndexCount = 0;
            int[] targetIndex = null;
            int index = 0;
            int nLoop = 0;

            if (intStartIndex <= destList.Count - 1)
            {
                for (index = intStartIndex; index <= destList.Count - 1; index++)
                {
                    // Only destination users flagged Appended or Modified are collected as slots;
                    // all others are skipped.
                    switch (destList[index].EditFlag)
                    {
                        #region Using_Add_Replace

                        case DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Modified:

                            // Grows the slot array by one and copies the earlier entries. For
                            // example, a third hit turns [2, 5] into [2, 5, index].
                            int[] oOldTargetIndex = targetIndex;
                            targetIndex = new int[targetIndexCount + 1];

                            if (oOldTargetIndex != null)
                            {
                                Array.Copy(oOldTargetIndex, targetIndex, Math.Min(targetIndexCount + 1, oOldTargetIndex.Length));
                            }

                            targetIndex[targetIndexCount] = index;
                            targetIndexCount += 1;
                            break;

                        #endregion

                        default:
                            continue;
                    }
                }

                // With no slots, the source list is not read and 0 is returned.
                if (targetIndexCount > 0)
                {
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo EachObject_loopVariable in sourceList)
                    {
                        // Stops once every slot has been filled.
                        if (nLoop >= targetIndexCount)
                        {
                            break;
                        }

                        switch (EachObject_loopVariable.EditFlag)
                        {
                            #region Using_None_Add_Replace

                            case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // The n-th source user flagged None, Add or Replace overwrites the
                                // n-th matching destination slot in place. If there are more
                                // source users than slots, the extra source users are not written.
                                CUser.ConvertItem(EachObject_loopVariable, destList[targetIndex[nLoop]], oAppOption);
                                nLoop += 1;
                                break;

                            #endregion

                            default:
                                continue;
                        }
                    }
                }
            }

            return nLoop;
        }

        /// <summary>
        /// Returns null for a null source and creates dest when it is null. It converts the auth
        /// user setting, then copies the auth data unless the source method is BiometricAuth, and
        /// rebuilds the counters when the source has them. It also copies the refer level, appends
        /// twenty refer groups, maps the edit flag through CCommon.GetEditFlag and copies
        /// IsExecuteCounterClear. The refer level and CardAuthData steps read
        /// source.AuthUserSetting with no null check, so callers must supply it, and dest must
        /// already hold AuthUserSetting, UserAuthData and the nested refer settings.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfo();
            }

            // A null dest makes ConvertAuthUserSetting return a new object, which replaces
            // dest.AuthUserSetting instead of updating it.
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting tmpAuthUserSetting = null;
            if (source.AuthUserSetting != null)
            {
                dest.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, ref tmpAuthUserSetting, oAppOption);
            }

            if (source.UserAuthData != null)
            {
                // This is a second reference to the existing dest.UserAuthData, so writes go into
                // that object rather than a new one.
                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CUserAuthData tmpUserAuthData = dest.UserAuthData;

                // For BiometricAuth users, none of these auth data fields or CardAuthData is
                // copied, and dest keeps its existing values. ConvertAuthUserSetting does not copy
                // CardAuthData, so this branch is the only place it is set.
                if (source.UserAuthData.DeviceAuthMethod != "BiometricAuth")
                {
                    tmpUserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    tmpUserAuthData.AuthNo = source.UserAuthData.AuthNo;
                    tmpUserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    tmpUserAuthData.AuthData = source.UserAuthData.AuthData;
                    tmpUserAuthData.CardType = source.UserAuthData.CardType;
                    // AuthUserSettingのCardAuthData項目の更新
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }

            // When the source has a counter, dest gets a new CAuthCounter and five new lists that
            // mirror the source entries in order. Otherwise dest keeps its current counter.
            if (source.AuthCounter != null)
            {
                dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthCounter();

                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthCounter tmpAuthCounter = dest.AuthCounter;

                tmpAuthCounter.AuthNo = source.AuthCounter.AuthNo;
                tmpAuthCounter.UserType = source.AuthCounter.UserType;

                int EachTypeCounterIndex = 0;

                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter tmpTypeCounter = null;

                tmpAuthCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (EachTypeCounterIndex = 0; EachTypeCounterIndex <= source.AuthCounter.TotalCounterList.Count - 1; EachTypeCounterIndex++)
                {
                    // The reset gives each entry its own new counter object rather than reusing
                    // one instance.
                    tmpTypeCounter = null;

                    tmpAuthCounter.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList[EachTypeCounterIndex], ref tmpTypeCounter));
                }

                tmpAuthCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (EachTypeCounterIndex = 0; EachTypeCounterIndex <= source.AuthCounter.CopyCounterList.Count - 1; EachTypeCounterIndex++)
                {
                    tmpTypeCounter = null;

                    tmpAuthCounter.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList[EachTypeCounterIndex], ref tmpTypeCounter));
                }

                tmpAuthCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (EachTypeCounterIndex = 0; EachTypeCounterIndex <= source.AuthCounter.PrintCounterList.Count - 1; EachTypeCounterIndex++)
                {
                    tmpTypeCounter = null;

                    tmpAuthCounter.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList[EachTypeCounterIndex], ref tmpTypeCounter));
                }

                tmpAuthCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (EachTypeCounterIndex = 0; EachTypeCounterIndex <= source.AuthCounter.ScanFaxCounterList.Count - 1; EachTypeCounterIndex++)
                {
                    tmpTypeCounter = null;

                    tmpAuthCounter.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[EachTypeCounterIndex], ref tmpTypeCounter));
                }

                int EachSizeCounterIndex = 0;

                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter tmpSizeCounter = null;

                tmpAuthCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounterCollection();

                for (EachSizeCounterIndex = 0; EachSizeCounterIndex <= source.AuthCounter.TotalSizeCounterList.Count - 1; EachSizeCounterIndex++)
                {
                    // Reset so each size entry is a separate new object.
                    tmpSizeCounter = null;

                    tmpAuthCounter.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[EachSizeCounterIndex], ref tmpSizeCounter));
                }
            }

            // Writes into the ReferLevelSetting object that dest already holds; only the enable
            // flag and the level are taken from the source.
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CUserReferLevelSetting tmpUserReferLevelSetting = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            tmpUserReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            tmpUserReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;


            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CUserReferGroupSetting tmpUserReferGroupSetting;
            tmpUserReferGroupSetting = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;

            // Appends twenty groups numbered "1" to "20" to whatever ReferGroupList already holds;
            // only ReferGroupNo is set on each. Nothing is read from the source for these groups.
            for (int i = 1; i <= 20; i++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CUserReferLicenceGroup item = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                item.ReferGroupNo = i.ToString();
                tmpUserReferGroupSetting.ReferGroupList.Add(item);
            }

            // The edit flag is mapped through the shared helper rather than copied, because the
            // V322 and V722 flags are different enum types.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V322toV722.Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// Copies identity, password, track, function permission and limit fields into dest,
        /// creating it when it is null. It sets SynchronizedTrack from the track name and derives
        /// the FunctionLimit strings from the permission flags and oAppOption. FunctionLimit,
        /// TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit are written into, so they
        /// must already exist on dest.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting();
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
            // The check reads the name already copied to dest. For example, a null or empty
            // TrackName gives Off, and any other name gives On.
            if (!string.IsNullOrEmpty(dest.TrackName))
            {
                dest.SynchronizedTrack = "On";
            }
            else
            {
                dest.SynchronizedTrack = "Off";
            }

            // All eight permission flags are copied one to one. Only Print, PrintSend, Scan, Copy
            // and FaxSend also get a string form below.
            dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
            dest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
            dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

            // Each of the five string permissions is Off when its flag is false. When the flag is
            // true, it is All if BulkFunctionConvertTrueIsColor is set and BlackOnly if not.
            // Example: IsEnableScan true with the option false gives EnableScan2 = BlackOnly.
            // oAppOption is read only inside the enabled branches, so it must be non-null whenever
            // any of these five flags is true.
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

            // The limit fields are copied the same way as in the track setting conversion. Unlike
            // the track version, the colour print flags are not used to derive any string here.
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
        /// Copies the counter type and count into dest. Dest is created when null, and callers pass
        /// null to get one new object per entry.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter();
            }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// Copies the size code and count, with the same dest rule as ConvertTypeCounter.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter();
            }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

            return dest;
        }
        #endregion
    }
}
