/*
 * Converts authenticated user records from the V32 data model to the V79 one. CreateCollection
 * builds a new list by converting every source user. MoveCollection instead writes source users
 * over existing target entries marked Modified, scanning from a given index. Both go through
 * ConvertItem, which copies user settings via ConvertAuthUserSetting, device authentication data,
 * usage counters via ConvertTypeCounter and ConvertSizeCounter, and reference licence data. The
 * CAppOption passed down decides how each enabled function maps to a colour or black-and-white
 * restriction.
 */
using System;
using System.Linq;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V32toV79.UserAuth
{
    public class CUser
    {
        #region CreateCollection

        /// <summary>
        /// CUserInfoCollectionを作成します。
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection
           CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // Each source user is converted into a new V79 object because the target passed is
            // null. The result has one entry per source entry in the same order, and a null source
            // item is passed to Add as null.
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection destList =
                new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection();

            foreach (CUserInfo item in sourceList)
            {
                destList.Add(ConvertItem(item, null, oAppOption));
            }

            return destList;
        }

        #endregion

        #region MoveCollection

        /// <summary>
        /// Listをコピーします。
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <returns></returns>
        public static int MoveCollection(CUserInfoCollection sourceList,
            ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection destList,
           int intStartIndex, CAppOption oAppOption)
        {
            // intEditTarget collects the indexes of target entries that may be overwritten and
            // intEditCount is how many it holds. ii counts the source users written so far and is
            // also the return value.
            int[] intEditTarget = null;
            int intEditCount = 0;
            int ii = 0;

            // When intStartIndex is past the last target index, nothing is scanned or written and
            // 0 is returned.
            if (intStartIndex <= destList.Count - 1)
            {
                //編集対象の抽出
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Only entries whose flag is Modified become targets; entries with any other
                    // flag are skipped.
                    switch (destList[i].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                            int[] tmp = intEditTarget;
                            // The index array grows by one slot per match: the old contents are
                            // copied into a new array one longer, so matches at indexes 2 and 5
                            // leave it holding {2, 5}.
                            intEditTarget = new int[intEditCount + 1];
                            if (tmp != null)
                            {
                                // tmp.Length here always equals intEditCount, so Math.Min picks
                                // tmp.Length and every earlier index is kept.
                                Array.Copy(tmp, intEditTarget, Math.Min(intEditCount + 1, tmp.Length));
                            }
                            intEditTarget[intEditCount] = i;
                            intEditCount++;
                            break;
                    }
                }

                if (intEditCount > 0)
                {
                    foreach (CUserInfo item in sourceList)
                    {
                        // Stops once every collected target slot has been filled; any further
                        // source users are ignored.
                        if (ii >= intEditCount)
                        {
                            break;
                        }
                        // Source users flagged Registered, Appended or Deleted are paired in order
                        // with the collected targets. Users with any other flag, such as Modified,
                        // are skipped and use up no target.
                        switch (item.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // The target object is filled in place, so the returned reference
                                // is not needed. The target's own Modified flag is then
                                // overwritten with the source flag as mapped by GetEditFlag.
                                ConvertItem(item, destList[intEditTarget[ii]], oAppOption);
                                ii++;
                                break;
                        }
                    }
                }
            }

            // Returns how many targets were overwritten; for example, 3 Modified targets and 5
            // qualifying source users give 3.
            return ii;
        }
        #endregion

        #region ConvertItem

        /// <summary>
        /// アイテム単位で CUserInfo -> CDestUserInfo 変換を行います
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo ConvertItem(
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo source,
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {
            // A null source produces null without touching dest.
            if (source == null) { return null; }

            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo(); }

            // Left null so that ConvertAuthUserSetting creates a new settings object;
            // dest.AuthUserSetting is then replaced by it rather than updated in place.
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting authUserSetting = null;

            // CAuthUserSetting
            if (source.AuthUserSetting != null)
            {
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref authUserSetting, oAppOption);
            }

            // CUserAuthData
            if (source.UserAuthData != null)
            {
                // If AuthMethod is BiometricAuth, Exclude from convert 
                if (source.UserAuthData.DeviceAuthMethod != "BiometricAuth")
                {
                    // Reached only when the method is not exactly "BiometricAuth" (ordinal,
                    // case-sensitive comparison). The five values are written into the target's
                    // existing UserAuthData.
                    DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CUserAuthData dAUD = dest.UserAuthData;
                    dAUD.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    dAUD.AuthNo = source.UserAuthData.AuthNo;
                    dAUD.AuthDataSize = source.UserAuthData.AuthDataSize;
                    dAUD.AuthData = source.UserAuthData.AuthData;
                    dAUD.CardType = source.UserAuthData.CardType;

                    // The card data goes onto the settings object assigned just above, not onto
                    // UserAuthData.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }
            if (source.AuthCounter != null)
            {
                // Counters get a fresh object and fresh collections, so any counters the target
                // held before are replaced, not merged. Each source counter list is copied entry
                // by entry in its original order.
                dest.AuthCounter = new DataObjectV79.Device.UserAuth.Parameter.CAuthCounter();
                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthCounter dAC = dest.AuthCounter;
                dAC.AuthNo = source.AuthCounter.AuthNo;
                dAC.UserType = source.AuthCounter.UserType;

                {
                    int ii = 0;
                    dAC.TotalCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (ii = 0; ii <= source.AuthCounter.TotalCounterList.Count - 1; ii++)
                    {
                        DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dATC = null;
                        dAC.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[ii], ref dATC));
                    }
                }

                {
                    int ii = 0;
                    dAC.CopyCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (ii = 0; ii <= source.AuthCounter.CopyCounterList.Count - 1; ii++)
                    {
                        DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dACTC = null;
                        dAC.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[ii], ref dACTC));
                    }
                }

                {
                    int ii = 0;
                    dAC.PrintCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (ii = 0; ii <= source.AuthCounter.PrintCounterList.Count - 1; ii++)
                    {
                        DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dAPC = null;
                        dAC.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[ii], ref dAPC));
                    }
                }

                {
                    int ii = 0;
                    dAC.ScanFaxCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (ii = 0; ii <= source.AuthCounter.ScanFaxCounterList.Count - 1; ii++)
                    {
                        DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dASFC = null;
                        dAC.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[ii], ref dASFC));
                    }
                }

                {
                    int ii = 0;
                    // Size counters go through ConvertSizeCounter, which carries SizeCode where
                    // the other lists carry CounterType.
                    dAC.TotalSizeCounterList = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (ii = 0; ii <= source.AuthCounter.TotalSizeCounterList.Count - 1; ii++)
                    {
                        DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dATSC = null;
                        dAC.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[ii], ref dATSC));
                    }
                }
            }

            // AuthUserSetting.ReferLicence
            //      ReferLevelSetting
            DataObjectV79.Device.UserAuth.Parameter.CUserReferLevelSetting rL = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            rL.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            rL.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
            //      ReferGroupSetting
            // MFD5では編集対象がないため、empty listをそのまま補完する
            DataObjectV79.Device.UserAuth.Parameter.CUserReferGroupSetting rG = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Appends twenty group entries numbered "1" to "20", each with only ReferGroupNo set;
            // nothing is read from the source group setting.
            for (int i = 1; i <= 20; i++)
            {
                DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup rGitem = new DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                rGitem.ReferGroupNo = i.ToString();
                rG.ReferGroupList.Add(rGitem);
            }

            // CUserInfo
            dest.EditFlag = V32toV79.Common.CCommon.GetEditFlag(source.EditFlag);

            // The counter-clear request is copied as given, and the edit flag set just above maps
            // any unknown source flag to Deleted.
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }
        #endregion

        #region ConvertAuthUserSetting

        /// <summary>
        /// CAuthUserSetting -> CDestAuthUserSetting 変換を行います
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting
           ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting source,
               ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {
            // Creates the settings object when dest is null; ConvertItem passes null, so each call
            // from there produces a new one.
            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting(); }

            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting cAUS = dest;

            // Identity, password and tracking fields are copied unchanged, with OverWritePassword
            // travelling alongside Password.
            cAUS.AuthNo = source.AuthNo;
            cAUS.UserType = source.UserType;
            cAUS.Address = source.Address;
            cAUS.UserName = source.UserName;
            cAUS.OverWritePassword = source.OverWritePassword;
            cAUS.Password = source.Password;
            cAUS.TargetTrackType = source.TargetTrackType;
            cAUS.TrackID = source.TrackID;
            cAUS.TrackName = source.TrackName;

            //TrackNameが設定されていない場合、SynchronizedTrackは"Off"を設定する
            if (!string.IsNullOrEmpty(cAUS.TrackName))
            {
                // For example, a TrackName of "Sales" gives "On", while null or "" gives "Off".
                cAUS.SynchronizedTrack = "On";
            }
            else
            {
                cAUS.SynchronizedTrack = "Off";
            }

            // FunctionLimit
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CFunctionLimit cFL = cAUS.FunctionLimit;
            // IsEnable系
            cFL.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            cFL.IsEnableScan = source.FunctionLimit.IsEnableScan;
            cFL.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            cFL.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            cFL.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            cFL.IsEnableBox = source.FunctionLimit.IsEnableBox;
            cFL.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

            // Each V79 function value comes from the V32 enable flag plus the application option.
            // Disabled gives "Off", and enabled with BulkFunctionConvertTrueIsColor gives "All".
            // Otherwise print, print-send and copy get "BlackOnly" only when BwPrint.IsPrint is
            // true, and keep whatever the target already held when it is false.
            if (source.FunctionLimit.IsEnablePrint)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    cFL.EnablePrint2 = "All";
                }
                else
                {
                    // BwPrint is read from the source here, so the result does not depend on the
                    // BwPrint copy made further down.
                    if (source.BwPrint.IsPrint)
                    {
                        cFL.EnablePrint2 = "BlackOnly";
                    }
                    else
                    {
                        // モノクロの指定無しはDefault;
                    }
                }
            }
            else
            {
                cFL.EnablePrint2 = "Off";
            }

            if (source.FunctionLimit.IsEnablePrintSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    cFL.EnablePrintSend2 = "All";
                }
                else
                {
                    if (source.BwPrint.IsPrint)
                    {
                        cFL.EnablePrintSend2 = "BlackOnly";
                    }
                    else
                    {
                        // モノクロの指定無しはDefault;
                    }
                }
            }
            else
            {
                cFL.EnablePrintSend2 = "Off";
            }

            if (source.FunctionLimit.IsEnableScan)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    cFL.EnableScan2 = "All";
                }
                else
                {
                    // Unlike print and copy, scan falls back to "BlackOnly" without consulting
                    // BwPrint.IsPrint.
                    cFL.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                cFL.EnableScan2 = "Off";
            }

            if (source.FunctionLimit.IsEnableCopy)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    cFL.EnableCopy2 = "All";
                }
                else
                {
                    if (source.BwPrint.IsPrint)
                    {
                        cFL.EnableCopy2 = "BlackOnly";
                    }
                    else
                    {
                        // モノクロの指定無しはDefault;
                    }
                }
            }
            else
            {
                cFL.EnableCopy2 = "Off";
            }

            if (source.FunctionLimit.IsEnableFaxSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    cFL.EnableFaxSend2 = "All";
                }
                else
                {
                    // Fax send follows the same rule as scan: when enabled without the colour
                    // option, it always gives "BlackOnly".
                    cFL.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                cFL.EnableFaxSend2 = "Off";
            }

            // TotalPrint
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTotalPrint cTP = cAUS.TotalPrint;
            // Limits and flags are copied onto the existing TotalPrint, BwPrint and ColorPrint
            // children of the settings object.
            cTP.Limit = source.TotalPrint.Limit;
            cTP.IsLimitOn = source.TotalPrint.IsLimitOn;

            // BwPrint
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CBwPrint cBW = cAUS.BwPrint;
            cBW.IsLimitOn = source.BwPrint.IsLimitOn;
            cBW.IsPrint = source.BwPrint.IsPrint;
            cBW.Limit = source.BwPrint.Limit;

            // ColorPrint
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CColorPrint cCP = cAUS.ColorPrint;
            cCP.IsLimitOn = source.ColorPrint.IsLimitOn;
            cCP.IsPrint = source.ColorPrint.IsPrint;
            cCP.Limit = source.ColorPrint.Limit;

            // ColorSend
            cAUS.ColorSend.IsSend = source.ColorSend.IsSend;

            // BoxNumberLimit
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CUserBoxLimit cUBL = cAUS.BoxNumberLimit;
            // IsLimitOn系
            cUBL.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            // Along with IsLimitOn, the box limit carries Limit, LimitOn and LimitValue, all
            // copied unchanged.
            cUBL.Limit = source.BoxNumberLimit.Limit;
            cUBL.LimitOn = source.BoxNumberLimit.LimitOn;
            // LimitValue
            cUBL.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }
        #endregion

        #region ConvertTypeCounter

        /// <summary>
        /// CTypeCounter -> CDestTypeCounter 変換を行います
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter
           ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter source,
               ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // A null dest gets a new counter. ConvertItem always passes null, so every copied
            // counter is a new object holding the source's CounterType and Count.
            if (dest == null) { dest = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounter(); }

            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dATC = dest;
            dATC.CounterType = source.CounterType;
            dATC.Count = source.Count;

            return dest;
        }
        #endregion

        #region ConvertSizeCounter

        /// <summary>
        /// CSizeCounter -> CDestSizeCounter 変換を行います
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter
           ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter source,
               ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Follows the same pattern as ConvertTypeCounter but carries SizeCode and Count;
            // ConvertItem passes null, so each result is a new object.
            if (dest == null) { dest = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounter(); }

            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dATSC = dest;
            dATSC.SizeCode = source.SizeCode;
            dATSC.Count = source.Count;

            return dest;
        }
        #endregion
    }
}
