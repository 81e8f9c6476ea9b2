/*
 * Converts V3.4 user-authentication records into V7.19 ones. CreateCollection builds a new list
 * item by item. MoveCollection writes V3.4 records into existing V7.19 rows flagged Appended, from
 * a start index on, and reports how many rows it filled. Both go through ConvertItem, which fills
 * one user from its authentication setting, card data, counters and reference settings, using
 * ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter for the parts. The application
 * options decide whether an enabled function becomes "All" or "BlackOnly" in the V7.19 function
 * limits.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V34toV719.Common;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V34toV719.UserAuth
{
    /// <summary>
    /// ユーザー認証
    /// </summary>
    public class CUser
    {
        #region メソッド

        /// <summary>
        /// CUserInfoCollection作成処理。
        /// </summary>
        /// <param name="sourceList">変換元オブジェクト</param>
        /// <returns>作成したCUserInfoCollectionオブジェクト</returns>
        public static CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // Each source record becomes a new V7.19 record in source order, since ConvertItem is
            // given a null destination. A null item in the list gives a null entry, because
            // ConvertItem returns null for it.
            CUserInfoCollection objUserInfoCollection = new CUserInfoCollection();

            foreach (bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo objUserInfo in sourceList)
            {
                objUserInfoCollection.Add(ConvertItem(objUserInfo, null, oAppOption));
            }

            return objUserInfoCollection;
        }

        /// <summary>
        /// CUserInfoCollection変換処理。
        /// </summary>
        /// <param name="sourceList">変換元オブジェクト</param>
        /// <param name="destList">変換先オブジェクト</param>
        /// <param name="intStartIndex">一括入力の場合は反映開始インデックス</param>
        /// <returns>実際に反映した件数</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // 登録更新削除レコードのインデックスの配列
            int[] TargetIndex = null;
            // 登録更新削除のみカウンタ
            int intTargetCount = 0;
            // 反映カウンタ
            int intCount = 0;

            // 移行しないレコード含む変換先情報のコピー
            CUserInfoCollection DestCopy;
            // DestCopy is assigned destList itself, not a copy of its items, so the rows
            // ConvertItem fills below are the caller's rows.
            DestCopy = destList;

            // 反映開始インデックス以降に新規がいれば
            if (intStartIndex <= DestCopy.Count - 1)
            {
                // This scan is reached only when the start index falls within the rows; otherwise
                // nothing is scanned and the method returns 0.
                for (int i = intStartIndex; i <= DestCopy.Count - 1; i++)
                {
                    // Only rows flagged Appended collect an index, and rows with other flags are
                    // left as they are. For example, rows flagged Registered, Appended, Modified,
                    // Appended, Appended with a start index of 1 collect the indices 1, 3 and 4.
                    switch (DestCopy[i].EditFlag)
                    {
                        case CEnumDefine.EEditFlag.Appended:
                            // インデックス格納用の配列の要素数が足りなかったら増やす
                            if (TargetIndex == null || intTargetCount > TargetIndex.Length - 1)
                            {
                                int[] intTemp = TargetIndex;
                                // The array grows by one slot each time and the old entries are
                                // copied over. After n matches it holds exactly n indices in
                                // ascending row order.
                                TargetIndex = new int[intTargetCount + 1];
                                if (intTemp != null)
                                {
                                    Array.Copy(intTemp, TargetIndex, Math.Min(intTargetCount + 1, intTemp.Length));
                                }
                            }
                            // 配列の最後にインデックス格納
                            TargetIndex[intTargetCount] = i;
                            intTargetCount++;
                            break;
                    }
                }

                // 登録更新削除レコードあり
                if (intTargetCount > 0)
                {
                    // 変換元情報を全行ループ
                    foreach (bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo objsourceListItem in sourceList)
                    {
                        // Source records are paired with the collected rows in order. Records
                        // flagged Appended, or with any flag not listed here, fall through the
                        // switch and use no row. Continuing the example, source records flagged
                        // Modified, Appended and Registered fill rows 1 and 3, leave row 4 as it
                        // was, and the method returns 2.
                        switch (objsourceListItem.EditFlag)
                        {
                            case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Once every collected target is used, the remaining qualifying
                                // source rows are not written.
                                if (intCount >= intTargetCount) break;
                                // The existing destination row is passed, so ConvertItem updates
                                // it in place instead of creating a new one.
                                ConvertItem(objsourceListItem, DestCopy[TargetIndex[intCount]], oAppOption);
                                intCount++;
                                break;
                        }
                    }
                }
            }

            // 反映レコード件数は反映カウンタ
            return intCount;
        }

        /// <summary>
        /// CUserInfo変換処理。
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <param name="dest">変換先オブジェクト</param>
        /// <returns>作成したCUserInfoオブジェクト</returns>
        public static CUserInfo ConvertItem(bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
        {
            // A null source gives null and leaves dest untouched. A null dest is replaced by a new
            // CUserInfo, which is what the method then returns.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new CUserInfo();
            }

            CAuthUserSetting objAuthUserSettingTemp = null;

            // The authentication setting is converted into a fresh object, because the temporary
            // starts as null. That object replaces dest's setting, so no field of the old setting
            // object is kept.
            if (source.AuthUserSetting != null)
            {
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref objAuthUserSettingTemp, oAppOption);
            }

            CUserAuthData destUserAuthData;

            if ((source.UserAuthData != null))
            {
                // The user-auth data is changed inside dest's existing object. When the method is
                // "BiometricAuth", the destination's auth data and card auth data stay exactly as
                // they were.
                destUserAuthData = dest.UserAuthData;
                // 生体認証の場合はいじらずそのまま
                if (!(source.UserAuthData.DeviceAuthMethod == "BiometricAuth"))
                {
                    // Any non-biometric method copies the number, size, data and card type across,
                    // along with the card auth data in the authentication setting.
                    destUserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    destUserAuthData.AuthNo = source.UserAuthData.AuthNo;
                    destUserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    destUserAuthData.AuthData = source.UserAuthData.AuthData;
                    destUserAuthData.CardType = source.UserAuthData.CardType;
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;

                }
            }

            if (source.AuthCounter != null)
            {
                // Counters are rebuilt from scratch: a new counter object with five new lists,
                // each filled with fresh copies of the matching source entries. As a result, the
                // destination shares no counter objects with the source.
                dest.AuthCounter = new CAuthCounter();
                {
                    CAuthCounter withBlock = dest.AuthCounter;
                    withBlock.AuthNo = source.AuthCounter.AuthNo;
                    withBlock.UserType = source.AuthCounter.UserType;
                    int i = 0;

                    withBlock.TotalCounterList = new CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                    {
                        // Each item passes a null temporary, so ConvertTypeCounter creates a new
                        // counter rather than reusing one.
                        CTypeCounter objTemp = null;
                        withBlock.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref objTemp));
                    }

                    withBlock.CopyCounterList = new CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                    {
                        CTypeCounter objTemp = null;
                        withBlock.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref objTemp));
                    }

                    withBlock.PrintCounterList = new CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                    {
                        CTypeCounter objTemp = null;
                        withBlock.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref objTemp));
                    }

                    withBlock.ScanFaxCounterList = new CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                    {
                        CTypeCounter objTemp = null;
                        withBlock.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref objTemp));
                    }

                    withBlock.TotalSizeCounterList = new CSizeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                    {
                        CSizeCounter objTemp = null;
                        withBlock.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref objTemp));
                    }
                }
            }

            {
                // The reference level and its enable flag are written into the reference-level
                // object held by dest's current authentication setting.
                CUserReferLevelSetting withBlock = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
                withBlock.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                withBlock.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
            }

            {
                CUserReferGroupSetting withBlock = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
                // Twenty groups numbered "1" to "20" are appended, each carrying only its number,
                // and no group data is read from the source.
                for (int i = 1; i <= 20; i++)
                {
                    CUserReferLicenceGroup objUserReferLicenceGroup = new CUserReferLicenceGroup();
                    objUserReferLicenceGroup.ReferGroupNo = i.ToString();
                    withBlock.ReferGroupList.Add(objUserReferLicenceGroup);
                }
            }

            // The V3.4 edit flag is mapped through CCommon.GetEditFlag, so an unrecognised value
            // becomes Modified.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            ((CUserInfo)dest).IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// CAuthUserSetting変換処理。
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <param name="dest">変換先オブジェクト</param>
        /// <returns>作成したCAuthUserSettingオブジェクト</returns>
        public static CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
        {
            if (dest == null)
            {
                dest = new CAuthUserSetting();
            }

            {
                // Identity, password, track and icon fields are copied unchanged into the
                // destination, which is a new object when dest was null.
                CAuthUserSetting withBlock = dest;
                withBlock.AuthNo = source.AuthNo;
                withBlock.UserType = source.UserType;
                withBlock.Address = source.Address;
                withBlock.UserName = source.UserName;
                withBlock.OverWritePassword = source.OverWritePassword;
                withBlock.Password = source.Password;
                withBlock.TargetTrackType = source.TargetTrackType;
                withBlock.TrackID = source.TrackID;
                withBlock.TrackName = source.TrackName;
                withBlock.IconID = source.IconID;

                // SynchronizedTrack is "On" only when TrackName holds text; null or an empty
                // string gives "Off".
                if (!(source.TrackName == null) && !(source.TrackName == ""))
                {
                    withBlock.SynchronizedTrack = "On";
                }
                else
                {
                    withBlock.SynchronizedTrack = "Off";
                }
                {
                    CFunctionLimit withBlock1 = withBlock.FunctionLimit;
                    withBlock1.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    withBlock1.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    withBlock1.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    withBlock1.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    withBlock1.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    withBlock1.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    withBlock1.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
                    withBlock1.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    // Five of the flags also get a three-state text version. False gives "Off",
                    // and true gives "All" when BulkFunctionConvertTrueIsColor is set, otherwise
                    // "BlackOnly". For example, copy enabled with that option off gives
                    // EnableCopy2 = "BlackOnly". The box, manual address input and scan-to-USB
                    // flags keep only their boolean form.
                    if (source.FunctionLimit.IsEnablePrint == true)
                    {
                        // oAppOption is read only inside these true branches, so it must not be
                        // null once any of the five flags is true.
                        if (oAppOption.BulkFunctionConvertTrueIsColor)
                        {
                            withBlock1.EnablePrint2 = "All";
                        }
                        else
                        {
                            withBlock1.EnablePrint2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        withBlock1.EnablePrint2 = "Off";
                    }
                    if (source.FunctionLimit.IsEnablePrintSend == true)
                    {
                        if (oAppOption.BulkFunctionConvertTrueIsColor)
                        {
                            withBlock1.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            withBlock1.EnablePrintSend2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        withBlock1.EnablePrintSend2 = "Off";
                    }
                    if (source.FunctionLimit.IsEnableScan == true)
                    {
                        if (oAppOption.BulkFunctionConvertTrueIsColor)
                        {
                            withBlock1.EnableScan2 = "All";
                        }
                        else
                        {
                            withBlock1.EnableScan2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        withBlock1.EnableScan2 = "Off";
                    }
                    if (source.FunctionLimit.IsEnableCopy == true)
                    {
                        if (oAppOption.BulkFunctionConvertTrueIsColor)
                        {
                            withBlock1.EnableCopy2 = "All";
                        }
                        else
                        {
                            withBlock1.EnableCopy2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        withBlock1.EnableCopy2 = "Off";
                    }
                    if (source.FunctionLimit.IsEnableFaxSend == true)
                    {
                        if (oAppOption.BulkFunctionConvertTrueIsColor)
                        {
                            withBlock1.EnableFaxSend2 = "All";
                        }
                        else
                        {
                            withBlock1.EnableFaxSend2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        withBlock1.EnableFaxSend2 = "Off";
                    }
                }

                {
                    // The limit settings are written field by field into the objects dest already
                    // holds, rather than replacing them.
                    CTotalPrint withBlock1 = withBlock.TotalPrint;
                    withBlock1.Limit = source.TotalPrint.Limit;
                    withBlock1.IsLimitOn = source.TotalPrint.IsLimitOn;
                }

                {
                    CBwPrint withBlock1 = withBlock.BwPrint;
                    withBlock1.IsLimitOn = source.BwPrint.IsLimitOn;
                    withBlock1.IsPrint = source.BwPrint.IsPrint;
                    withBlock1.Limit = source.BwPrint.Limit;
                }

                {
                    CColorPrint withBlock1 = withBlock.ColorPrint;
                    withBlock1.IsLimitOn = source.ColorPrint.IsLimitOn;
                    withBlock1.IsPrint = source.ColorPrint.IsPrint;
                    withBlock1.Limit = source.ColorPrint.Limit;
                }

                {
                    CColorSend withBlock1 = withBlock.ColorSend;
                    withBlock1.IsSend = source.ColorSend.IsSend;
                }

                {
                    // Both pairs of box limit fields are copied: IsLimitOn goes with Limit, and
                    // LimitOn goes with LimitValue.
                    CUserBoxLimit withBlock1 = withBlock.BoxNumberLimit;
                    withBlock1.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    withBlock1.Limit = source.BoxNumberLimit.Limit;
                    withBlock1.LimitOn = source.BoxNumberLimit.LimitOn;
                    withBlock1.LimitValue = source.BoxNumberLimit.LimitValue;
                }
            }

            return dest;
        }

        /// <summary>
        /// CTypeCounter変換処理。
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <param name="dest">変換先オブジェクト</param>
        /// <returns>作成したCTypeCounterオブジェクト</returns>
        public static DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // A null destination is created here; otherwise the given counter is overwritten with
            // the source's type and count.
            if (dest == null)
            {
                dest = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounter();
            }

            {
                DataObjectV719.Device.UserAuth.Parameter.CTypeCounter withBlock = dest;
                withBlock.CounterType = source.CounterType;
                withBlock.Count = source.Count;
            }

            return dest;
        }

        /// <summary>
        /// CSizeCounter変換処理。
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <param name="dest">変換先オブジェクト</param>
        /// <returns>作成したCSizeCounterオブジェクト</returns>
        public static CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            // Size counters follow the same pattern: the size code and count are copied into the
            // given object, or into a new one when dest is null.
            if (dest == null)
            {
                dest = new CSizeCounter();
            }

            {
                CSizeCounter withBlock = dest;
                withBlock.SizeCode = source.SizeCode;
                withBlock.Count = source.Count;
            }

            return dest;
        }

        #endregion
    }
}
