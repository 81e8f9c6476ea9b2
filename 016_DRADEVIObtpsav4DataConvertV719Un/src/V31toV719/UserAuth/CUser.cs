// Written from the V31toV722 copy of this class in DataConvertV722 (017), read as V7.19.
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V31toV719.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using V31 = DRADEVIO.bt.psa.v3.DataObjectV31;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V31toV719.UserAuth
{
    /// <summary>
    /// Converts user entries from the V31 data objects into V719 ones, either as a fresh collection
    /// or by filling slots already present in a destination list.
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// Builds a new V719 entry for every source item, in source order; an empty source gives an
        /// empty collection.
        /// </summary>
        public static CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            CUserInfoCollection destList = new CUserInfoCollection();

                foreach (V31.Device.UserAuth.CUserInfo item in sourceList)
                {
                    // A null destination makes ConvertItem build a new user for each item; a null
                    // item in the source adds a null entry, since ConvertItem returns null for it.
                    destList.Add(ConvertItem(item, null, oAppOption));
                }
            return destList;
        }

        public static int MoveCollection(DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, Int32 intStartIndex, CAppOption oAppOption)
        {

            // Slot positions in destList, collected below; Array.Resize accepts the null starting
            // value and creates the array on the first match.
            int[] intLoopIndex = null;
            // intConvertCountAfterAdd counts collected slots; intResultCount counts users written
            // and is the return value.
            Int32 intConvertCountAfterAdd = 0;
            Int32 intResultCount = 0;

            // The work is skipped when intStartIndex is past the last index, and 0 is returned.
            if (intStartIndex <= destList.Count - 1)
            {
                for (Int32 intLoop = intStartIndex; intLoop <= destList.Count - 1; intLoop++)
                {
                    // Only destination entries whose V719 flag is Appended or Registered become
                    // slots; any other flag is skipped. Example: flags [Registered, Deleted,
                    // Appended] with intStartIndex 0 give slots 0 and 2.
                    switch (destList[intLoop].EditFlag)
                    {
                        case CEnumDefine.EEditFlag.Appended:
                        case CEnumDefine.EEditFlag.Registered:
                            // Array.Resize makes the array one element longer per match and keeps
                            // the earlier contents, so slot positions stay in ascending order.
                            Array.Resize(ref intLoopIndex, intConvertCountAfterAdd + 1);
                            intLoopIndex[intConvertCountAfterAdd] = intLoop;
                            intConvertCountAfterAdd++;
                            break;
                    }
                }
                // Source and destination are paired by order: the n-th eligible source item goes
                // into the n-th collected slot. Eligible source items beyond the collected slots
                // are not written.
                if (intConvertCountAfterAdd > 0)
                {
                    foreach (V31.Device.UserAuth.CUserInfo item in sourceList)
                    {
                        switch (item.EditFlag)
                        {
                            // Only source items flagged Registered are written; items with any
                            // other flag neither use a slot nor advance the count.
                            case V31.Device.Common.CEnumDefine.EEditFlag.Registered:
                                // Inside a switch, break leaves only the switch, so once every
                                // slot is used the foreach still walks the rest of the source but
                                // writes nothing more.
                                if (intResultCount >= intConvertCountAfterAdd) break;
                                // ConvertItem updates the existing destination user in place;
                                // continuing the example, the first Registered source item fills
                                // slot 0 and the second fills slot 2.
                                ConvertItem(item, destList[intLoopIndex[intResultCount]], oAppOption);
                                intResultCount++;
                                break;
                        }
                    }
                }
            }
            // Also 0 when no slot was collected or no source item was Registered; the count never
            // exceeds the number of slots.
            return intResultCount;
        }

        /// <summary>
        /// Copies one V31 user into dest, or into a new V719 user when dest is null; a null source
        /// gives null and leaves dest untouched.
        /// </summary>
        public static CUserInfo ConvertItem(V31.Device.UserAuth.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
        {
            if (source == null) return null;

            if (dest == null) dest = new CUserInfo();

            // AuthUserSetting
            CAuthUserSetting authUserSetting = null;
            if (source.AuthUserSetting != null)
            {
                // authUserSetting is null just above, so ConvertAuthUserSetting always builds a
                // new setting and dest's previous AuthUserSetting object is replaced.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref authUserSetting, oAppOption);
            }
            if (source.UserAuthData != null)
            {
                // UserAuthData is not replaced: its fields are written onto the object dest
                // already holds, so dest.UserAuthData must be non-null.
                CUserAuthData userData = dest.UserAuthData;
                // The comparison is exact and case-sensitive; for "BiometricAuth" nothing in this
                // block is written, so dest keeps its existing auth data and CardAuthData, while a
                // null method is unequal and gets copied.
                if (source.UserAuthData.DeviceAuthMethod != "BiometricAuth")
                {
                    userData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    userData.AuthNo = source.UserAuthData.AuthNo;
                    userData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    userData.AuthData = source.UserAuthData.AuthData;
                    userData.CardType = source.UserAuthData.CardType;
                    // CardAuthData goes onto the setting built above, so source.AuthUserSetting
                    // must be non-null whenever UserAuthData is present and not biometric.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }

            }
            //Auth liniting conunt

            if (source.AuthCounter != null)
            {
                // The counter object and its five lists are rebuilt from the source, dropping any
                // counters dest held; with no source counter, dest keeps its existing one.
                dest.AuthCounter = new CAuthCounter();
                CAuthCounter oAuthCounter = dest.AuthCounter;

                oAuthCounter.AuthNo = source.AuthCounter.AuthNo;
                oAuthCounter.UserType = source.AuthCounter.UserType;

                int i = 0;

                oAuthCounter.TotalCounterList = new CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                {
                    // Each counter variable starts null inside its loop so every pass allocates a
                    // distinct counter; a shared variable would pass the first counter back in
                    // through ref and the list would hold one object many times.
                    CTypeCounter totalCounter = null;
                    oAuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref totalCounter));
                }

                oAuthCounter.CopyCounterList = new CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                {
                    CTypeCounter copyCounter = null;
                    oAuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref copyCounter));
                }

                oAuthCounter.PrintCounterList = new CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                {
                    CTypeCounter printCounter = null;
                    oAuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref printCounter));
                }

                oAuthCounter.ScanFaxCounterList = new CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                {
                    CTypeCounter scnFxCounter = null;
                    oAuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref scnFxCounter));
                }

                oAuthCounter.TotalSizeCounterList = new CSizeCounterCollection();
                for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                {
                    CSizeCounter totalSizeCounter = null;
                    oAuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref totalSizeCounter));
                }
            }

            // Runs regardless of the earlier null checks, so source.AuthUserSetting and
            // dest.AuthUserSetting must be non-null here; only the level flag and level value are
            // copied.
            CUserReferLevelSetting oReferLevelSetting = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            oReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            oReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
            CUserReferGroupSetting oReferGroupSetting = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Source groups are not copied; twenty groups numbered "1" to "20" are appended to the
            // new setting's list, each with only ReferGroupNo set.
            for (int i = 1; i <= 20; i++)
            {
                CUserReferLicenceGroup oGroup = new CUserReferLicenceGroup();
                oGroup.ReferGroupNo = i.ToString();
                
                oReferGroupSetting.ReferGroupList.Add(oGroup);
            }

            // GetEditFlag maps Appended, Registered, Modified and Deleted by name and turns any
            // other value into Registered.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        public static CAuthUserSetting ConvertAuthUserSetting(V31.Device.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
        {
            // A null dest gets a new setting, returned and also written back through ref.
            if (dest == null) dest = new CAuthUserSetting();

            CAuthUserSetting switchDest = dest;
            switchDest.AuthNo = source.AuthNo;
            switchDest.UserType = source.UserType;
            switchDest.Address = source.Address;
            switchDest.UserName = source.UserName;
            switchDest.OverWritePassword = source.OverWritePassword;
            switchDest.Password = source.Password;
            switchDest.TargetTrackType = source.TargetTrackType;
            switchDest.TrackID = source.TrackID;
            switchDest.TrackName = source.TrackName;
            // SynchronizedTrack is derived: a non-empty TrackName gives "On", while null or ""
            // gives "Off".
            if (!string.IsNullOrEmpty(switchDest.TrackName))
            {
                switchDest.SynchronizedTrack = "On";
            }
            else
            {
                switchDest.SynchronizedTrack = "Off";
            }

            // FunctionLimit
            CFunctionLimit functionLimit = switchDest.FunctionLimit;
            // FunctionLimit and the other sub-objects below are read from dest and source, not
            // created, so both must already hold them; IsEnableBox is copied but has no string
            // form.
            functionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            functionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            functionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            functionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            functionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            functionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;

            //Single-Sign-On Hot fix
            if (source.FunctionLimit.IsEnablePrint)
            {
                // Each permission expands to "Off" when false, and when true to "All" if
                // BulkFunctionConvertTrueIsColor is set or "BlackOnly" if not; for example
                // IsEnableScan true with the option false yields EnableScan2 "BlackOnly".
                // oAppOption is read only on true branches.
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                    functionLimit.EnablePrint2 = "All";
                else
                    functionLimit.EnablePrint2 = "BlackOnly";
            }
            else
            {
                functionLimit.EnablePrint2 = "Off";
            }

            if (source.FunctionLimit.IsEnablePrintSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                    functionLimit.EnablePrintSend2 = "All";
                else
                    functionLimit.EnablePrintSend2 = "BlackOnly";
            }
            else
            {
                functionLimit.EnablePrintSend2 = "Off";
            }

            if (source.FunctionLimit.IsEnableScan)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                    functionLimit.EnableScan2 = "All";
                else
                    functionLimit.EnableScan2 = "BlackOnly";
            }
            else
            {
                functionLimit.EnableScan2 = "Off";
            }

            if (source.FunctionLimit.IsEnableCopy)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                    functionLimit.EnableCopy2 = "All";
                else
                    functionLimit.EnableCopy2 = "BlackOnly";
            }
            else
            {
                functionLimit.EnableCopy2 = "Off";
            }

            if (source.FunctionLimit.IsEnableFaxSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                    functionLimit.EnableFaxSend2 = "All";
                else
                    functionLimit.EnableFaxSend2 = "BlackOnly";
            }
            else
            {
                functionLimit.EnableFaxSend2 = "Off";
            }

            // TotalPrint
            CTotalPrint totalPrint = switchDest.TotalPrint;
            // Print, send and box limits are copied unchanged, with no range checks.
            totalPrint.Limit = source.TotalPrint.Limit;
            totalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            // BwPrint
            CBwPrint bwPrint = switchDest.BwPrint;
            bwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            bwPrint.IsPrint = source.BwPrint.IsPrint;
            bwPrint.Limit = source.BwPrint.Limit;

            // ColorPrint
            CColorPrint colorPrint = switchDest.ColorPrint;
            colorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            colorPrint.IsPrint = source.ColorPrint.IsPrint;
            colorPrint.Limit = source.ColorPrint.Limit;

            // ColorSend
            CColorSend colorSend = switchDest.ColorSend;
            colorSend.IsSend = source.ColorSend.IsSend;

            // BoxNumberLimit
            CUserBoxLimit boxLimit = switchDest.BoxNumberLimit;
            // Both limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied.
            boxLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            boxLimit.Limit = source.BoxNumberLimit.Limit;
            boxLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            boxLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        public static CTypeCounter ConvertTypeCounter(V31.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            // A null dest gets a new counter passed back through ref; otherwise the existing
            // counter is overwritten, and that same instance is returned.
            if (dest == null) dest = new CTypeCounter();

            CTypeCounter switchDest = dest;
            switchDest.CounterType = source.CounterType;
            switchDest.Count = source.Count;

            return dest;
        }

        public static CSizeCounter ConvertSizeCounter(V31.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            // Same pattern for size counters: SizeCode and Count are copied onto a new or existing
            // instance.
            if (dest == null) dest = new CSizeCounter();

            CSizeCounter switchDest = dest;
            switchDest.SizeCode = source.SizeCode;
            switchDest.Count = source.Count;

            return dest;
        }
    }
}
