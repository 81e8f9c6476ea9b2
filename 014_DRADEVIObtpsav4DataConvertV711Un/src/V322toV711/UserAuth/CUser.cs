/*
 * Converts V322 user records into V711 user records, either as a new collection or by overwriting
 * marked entries of an existing V711 collection in place. Every record passes through ConvertItem.
 * ConvertItem replaces the user's AuthUserSetting with one built by ConvertAuthUserSetting, then
 * copies authentication data, counters and refer settings into that new setting and into other
 * parts of dest, so the order of these steps matters. The CAppOption passed down decides whether
 * an enabled V322 function becomes All or BlackOnly in V711. All methods are static and keep no
 * state.
 */
#region using

using System;

#endregion

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.UserAuth
{
    public class CUser
    {
        /// <summary>
        /// Each source user becomes a new V711 object in source order, and a null entry adds a null
        /// element. oAppOption is only passed through to ConvertAuthUserSetting.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection retCollection = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo current in sourceList)
            {
                retCollection.Add(CUser.ConvertItem(current, null, oAppOption));
            }

            return retCollection;
        }

        /// <summary>
        /// Overwrites the destination users marked ADD or UPDATE, from intStartIndex onward, with
        /// the qualifying source users in order, and returns the count written. If intStartIndex is
        /// beyond the last index, nothing happens and 0 is returned.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Ascending indices of destination users flagged Appended or Modified; stays null
            // until the first match.
            int[] changedIndexList = null;
            // Number of marked slots, always equal to the length of changedIndexList.
            int intChangedCount = 0;
            // Users written so far; it also indexes the next slot in changedIndexList and is the
            // return value.
            int intCount = 0;

            if (intStartIndex < destList.Count)
            {
                // First pass: only users from intStartIndex to the end are checked, so earlier
                // marked users are never overwritten.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    var enumVaue = destList[i].EditFlag;
                    if ((enumVaue == DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended) || (enumVaue == DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified))
                    {
                        // The array grows by one per match and keeps all earlier indices, because
                        // intChangedCount equals the old length. Example: matches at 1 and 4 give
                        // [1] and then [1, 4].
                        int[] destArray = changedIndexList;
                        changedIndexList = new int[intChangedCount + 1];
                        if (destArray != null)
                        {
                            Array.Copy(destArray, changedIndexList, Math.Min(intChangedCount + 1, destArray.Length));
                        }
                        changedIndexList[intChangedCount] = i;
                        intChangedCount++;
                    }
                }

                if (intChangedCount > 0)
                {
                    // Pairing is positional; NONE, ADD or UPDATE source users beyond the marked
                    // destination slots are not written.
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo current in sourceList)
                    {
                        // Checked before the flag test, so the loop ends as soon as the last
                        // marked slot is filled, for example right after the second write when two
                        // slots were marked.
                        if (intCount >= intChangedCount)
                        {
                            break;
                        }
                        var enumVaue = current.EditFlag;
                        // Only these three source flags use up a slot; users with other flags are
                        // skipped.
                        if ((enumVaue == DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered) || (enumVaue == DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended) || (enumVaue == DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified))
                        {
                            // Writes into the existing destination user, so its reference in
                            // destList stays the same.
                            CUser.ConvertItem(current, destList[changedIndexList[intCount]], oAppOption);
                            intCount++;
                        }
                    }
                }
            }

            return intCount;
        }

        /// <summary>
        /// Fills dest, or a new user when dest is null, and returns it; a null source returns null.
        /// UserAuthData and the refer-level and refer-group settings are written into sub-objects
        /// dest already holds, never created here.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            if (source == null) return null;
            if (dest == null) dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo();

            // A null target makes ConvertAuthUserSetting build a new setting, which replaces
            // dest.AuthUserSetting. The later steps read source.AuthUserSetting and
            // dest.AuthUserSetting without a check, so both need to be present past this block.
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting WkCAuthUserSetting = null;
            if (source.AuthUserSetting != null)
            {
                dest.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, ref WkCAuthUserSetting, oAppOption);
            }

            if (source.UserAuthData != null)
            {
                // UserAuthData is updated in place, not replaced. When the source method is
                // exactly BiometricAuth nothing is copied, and dest keeps the values it already
                // had.
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CUserAuthData WkCUserAuthData = dest.UserAuthData;
                if (source.UserAuthData.DeviceAuthMethod != "BiometricAuth")
                {
                    WkCUserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    WkCUserAuthData.AuthNo = source.UserAuthData.AuthNo;
                    WkCUserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    WkCUserAuthData.AuthData = source.UserAuthData.AuthData;
                    WkCUserAuthData.CardType = source.UserAuthData.CardType;
                    // CardAuthData is set only here, not in ConvertAuthUserSetting, so this must
                    // run after the AuthUserSetting replacement above or the new setting would
                    // lack it. Biometric users never receive it.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }

            if (source.AuthCounter != null)
            {
                // A fresh counter replaces any old one, and each of the five lists is rebuilt
                // element by element; a source without a counter leaves dest.AuthCounter as it
                // was.
                dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthCounter();
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthCounter WkCAuthCounter = dest.AuthCounter;
                WkCAuthCounter.AuthNo = source.AuthCounter.AuthNo;
                WkCAuthCounter.UserType = source.AuthCounter.UserType;

                WkCAuthCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (int index1 = 0; index1 <= source.AuthCounter.TotalCounterList.Count - 1; index1++)
                {
                    // Reset to null on each pass so every element gets its own new counter object.
                    DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter WkCTypeCounter = null;
                    WkCAuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[index1], ref WkCTypeCounter));
                }

                WkCAuthCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (int index1 = 0; index1 <= source.AuthCounter.CopyCounterList.Count - 1; index1++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter WkCTypeCounter = null;
                    WkCAuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[index1], ref WkCTypeCounter));
                }

                WkCAuthCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (int index1 = 0; index1 <= source.AuthCounter.PrintCounterList.Count - 1; index1++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter WkCTypeCounter = null;
                    WkCAuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[index1], ref WkCTypeCounter));
                }

                WkCAuthCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (int index1 = 0; index1 <= source.AuthCounter.ScanFaxCounterList.Count - 1; index1++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter WkCTypeCounter = null;
                    WkCAuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[index1], ref WkCTypeCounter));
                }

                // Size counters go through ConvertSizeCounter, which carries SizeCode instead of
                // CounterType.
                WkCAuthCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounterCollection();
                for (int index1 = 0; index1 <= source.AuthCounter.TotalSizeCounterList.Count - 1; index1++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter WkCTypeCounter = null;
                    WkCAuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[index1], ref WkCTypeCounter));
                }

            }

            // ReferLevelSetting
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CUserReferLevelSetting WkCUserReferLevelSetting = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            // Only the level flag and the level value come from the source, written into the
            // setting dest already holds.
            WkCUserReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            WkCUserReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            // ReferGroupSetting
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CUserReferGroupSetting WkCUserReferGroupSetting = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Twenty groups numbered "1" to "20" are generated, not read from the source, each
            // with only ReferGroupNo set. They are added without clearing ReferGroupList first.
            for (int intCount = 1; intCount <= 20; intCount++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CUserReferLicenceGroup WkCUserReferLicenceGroup = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                WkCUserReferLicenceGroup.ReferGroupNo = intCount.ToString();
                WkCUserReferGroupSetting.ReferGroupList.Add(WkCUserReferLicenceGroup);
            }

            // Mapped onto the V711 flag type by CCommon.GetEditFlag; MoveCollection later tests
            // this field on destination users for Appended or Modified.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.GetEditFlag(source.EditFlag);

            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// Fills dest, created when null, from the V322 setting and returns it. Scalars are copied;
        /// FunctionLimit, TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit are taken
        /// from dest and written in place. source and its nested parts are read without checks.
        /// CardAuthData and the refer settings are left to ConvertItem.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            if (dest == null) dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting();

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting WkCAuthUserSetting = dest;
            WkCAuthUserSetting.AuthNo = source.AuthNo;

            WkCAuthUserSetting.UserType = source.UserType;
            WkCAuthUserSetting.Address = source.Address;
            WkCAuthUserSetting.UserName = source.UserName;
            WkCAuthUserSetting.OverWritePassword = source.OverWritePassword;
            WkCAuthUserSetting.Password = source.Password;
            WkCAuthUserSetting.TargetTrackType = source.TargetTrackType;
            WkCAuthUserSetting.TrackID = source.TrackID;
            WkCAuthUserSetting.TrackName = source.TrackName;
            // SynchronizedTrack follows the copied name: a non-empty TrackName gives On, and a
            // null or empty one gives Off.
            if (!string.IsNullOrEmpty(WkCAuthUserSetting.TrackName))
            {
                WkCAuthUserSetting.SynchronizedTrack = "On";
            }
            else
            {
                WkCAuthUserSetting.SynchronizedTrack = "Off";
            }

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CFunctionLimit WkCFunctionLimit = WkCAuthUserSetting.FunctionLimit;

            // All eight V322 booleans are copied unchanged; only print, print-send, scan, copy and
            // fax send also get a V711 string limit below.
            WkCFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            WkCFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            WkCFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            WkCFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            WkCFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            WkCFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
            WkCFunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
            WkCFunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

            // 設定なし & ランディング（プロダクト切替FW）から判定する場合はTrueをセット
            if (source.FunctionLimit.IsEnablePrint)
            {
                // The same rule holds for all five string limits: a disabled function gives Off,
                // and an enabled one gives All when BulkFunctionConvertTrueIsColor is set and
                // BlackOnly otherwise. Example: IsEnableScan true with the option false gives
                // EnableScan2 BlackOnly. oAppOption is read only for enabled functions.
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    // もし、設定なし＆ランディングならAll
                    WkCFunctionLimit.EnablePrint2 = "All";
                }
                else
                {
                    WkCFunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                WkCFunctionLimit.EnablePrint2 = "Off";
            }

            if (source.FunctionLimit.IsEnablePrintSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    WkCFunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    WkCFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                WkCFunctionLimit.EnablePrintSend2 = "Off";
            }

            if (source.FunctionLimit.IsEnableScan)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    WkCFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    WkCFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                WkCFunctionLimit.EnableScan2 = "Off";
            }

            if (source.FunctionLimit.IsEnableCopy)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    WkCFunctionLimit.EnableCopy2 = "All";
                }
                else
                {
                    WkCFunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                WkCFunctionLimit.EnableCopy2 = "Off";
            }

            if (source.FunctionLimit.IsEnableFaxSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    WkCFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    WkCFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                WkCFunctionLimit.EnableFaxSend2 = "Off";
            }

            // The print and box limits are copied field by field into dest's own sub-objects;
            // unlike the function strings, nothing here is derived.
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTotalPrint WkTotalPrint = WkCAuthUserSetting.TotalPrint;
            WkTotalPrint.Limit = source.TotalPrint.Limit;
            WkTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CBwPrint WkBwPrint = WkCAuthUserSetting.BwPrint;
            WkBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            WkBwPrint.IsPrint = source.BwPrint.IsPrint;
            WkBwPrint.Limit = source.BwPrint.Limit;

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CColorPrint WkColorPrint = WkCAuthUserSetting.ColorPrint;
            WkColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            WkColorPrint.IsPrint = source.ColorPrint.IsPrint;
            WkColorPrint.Limit = source.ColorPrint.Limit;

            WkCAuthUserSetting.ColorSend.IsSend = source.ColorSend.IsSend;

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CUserBoxLimit WkBoxNumberLimit = WkCAuthUserSetting.BoxNumberLimit;
            WkBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            WkBoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            WkBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            WkBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            // AddressLimit 83/84未実装(Convert対象外)

            return dest;
        }

        /// <summary>
        /// Copies CounterType and Count into dest, creating it when null; source is read without a
        /// check.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null) dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter();

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter WkCTypeCounter = dest;
            WkCTypeCounter.CounterType = source.CounterType;
            WkCTypeCounter.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Copies SizeCode and Count into dest, creating it when null; source is read without a
        /// check.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null) dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter();

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter WkCSizeCounter = dest;
            WkCSizeCounter.SizeCode = source.SizeCode;
            WkCSizeCounter.Count = source.Count;
            return dest;
        }

    }
}
