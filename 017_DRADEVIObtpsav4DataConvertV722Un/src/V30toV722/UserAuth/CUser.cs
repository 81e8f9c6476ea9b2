// Written from the V30toV711 copy of this class in DataConvertV711 (014), read as V7.22.
using System;
using System.Linq;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter;

    /// <summary>
    /// CUser
    /// </summary>
    public class CUser
    {
        #region データ変換

        #region UserAuth
        /// <summary>
        /// すべての情報を返却
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Unlike CTrack, each conversion here also takes oAppOption, which
            // ConvertAuthUserSetting reads to choose colour or black-only limits. CreateCollection
            // converts every source user regardless of edit flag.
            CUserInfoCollection oReturnList = new CUserInfoCollection();

            foreach (DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo oSource in sourceList)
            {
                // A null dest makes ConvertItem allocate a new CUserInfo. A null source user
                // becomes a null element in the result.
                oReturnList.Add(ConvertItem(oSource, null, oAppOption));
            }

            return oReturnList;
        }

        /// <summary>
        /// 停止されていない情報のみ返却
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <returns></returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // intCountIndex holds the destination indexes to overwrite, and intChkCount counts
            // them. intWCount counts the users written so far and is what the method returns.
            int i;
            int[] intCountIndex = null;

            int intChkCount = 0;
            int intWCount = 0;

            // oReturnList is the same list as destList, so converted users land in the caller's
            // collection in place.
            CUserInfoCollection oReturnList = destList;
            // Returns 0 when intStartIndex is past the last index.
            if (intStartIndex > oReturnList.Count - 1)
            {
                return (intWCount);
            }

            // The scan starts at intStartIndex, so users before that position are never targets
            // and never changed.
            for (i = intStartIndex; i <= oReturnList.Count - 1; i++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag emFlag = oReturnList[i].EditFlag;
                // Only Appended or Modified destination users become targets. For example, flags
                // Modified, Registered, Appended from index 0 give targets {0, 2}.
                if (emFlag == DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Appended || emFlag == DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Modified)
                {
                    int[] tmpAry1 = intCountIndex;
                    // Each match allocates an array one slot longer and copies the earlier indexes
                    // into it. The array length therefore equals intChkCount after the increment.
                    intCountIndex = new int[intChkCount + 1];
                    if (tmpAry1 != null)
                    {
                        Array.Copy(tmpAry1, intCountIndex, Math.Min(intChkCount + 1, tmpAry1.Length));
                    }
                    intCountIndex[intChkCount] = i;
                    intChkCount++;
                }
            }

            // 変更なし時のみ(データ増えていない、データ消えていない)全件作り直し、変更あり時は対象index以降を再取得させる
            if (intChkCount > 0)
            {
                // The nth source user flagged None, Insert or Update overwrites the nth recorded
                // destination position. Once every recorded position is used, the remaining
                // source entries are not written.
                foreach (DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo oSource in sourceList)
                {
                    DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag emFlag = oSource.EditFlag;
                    // Registered, Appended and Modified source users are eligible. Deleted and
                    // NotRegistered ones are skipped without consuming a target.
                    if (emFlag == DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered || emFlag == DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended || emFlag == DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        if (intWCount >= intChkCount) break;
                        // The existing destination user is updated in place, so the return value
                        // of ConvertItem is not kept.
                        ConvertItem(oSource, oReturnList[intCountIndex[intWCount]], oAppOption);
                        intWCount++;
                    }
                }
            }

            // With targets {0, 2} and only one eligible source user, index 0 is written, index 2
            // keeps its old data, and 1 is returned.
            return (intWCount);
        }

        /// <summary>
        /// 1件ごとのデータ変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static CUserInfo ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo source, CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // A null source yields null and leaves any given dest unchanged.
            if (source == null)
            {
                return (null);
            }

            // Update時は引数キャッシュの更新必要、Insert時は新規作成
            if (dest == null)
            {
                dest = new CUserInfo();
            }
            // destAuthUserSetting is null on each call. When the source has an AuthUserSetting,
            // dest therefore receives a new CAuthUserSetting rather than an update of its old one.
            CAuthUserSetting destAuthUserSetting = null;
            CUserInfo oDest = dest;
            // If the source has no AuthUserSetting, dest keeps the one it already had.
            if (source.AuthUserSetting != null)
            {
                oDest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref destAuthUserSetting, oAppOption);
            }
            // A missing source counter leaves dest's AuthCounter as it was. A present one replaces
            // it with a new object.
            if (source.AuthCounter != null)
            {
                oDest.AuthCounter = new CAuthCounter();
                CAuthCounter oDestAuthCounter = oDest.AuthCounter;
                oDestAuthCounter.AuthNo = source.AuthCounter.AuthNo;
                oDestAuthCounter.UserType = source.AuthCounter.UserType;

                // Each counter list is recreated and then filled in source order, one element per
                // source element. An empty source list gives an empty collection.
                int idx = 0;
                oDestAuthCounter.TotalCounterList = new CTypeCounterCollection();
                for (idx = 0; idx <= source.AuthCounter.TotalCounterList.Count - 1; idx++)
                {
                    // objDest starts null for every element, so each converted counter is a
                    // distinct object.
                    CTypeCounter objDest = null;
                    oDestAuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[idx], ref objDest));
                }
                oDestAuthCounter.CopyCounterList = new CTypeCounterCollection();
                for (idx = 0; idx <= source.AuthCounter.CopyCounterList.Count - 1; idx++)
                {
                    CTypeCounter objDest = null;
                    oDestAuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[idx], ref objDest));
                }
                oDestAuthCounter.PrintCounterList = new CTypeCounterCollection();
                for (idx = 0; idx <= source.AuthCounter.PrintCounterList.Count - 1; idx++)
                {
                    CTypeCounter objDest = null;
                    oDestAuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[idx], ref objDest));
                }
                oDestAuthCounter.ScanFaxCounterList = new CTypeCounterCollection();
                for (idx = 0; idx <= source.AuthCounter.ScanFaxCounterList.Count - 1; idx++)
                {
                    CTypeCounter objDest = null;
                    oDestAuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[idx], ref objDest));
                }
                oDestAuthCounter.TotalSizeCounterList = new CSizeCounterCollection();
                for (idx = 0; idx <= source.AuthCounter.TotalSizeCounterList.Count - 1; idx++)
                {
                    CSizeCounter objDest = null;
                    oDestAuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[idx], ref objDest));
                }
            }



            /////////////////////////////////////////////////////////////////////////////////////
            // ユーザー情報固定(argialに引きずられたので前から、21/2/23からAIO APIから)
            CUserReferLevelSetting oUserReferLevelSetting = oDest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            // The refer level fields are read from the source's AuthUserSetting and written into
            // the dest's. This step needs both AuthUserSetting objects and their ReferLicence
            // objects to be present.
            oUserReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            oUserReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
            CUserReferGroupSetting ReferGroupSetting = oDest.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Twenty group entries are appended, with ReferGroupNo set to the strings "1" through
            // "20". None of them comes from the source. The list is not cleared first, so any
            // groups already there stay ahead of these.
            for (int j = 1; j <= 20; j++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CUserReferLicenceGroup ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                ReferLicence.ReferGroupNo = j.ToString();
                ReferGroupSetting.ReferGroupList.Add(ReferLicence);
            }



            // The edit flag is mapped through CCommon.GetEditFlag, where any unlisted value
            // becomes NotRegistered.
            oDest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            oDest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return (dest);
        }

        /// <summary>
        /// Copies the user's identity, password, track link and limits into dest. It derives
        /// SynchronizedTrack from TrackName and the string function limits from the boolean flags
        /// plus oAppOption.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting();
            }

            CAuthUserSetting oDestAuthUserSetting = dest;
            // Identity and track fields are copied unchanged, including UserType and
            // TargetTrackType.
            oDestAuthUserSetting.AuthNo = source.AuthNo;
            oDestAuthUserSetting.UserType = source.UserType;
            oDestAuthUserSetting.Address = source.Address;
            oDestAuthUserSetting.UserName = source.UserName;
            oDestAuthUserSetting.OverWritePassword = source.OverWritePassword;
            // OverWritePassword and Password are copied exactly as they are, with no change made
            // here.
            oDestAuthUserSetting.Password = source.Password;
            oDestAuthUserSetting.TargetTrackType = source.TargetTrackType;
            oDestAuthUserSetting.TrackID = source.TrackID;

            oDestAuthUserSetting.TrackName = source.TrackName;
            // SynchronizedTrack is derived, not copied. A TrackName such as "Sales" gives "On",
            // while null or "" gives "Off".
            if (!string.IsNullOrEmpty(oDestAuthUserSetting.TrackName))
            {
                oDestAuthUserSetting.SynchronizedTrack = "On";
            }
            else
            {
                oDestAuthUserSetting.SynchronizedTrack = "Off";
            }

            /////////////////////////////////////////////////////////////////////////////////////
            // 機能制限
            CFunctionLimit oDestfunctionLimit = oDestAuthUserSetting.FunctionLimit;
            // The boolean limits are kept. Print, print-send, scan, copy and fax send each also
            // get a three-way string below, while box has only the boolean.
            oDestfunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            oDestfunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            oDestfunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            oDestfunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            oDestfunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            oDestfunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;

            // An enabled function maps to All when BulkFunctionConvertTrueIsColor is set and to
            // BlackOnly otherwise, and a disabled one is Off. For example, IsEnablePrint true with
            // the option false gives EnablePrint2 BlackOnly.
            if (source.FunctionLimit.IsEnablePrint)
            {
                // oAppOption is read only inside enabled branches, so with all five functions
                // disabled it is not used.
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oDestfunctionLimit.EnablePrint2 = "All";
                }
                else
                {
                    oDestfunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                oDestfunctionLimit.EnablePrint2 = "Off";
            }

            // Print-send follows the same rule as print, driven by IsEnablePrintSend.
            if (source.FunctionLimit.IsEnablePrintSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oDestfunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    oDestfunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                oDestfunctionLimit.EnablePrintSend2 = "Off";
            }

            // Scan follows the same rule, driven by IsEnableScan.
            if (source.FunctionLimit.IsEnableScan)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oDestfunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    oDestfunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                oDestfunctionLimit.EnableScan2 = "Off";
            }

            // Copy follows the same rule, driven by IsEnableCopy.
            if (source.FunctionLimit.IsEnableCopy)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oDestfunctionLimit.EnableCopy2 = "All";
                }
                else
                {
                    oDestfunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                oDestfunctionLimit.EnableCopy2 = "Off";
            }

            // Fax send follows the same rule, driven by IsEnableFaxSend. Here, unlike
            // ConvertTrackSetting, fax send can become Off.
            if (source.FunctionLimit.IsEnableFaxSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oDestfunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    oDestfunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                oDestfunctionLimit.EnableFaxSend2 = "Off";
            }


            /////////////////////////////////////////////////////////////////////////////////////
            // パターン制限、カラー印刷
            CTotalPrint oDesttotalPrint = oDestAuthUserSetting.TotalPrint;
            // Totals and per-colour limits are copied unchanged. Unlike ConvertTrackSetting,
            // BwPrint and ColorPrint here do not feed the string function limits; those come from
            // FunctionLimit and oAppOption instead.
            oDesttotalPrint.Limit = source.TotalPrint.Limit;
            oDesttotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            CBwPrint oDestbwPrint = oDestAuthUserSetting.BwPrint;
            oDestbwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            oDestbwPrint.IsPrint = source.BwPrint.IsPrint;
            oDestbwPrint.Limit = source.BwPrint.Limit;

            CColorPrint oDestcolorPrint = oDestAuthUserSetting.ColorPrint;
            oDestcolorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            oDestcolorPrint.IsPrint = source.ColorPrint.IsPrint;
            oDestcolorPrint.Limit = source.ColorPrint.Limit;

            // ColorSend is copied as a plain flag and does not affect EnableFaxSend2 or
            // EnableScan2 here.
            oDestAuthUserSetting.ColorSend.IsSend = source.ColorSend.IsSend;

            // Both box limit pairs are written into the dest's existing CUserBoxLimit as given.
            CUserBoxLimit oDestBoxNumberList = oDestAuthUserSetting.BoxNumberLimit;
            oDestBoxNumberList.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            oDestBoxNumberList.Limit = source.BoxNumberLimit.Limit;
            oDestBoxNumberList.LimitOn = source.BoxNumberLimit.LimitOn;
            oDestBoxNumberList.LimitValue = source.BoxNumberLimit.LimitValue;
            return (dest);
        }
        /// <summary>
        /// TypeCounterコンバート
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            // Callers here pass a null dest, so each call returns a new counter holding
            // CounterType and Count.
            if (dest == null)
            {
                dest = new CTypeCounter();
            }

            CTypeCounter oCTypeCounter = dest;
            oCTypeCounter.CounterType = source.CounterType;
            oCTypeCounter.Count = source.Count;

            return (dest);
        }
        /// <summary>
        /// SizeCounterコンバート
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            // This follows the same pattern as ConvertTypeCounter: a null dest gets a new
            // CSizeCounter, then SizeCode and Count are copied.
            if (dest == null)
            {
                dest = new CSizeCounter();
            }

            CSizeCounter oCSizeCounter = dest;
            oCSizeCounter.SizeCode = source.SizeCode;
            oCSizeCounter.Count = source.Count;

            return (dest);
        }
        #endregion
        #endregion

    }
}
