// Written from the V32toV77 copy of this class in DataConvertV77 (019), read as V7.19.
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth;
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V32toV719.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
using System;
using System.Linq;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V32toV719.UserAuth
{
    /// <summary>
    /// ユーザー認証画面の設定データ情報を変換する
    /// </summary>
    public class CUser
    {
        #region Public Static Method

        /// <summary>
        /// 変換前と変換後のCUserInfoの情報を作成する
        /// </summary>
        /// <param name="sourceList">変換前のデータ</param>
        /// <param name="oAppOption">アプリケーション間情報</param>
        /// <returns>変換後のデータ</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection CreateCollection(CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // CreateCollection always returns a new V719 collection with one converted row for
            // each source row, in source order; an empty source list gives an empty collection.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection destList;
            destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection();

            // Each row is passed with a null destination, so ConvertItem builds a new V719
            // CUserInfo for it instead of reusing an existing object.
            foreach (DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo item in sourceList)
            {
                // ConvertItem returns null for a null source row, and that null is added to the
                // result as it is, so the result keeps the same count and positions as the source.
                destList.Add(ConvertItem(item, null, oAppOption));
            }

            return destList;
        }

        /// <summary>
        /// 編集フラグが更新のみか新規の変換後データの行に、変換前のデータを変換して出力する
        /// </summary>
        /// <param name="sourceList">変換前のデータ</param>
        /// <param name="destList">変換後のデータ</param>
        /// <param name="intStartIndex">変換後のデータの作成開始位置</param>
        /// <param name="oAppOption">アプリケーション間情報</param>
        /// <returns>変換したデータ数</returns>
        public static int MoveCollection(CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            // arrConvertTarget collects the indexes of destination rows that may be overwritten;
            // it is filled in ascending index order by the first pass and read by the second.
            int[] arrConvertTarget;
            // intUpdateCount is the number of writable destination rows found; intDataCount is the
            // number of source rows actually written, and is the method's result.
            int intUpdateCount;
            int intDataCount;
            int intIndex;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection convertedDestList;

            arrConvertTarget = null;
            intUpdateCount = 0;
            intDataCount = 0;
            // convertedDestList refers to the same collection as destList, so the rows are updated
            // in place; the caller's destList variable itself is never reassigned.
            convertedDestList = destList;
            // Nothing is converted when the start index is past the last destination row; a start
            // index past the last row, or an empty list, returns 0.
            if (intStartIndex <= (convertedDestList.Count - 1)) {
                // The scan runs from intStartIndex through the last row inclusive, so rows before
                // the start index are never written.
                int limit = convertedDestList.Count - 1;
                for (intIndex = intStartIndex; intIndex <= limit; intIndex++) {
                    // Only rows flagged Modified or Appended receive converted data; rows with any
                    // other flag, such as Registered or Deleted, are left untouched and take no
                    // slot.
                    switch (convertedDestList[intIndex].EditFlag) {
                        case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                            // 更新可能配列のサイズ変更
                            int[] preserveTemp = arrConvertTarget;
                            // The array grows by exactly one element per writable row, so its
                            // length always equals the number of indexes found so far.
                            arrConvertTarget = new int[intUpdateCount + 1];
                            if (preserveTemp != null) {
                                // The old array's length is intUpdateCount, so the Math.Min bound
                                // always copies every earlier index: with intUpdateCount 2, the
                                // new array has 3 slots, 2 are copied and slot 2 gets the current
                                // index.
                                Array.Copy(preserveTemp, arrConvertTarget, Math.Min(intUpdateCount + 1, preserveTemp.Length));
                            }

                            // 更新対象の配列を登録
                            arrConvertTarget[intUpdateCount] = intIndex;
                            //　更新数の増加
                            intUpdateCount++;
                            break;

                        // ここの下は更新なし

                        default:
                            break;
                    }
                }

                // 更新する要素がある場合、処理を行う
                if (intUpdateCount > 0) {
                    // Source rows are paired with writable destination rows strictly in order: the
                    // first eligible source row goes to the first collected index, the second to
                    // the second, and so on.
                    foreach (CUserInfo item in sourceList) {
                        // Source rows flagged Registered, Modified or Appended are written; rows
                        // with any other V32 flag, such as Deleted or NotRegistered, are skipped
                        // and do not use up a destination slot.
                        switch (item.EditFlag) {
                            case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended:
                                // Once every writable destination row is used, the remaining
                                // matching source rows are not written.
                                if (intDataCount >= intUpdateCount) break;
                                // ConvertItem fills the existing destination row in place, so its
                                // return value is not needed; it also overwrites that row's
                                // EditFlag with the value mapped from the source row.
                                ConvertItem(item, convertedDestList[arrConvertTarget[intDataCount]], oAppOption);
                                intDataCount++;
                                break;

                            default:
                                break;
                        }
                    }
                }
            }

            // With five destination rows, a start index of 1, Appended rows at indexes 1 and 3 and
            // three eligible source rows, the first two source rows go to rows 1 and 3 and the
            // method returns 2.
            return intDataCount;
        }

        /// <summary>
        /// 変換前と変換後のCUserInfoの情報を作成する
        /// </summary>
        /// <param name="source">変換前のデータ</param>
        /// <param name="dest">変換後のデータ</param>
        /// <param name="oAppOption">アプリケーション間情報</param>
        /// <returns>変換後のデータ</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // A null source row returns null without touching or creating a destination row.
            if (source == null)
            {
                return null;
            }

            // When no destination row is supplied, as CreateCollection does, a new V719 row is
            // created here and filled by the steps below.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo();
            }

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting destCAuthUserSetting;
            // Because this starts as null, ConvertAuthUserSetting always creates a new setting
            // object, and dest.AuthUserSetting is replaced by it even when an existing destination
            // row was passed in.
            destCAuthUserSetting = null;

            if (source.AuthUserSetting != null)
            {
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref destCAuthUserSetting, oAppOption);
            }

            if (source.UserAuthData != null)
            {
                // Rows using the "BiometricAuth" method skip this block, so their UserAuthData
                // fields and CardAuthData keep whatever values the destination row already holds.
                if (source.UserAuthData.DeviceAuthMethod != "BiometricAuth")
                {
                    DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CUserAuthData temp;
                    temp = dest.UserAuthData;
                    temp.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    temp.AuthNo = source.UserAuthData.AuthNo;
                    temp.AuthDataSize = source.UserAuthData.AuthDataSize;
                    temp.AuthData = source.UserAuthData.AuthData;
                    temp.CardType = source.UserAuthData.CardType;
                    // The card authentication data is copied only for rows that are not biometric,
                    // and it goes onto the AuthUserSetting that was set just above.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }

            if (source.AuthCounter != null)
            {
                // A new counter object replaces any existing one, so counters on a reused
                // destination row are discarded rather than merged.
                dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthCounter();

                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthCounter destCAuthCounter;
                destCAuthCounter = dest.AuthCounter;
                destCAuthCounter.AuthNo = source.AuthCounter.AuthNo;
                destCAuthCounter.UserType = source.AuthCounter.UserType;

                /* TotalCounterList */
                int intCount;
                // One loop variable is reused for all five counter lists; each loop resets it to 0
                // before running.
                intCount = 0;

                // Each counter list is rebuilt from scratch with the same order and length as its
                // source list; an empty source list leaves an empty collection.
                destCAuthCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (intCount = 0; intCount <= source.AuthCounter.TotalCounterList.Count - 1; intCount++)
                {

                    DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter tmpCTypeCounter;
                    // The temporary counter is reset to null on every pass, so ConvertTypeCounter
                    // creates a separate counter object for each entry.
                    tmpCTypeCounter = null;

                    destCAuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intCount], ref tmpCTypeCounter));
                }

                /* CopyCounterList */
                destCAuthCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (intCount = 0; intCount <= source.AuthCounter.CopyCounterList.Count - 1; intCount++)
                {

                    DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter tmpCTypeCounter;
                    tmpCTypeCounter = null;

                    destCAuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intCount], ref tmpCTypeCounter));
                }

                /* PrintCounterList */
                destCAuthCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (intCount = 0; intCount <= source.AuthCounter.PrintCounterList.Count - 1; intCount++)
                {

                    DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter tmpCTypeCounter;
                    tmpCTypeCounter = null;

                    destCAuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intCount], ref tmpCTypeCounter));
                }

                /* ScanFaxCounterList */
                destCAuthCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (intCount = 0; intCount <= source.AuthCounter.ScanFaxCounterList.Count - 1; intCount++)
                {

                    DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter tmpCTypeCounter;
                    tmpCTypeCounter = null;

                    destCAuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intCount], ref tmpCTypeCounter));
                }

                /* TotalSizeCounterList */
                destCAuthCounter.TotalSizeCounterList = new         DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();

                // Paper-size counters use ConvertSizeCounter, which copies the size code and count
                // rather than a counter type.
                for (intCount = 0; intCount <= source.AuthCounter.TotalSizeCounterList.Count - 1; intCount++)
                {

                    DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter tmpCSizeCounter;
                    tmpCSizeCounter = null;

                    destCAuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intCount], ref tmpCSizeCounter));

                }
            }

            /* 参照許可設定 */
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CUserReferLevelSetting destCUserReferLevelSetting;
            // The reference level flag and value are copied onto the level setting already held by
            // the destination's AuthUserSetting.
            destCUserReferLevelSetting = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            destCUserReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            destCUserReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CUserReferGroupSetting destCUserReferGroupSetting;
            destCUserReferGroupSetting = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup destCUserReferLicenceGroup;

            int counter;
            // Twenty group entries are appended, numbered "1" through "20" as strings; each is a
            // new object that only has its group number set here.
            for (counter = 1; counter <= 20; counter++)
            {
                destCUserReferLicenceGroup = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                destCUserReferLicenceGroup.ReferGroupNo = counter.ToString();

                destCUserReferGroupSetting.ReferGroupList.Add(destCUserReferLicenceGroup);
            }

            // CCommon.GetEditFlag keeps Modified, Deleted, Appended and Registered, and turns V32
            // NotRegistered, or any value it does not list, into Registered.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            /* CounterClearフラグ */
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            // The same object is returned whether it was passed in or created here.
            return dest;

        }


        /// <summary>
        /// 認証ユーザー設定を変換する
        /// </summary>
        /// <param name="source">変換前のデータ</param>
        /// <param name="dest">変換後のデータ</param>
        /// <param name="oAppOption">アプリケーション間情報</param>
        /// <returns>変換後のデータ</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Because dest is passed by reference, a setting created here is also handed back
            // through the caller's variable.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting();
            }

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting dest2;
            dest2 = dest;

            dest2.AuthNo = source.AuthNo;
            dest2.UserType = source.UserType;
            dest2.Address = source.Address;
            dest2.UserName = source.UserName;
            dest2.OverWritePassword = source.OverWritePassword;
            dest2.Password = source.Password;
            dest2.TargetTrackType = source.TargetTrackType;
            dest2.TrackID = source.TrackID;
            dest2.TrackName = source.TrackName;
            // SynchronizedTrack is derived from the track name just copied: a non-empty name gives
            // "On", while null or "" gives "Off".
            if (!string.IsNullOrEmpty(dest2.TrackName))
            {
                dest2.SynchronizedTrack = "On";
            }
            else
            {
                dest2.SynchronizedTrack = "Off";
            }

            /*利用制限 */
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CFunctionLimit dest2_CFunctionLimit;
            dest2_CFunctionLimit = dest2.FunctionLimit;

            // The V32 on/off flags are copied as they are; the string-valued fields below are
            // worked out from these same source flags.
            dest2_CFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            dest2_CFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            dest2_CFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            dest2_CFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            dest2_CFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            dest2_CFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
            dest2_CFunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

            /* Print */
            if (source.FunctionLimit.IsEnablePrint)
            {
                // An enabled function becomes "All" when the color option is set; oAppOption is
                // read only for enabled functions, so a disabled one never touches it.
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    dest2_CFunctionLimit.EnablePrint2 = "All";
                }
                else
                {
                    /* Bkack Only */
                    if (source.BwPrint.IsPrint)
                    {
                        // When the color option is off, "BlackOnly" is set only if black-and-white
                        // printing is allowed; for example, print enabled with BwPrint.IsPrint
                        // false leaves EnablePrint2 unassigned, keeping its existing value.
                        dest2_CFunctionLimit.EnablePrint2 = "BlackOnly";
                    }
                }
            }
            else
            {
                dest2_CFunctionLimit.EnablePrint2 = "Off";
            }

            /* ScanToPrint */
            if (source.FunctionLimit.IsEnablePrintSend)
            {
                // Print-and-send follows the same rules as print, including the BwPrint.IsPrint
                // check on the "BlackOnly" branch.
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    dest2_CFunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    /* Bkack Only */
                    if (source.BwPrint.IsPrint)
                    {
                        dest2_CFunctionLimit.EnablePrintSend2 = "BlackOnly";
                    }
                }
            }
            else
            {
                dest2_CFunctionLimit.EnablePrintSend2 = "Off";
            }

            /* Scan */
            if (source.FunctionLimit.IsEnableScan)
            {
                // Scan does not check BwPrint.IsPrint, so an enabled scan always becomes either
                // "All" or "BlackOnly".
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    dest2_CFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    /* Bkack Only */
                    dest2_CFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                dest2_CFunctionLimit.EnableScan2 = "Off";
            }

            /* Copy */
            if (source.FunctionLimit.IsEnableCopy)
            {
                // Copy uses the same three-way rule as print, so copy enabled with the color
                // option off and BwPrint.IsPrint false also leaves EnableCopy2 unassigned.
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    dest2_CFunctionLimit.EnableCopy2 = "All";
                }
                else
                {
                    /* Bkack Only */
                    if (source.BwPrint.IsPrint)
                    {
                        dest2_CFunctionLimit.EnableCopy2 = "BlackOnly";
                    }
                }
            }
            else
            {
                dest2_CFunctionLimit.EnableCopy2 = "Off";
            }

            /*  Fax */
            if (source.FunctionLimit.IsEnableFaxSend)
            {
                // Fax send, like scan, goes straight to "BlackOnly" when the color option is off,
                // without looking at BwPrint.IsPrint.
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    dest2_CFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    /* Bkack Only */
                    dest2_CFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                dest2_CFunctionLimit.EnableFaxSend2 = "Off";
            }

            /*総合数 */
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTotalPrint dest2_CTotalPrint;
            // The total, monochrome and full-color limits are copied field for field onto the
            // sub-objects the destination setting already holds.
            dest2_CTotalPrint = dest2.TotalPrint;
            dest2_CTotalPrint.Limit = source.TotalPrint.Limit;
            dest2_CTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            /* モノクロ */
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CBwPrint dest2_CBwPrint;
            dest2_CBwPrint = dest2.BwPrint;
            dest2_CBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            dest2_CBwPrint.IsPrint = source.BwPrint.IsPrint;
            dest2_CBwPrint.Limit = source.BwPrint.Limit;

            /* フルカラー */
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CColorPrint dest2_CColorPrint;
            dest2_CColorPrint = dest2.ColorPrint;
            dest2_CColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            dest2_CColorPrint.IsPrint = source.ColorPrint.IsPrint;
            dest2_CColorPrint.Limit = source.ColorPrint.Limit;

            /* CS Remote Send */
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CColorSend dest2_CColorSend;
            dest2_CColorSend = dest2.ColorSend;
            dest2_CColorSend.IsSend = source.ColorSend.IsSend;

            /* BOX制限 */
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CUserBoxLimit dest2_CUserBoxLimit;
            // Both pairs of box limit fields, IsLimitOn/Limit and LimitOn/LimitValue, are copied
            // unchanged.
            dest2_CUserBoxLimit = dest2.BoxNumberLimit;
            dest2_CUserBoxLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            dest2_CUserBoxLimit.Limit = source.BoxNumberLimit.Limit;
            dest2_CUserBoxLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            dest2_CUserBoxLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;

        }


        /// <summary>
        /// 認証ユーザー設定のカウンター項目を変換する
        /// </summary>
        /// <param name="source">変換前のデータ</param>
        /// <param name="dest">変換後のデータ</param>
        /// <returns>変換後のデータ</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // A null destination is replaced with a new counter, which reaches the caller both
            // through the ref parameter and as the return value.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter();
            }

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter destCTypeCounter;
            destCTypeCounter = dest;
            destCTypeCounter.CounterType = source.CounterType;
            destCTypeCounter.Count = source.Count;

            return dest;

        }

        /// <summary>
        /// 認証ユーザー設定のサイズ項目を変換する
        /// </summary>
        /// <param name="source">変換前のデータ</param>
        /// <param name="dest">変換後のデータ</param>
        /// <returns>変換後のデータ</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Same pattern as ConvertTypeCounter: a new size counter is created when none is
            // given, then the size code and count are copied onto it.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter();
            }

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter destCTypeCounter;
            destCTypeCounter = dest;
            destCTypeCounter.SizeCode = source.SizeCode;
            destCTypeCounter.Count = source.Count;

            return dest;

        }

        #endregion
    }
}
