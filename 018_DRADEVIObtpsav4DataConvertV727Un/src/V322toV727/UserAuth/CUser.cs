/*
 * Converts V322 authenticated-user records into V727 user records, either as a new collection or
 * by rewriting edited entries of an existing one. CreateCollection converts every source item.
 * MoveCollection collects appended or modified destination slots from a start index and fills
 * them, in order, with qualifying source items. Each item passes through ConvertItem, which
 * rebuilds the user setting with ConvertAuthUserSetting, copies authentication data unless the
 * method is biometric, rebuilds the counter lists and adds twenty reference groups. The
 * application option decides, inside ConvertAuthUserSetting, whether an enabled function becomes
 * All or BlackOnly.
 */
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V322 = DRADEVIO.bt.psa.v4.DataObjectV322;
using V727 = DRADEVIO.bt.psa.v4.DataObjectV727;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V322toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V322toV727.UserAuth
{
    /// <summary>
    /// 本体アプリ User情報変換
    /// </summary>
    public class CUser
    {
        #region データ変換メソッド

        /// <summary>
        /// DataObjectV322－DataObjectV727の変換Function
        /// ①sourceListの件数分のインスタンスを生成し、コレクション化
        /// </summary>
        /// <param name="sourceList">変換対象データ</param>
        /// <param name="oAppOption">AppOption</param>
        /// <returns>変換後データ</returns>
        public static V727.Device.UserAuth.CUserInfoCollection CreateCollection(V322.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // 戻り値の宣言
            V727.Device.UserAuth.CUserInfoCollection destList = new V727.Device.UserAuth.CUserInfoCollection();

            //==================================================
            //  ①sourceListの件数分のインスタンスを生成し、コレクション化
            //==================================================
            foreach (V322.Device.UserAuth.CUserInfo source in sourceList)
            {
                // Passing null as dest makes ConvertItem build a new user. A null source entry is
                // added as null, which keeps one destination entry per source entry.
                destList.Add(ConvertItem(source, null, oAppOption));
            }

            // 編集済みのコレクションを返す
            return destList;
        }

        /// <summary>
        /// DataObjectV322－DataObjectV727の変換Function
        //  ①編集状態が'追加'及び'変更'の対象データ件数分を取得
        //  ②編集状態が'追加'及び'変更'の対象データを変換実行
        /// </summary>
        /// <param name="sourceList">変換対象データ</param>
        /// <param name="destList">取得対象データ</param>
        /// <param name="intStartIndex">追加/変更開始Index</param>
        /// <param name="oAppOption">AppOption</param>
        /// <returns>変換した件数</returns>
        public static int MoveCollection(V322.Device.UserAuth.CUserInfoCollection sourceList, ref V727.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // Holds the destination indexes of Appended or Modified entries; Array.Resize grows it
            // one slot at a time from its initial null.
            int[] intEditIndex = null;
            int intEditDataCount = 0;
            // Counts the source items written; it doubles as the position in intEditIndex and is
            // the return value.
            int intChangeCount = 0;

            // Indexes are compared against Count - 1. With a Count of 3, a start index of 3 or more
            // converts nothing, and the method returns 0.
            if (intStartIndex <= destList.Count - 1)
            {
                //==================================================
                //  ①編集状態が'追加'及び'変更'の対象データ件数分を取得
                //==================================================
                for (int i = intStartIndex; i <= destList.Count - 1; ++i)
                {
                    // Example: for a destList of 4 entries flagged Modified, some other flag,
                    // Appended, Modified, with intStartIndex 1, intEditIndex becomes [2, 3]. Index
                    // 0 is before the start, and index 1 has some other flag.
                    switch (destList[i].EditFlag)
                    {
                        // 新規追加
                        case V727.Device.Common.CEnumDefine.EEditFlag.Appended:
                        // 変更
                        case V727.Device.Common.CEnumDefine.EEditFlag.Modified:
                            Array.Resize(ref intEditIndex, intEditDataCount + 1);
                            intEditIndex[intEditDataCount] = i;
                            intEditDataCount++;
                            break;
                    }
                }

                //==================================================
                //  ②編集状態が'追加'及び'変更'の対象データを変換実行
                //==================================================
                if (intEditDataCount > 0)
                {
                    // Source items and collected slots are matched only by their order, not by any
                    // key. Continuing the example, if sourceList holds Appended, Registered,
                    // Modified, the first fills destList[2] and the second fills destList[3]. The
                    // loop then stops before the third and returns 2.
                    foreach (V322.Device.UserAuth.CUserInfo oSource in sourceList)
                    {
                        // Ends the loop as soon as every collected slot has been written.
                        if (intChangeCount >= intEditDataCount) break;
                        switch (oSource.EditFlag)
                        {
                            case V322.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case V322.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case V322.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Updates the destination user in place; ConvertItem still swaps
                                // in a new AuthUserSetting and AuthCounter when the source has
                                // them.
                                ConvertItem(oSource, destList[intEditIndex[intChangeCount]], oAppOption);
                                ++intChangeCount;
                                break;
                        }
                    }
                }
            }
            // Returns 0 if the start index is beyond the last entry, no destination entry
            // qualifies, or no source item is Registered, Appended or Modified.
            return intChangeCount;
        }

        /// <summary>
        /// CBackupUserInfoV2(１対１変換用) 変換メソッド(１対１変換用)
        /// ※３対２変換用受け皿クラス追加
        /// </summary>
        /// <param name="source">変換対象データ</param>
        /// <param name="dest">変換先データ</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <returns>変換した値</returns>
        public static V727.Device.UserAuth.CUserInfo ConvertItem(V322.Device.UserAuth.CUserInfo source, V727.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {
            //変換対象の参照先がNULLの場合、NULLで返す
            if (source == null)
            {
                // A null source leaves any supplied dest untouched and yields null.
                return null;
            }
            //変換先をnullの場合、変換先のインスタンスを生成
            if (dest == null)
            {
                // Taken when CreateCollection passes null; MoveCollection passes an existing
                // entry.
                dest = new V727.Device.UserAuth.CUserInfo();
            }

            //戻り値を格納する変数の型宣言
            V727.Device.UserAuth.Parameter.CAuthUserSetting work = null;

            // work starts null, so ConvertAuthUserSetting always returns a new setting object,
            // which replaces dest.AuthUserSetting. When the source has none, dest keeps the one it
            // had.
            if (source.AuthUserSetting != null)
            {
                //AuthUserSetting
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref work, oAppOption);
            }

            // When the source has no UserAuthData, dest's authentication data is left as it was.
            // Otherwise the object already on dest is filled in place, so dest.UserAuthData must
            // exist.
            if (source.UserAuthData != null)
            {
                //UserAuthData
                V727.Device.UserAuth.Parameter.CUserAuthData wUserAuthData = dest.UserAuthData;
                // The comparison is an exact, case-sensitive string match. For BiometricAuth
                // nothing is copied, so dest keeps its existing authentication data and card data.
                if (source.UserAuthData.DeviceAuthMethod == "BiometricAuth")
                {
                    // 生体認証の場合は、情報を持たせない
                }
                else
                {
                    wUserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    wUserAuthData.AuthNo = source.UserAuthData.AuthNo;
                    wUserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    wUserAuthData.AuthData = source.UserAuthData.AuthData;
                    wUserAuthData.CardType = source.UserAuthData.CardType;

                    // Card data comes from the source user setting rather than from UserAuthData,
                    // so source.AuthUserSetting and dest.AuthUserSetting must both be non-null
                    // whenever non-biometric UserAuthData is present.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }

            // A new CAuthCounter with new lists replaces whatever dest held, so no old counter
            // entries remain. A null source counter leaves dest's counter unchanged.
            if (source.AuthCounter != null)
            {
                //AuthCounter
                dest.AuthCounter = new V727.Device.UserAuth.Parameter.CAuthCounter();
                dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                dest.AuthCounter.UserType = source.AuthCounter.UserType;

                // The shared index is restarted at 0 by each loop; an empty source list yields an
                // empty, non-null collection.
                int i = 0;
                dest.AuthCounter.TotalCounterList = new V727.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; ++i)
                {
                    // work1 is set to null on each pass, so ConvertTypeCounter allocates a
                    // distinct counter per entry. A single reused variable would put the same
                    // object, holding the last values, into every slot.
                    V727.Device.UserAuth.Parameter.CTypeCounter work1 = null;
                    dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref work1));
                }

                dest.AuthCounter.CopyCounterList = new V727.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; ++i)
                {
                    V727.Device.UserAuth.Parameter.CTypeCounter work1 = null;
                    dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref work1));
                }

                dest.AuthCounter.PrintCounterList = new V727.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; ++i)
                {
                    V727.Device.UserAuth.Parameter.CTypeCounter work1 = null;
                    dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref work1));
                }

                dest.AuthCounter.ScanFaxCounterList = new V727.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; ++i)
                {
                    V727.Device.UserAuth.Parameter.CTypeCounter work1 = null;
                    dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref work1));
                }

                //TotalSizeCounter

                dest.AuthCounter.TotalSizeCounterList = new V727.Device.UserAuth.Parameter.CSizeCounterCollection();
                // Size counters copy SizeCode and Count through ConvertSizeCounter, with work2
                // reset for each entry like work1.
                for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; ++i)
                {
                    V727.Device.UserAuth.Parameter.CSizeCounter work2 = null;
                    dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref work2));
                }
            }

            {
                //ReferLicence
                V727.Device.UserAuth.Parameter.CUserReferLevelSetting wReferLevelSetting = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
                // This block runs even when source.AuthUserSetting is null, so the source and
                // destination settings, along with their ReferLicence and ReferLevelSetting
                // objects, must all exist. Only the level switch and the level are copied.
                wReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                wReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                V727.Device.UserAuth.Parameter.CUserReferGroupSetting wReferGroupSetting = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;

                // Adds twenty groups numbered "1" to "20" with only ReferGroupNo set, and reads no
                // source group data. The list is not cleared first, so the new groups follow any
                // entries already present.
                for (int i = 1; i <= 20; ++i)
                {
                    V727.Device.UserAuth.Parameter.CUserReferLicenceGroup wReferLicenceGroup = new V727.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                    wReferLicenceGroup.ReferGroupNo = i.ToString();
                    wReferGroupSetting.ReferGroupList.Add(wReferLicenceGroup);
                }
            }

            //EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            //IsExecuteCounterClear
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            //設定
            return dest;
        }

        /// <summary>
        /// CBackupAuthUserSetting 変換メソッド
        /// </summary>
        /// <param name="source">変換対象データ</param>
        /// <param name="dest">変換先データ</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <returns>変換した値</returns>
        public static V727.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(V322.Device.UserAuth.Parameter.CAuthUserSetting source, ref V727.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {
            //変換先をnullの場合、変換先のインスタンスを生成
            if (dest == null)
            {
                // Because dest is passed by ref, the caller's variable also receives the new
                // instance.
                dest = new V727.Device.UserAuth.Parameter.CAuthUserSetting();
            }

            // source and its nested FunctionLimit, TotalPrint, BwPrint, ColorPrint, ColorSend and
            // BoxNumberLimit objects are dereferenced without checks, so they must be non-null.
            dest.AuthNo = source.AuthNo;
            dest.UserType = source.UserType;
            dest.Address = source.Address;
            dest.UserName = source.UserName;
            dest.OverWritePassword = source.OverWritePassword;
            dest.Password = source.Password;
            dest.TargetTrackType = source.TargetTrackType;
            dest.TrackID = source.TrackID;
            dest.TrackName = source.TrackName;
            // SynchronizedTrack is derived from the copied track name: a name such as "Sales"
            // gives On, while null or an empty string gives Off.
            if (!String.IsNullOrEmpty(dest.TrackName))
            {
                dest.SynchronizedTrack = "On";
            }
            else
            {
                dest.SynchronizedTrack = "Off";
            }

            //Function
            V727.Device.UserAuth.Parameter.CFunctionLimit wFunctionLimit = dest.FunctionLimit;
            // The Boolean switches are copied as they are; box, manual address input and scan to
            // USB get no string counterpart.
            wFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            wFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            wFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            wFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            wFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            wFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
            wFunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
            wFunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

            // Each of the five functions below follows one rule: disabled gives Off, and enabled
            // gives All when BulkFunctionConvertTrueIsColor is true or BlackOnly when it is false.
            // Example: IsEnableCopy true with the option false gives EnableCopy2 BlackOnly.
            // oAppOption is read only for enabled functions, so with all five disabled it is never
            // touched.
            if (source.FunctionLimit.IsEnablePrint)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    wFunctionLimit.EnablePrint2 = "All";
                }
                else
                {
                    wFunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                wFunctionLimit.EnablePrint2 = "Off";
            }

            if (source.FunctionLimit.IsEnablePrintSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    wFunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    wFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                wFunctionLimit.EnablePrintSend2 = "Off";
            }

            if (source.FunctionLimit.IsEnableScan)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    wFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    wFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                wFunctionLimit.EnableScan2 = "Off";
            }

            if (source.FunctionLimit.IsEnableCopy)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    wFunctionLimit.EnableCopy2 = "All";
                }
                else
                {
                    wFunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                wFunctionLimit.EnableCopy2 = "Off";
            }

            if (source.FunctionLimit.IsEnableFaxSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    wFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    wFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                wFunctionLimit.EnableFaxSend2 = "Off";
            }

            // Nested objects of dest are filled in place, so the setting must already carry
            // TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit instances.
            V727.Device.UserAuth.Parameter.CTotalPrint wTotalPrint = dest.TotalPrint;
            wTotalPrint.Limit = source.TotalPrint.Limit;
            wTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            V727.Device.UserAuth.Parameter.CBwPrint wBwPrint = dest.BwPrint;
            wBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            wBwPrint.IsPrint = source.BwPrint.IsPrint;
            wBwPrint.Limit = source.BwPrint.Limit;

            V727.Device.UserAuth.Parameter.CColorPrint wColorPrint = dest.ColorPrint;
            wColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            wColorPrint.IsPrint = source.ColorPrint.IsPrint;
            wColorPrint.Limit = source.ColorPrint.Limit;

            dest.ColorSend.IsSend = source.ColorSend.IsSend;

            // All four box limit fields are copied one for one.
            V727.Device.UserAuth.Parameter.CUserBoxLimit wUserBoxLimit = dest.BoxNumberLimit;
            wUserBoxLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            wUserBoxLimit.Limit = source.BoxNumberLimit.Limit;
            wUserBoxLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            wUserBoxLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            //設定
            return dest;
        }

        /// <summary>
        /// CBackupTypeCounter 変換メソッド
        /// </summary>
        /// <param name="source">変換対象データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns>変換した値</returns>
        public static V727.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V322.Device.UserAuth.Parameter.CTypeCounter source, ref V727.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            //変換先をnullの場合、変換先のインスタンスを生成
            if (dest == null)
            {
                // Created only when the caller passes null, which each call in ConvertItem does.
                dest = new V727.Device.UserAuth.Parameter.CTypeCounter();
            }

            // Counter type and count are copied unchanged; source must be non-null.
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
            //設定
            return dest;
        }

        /// <summary>
        /// CBackupSizeCounter 変換メソッド
        /// </summary>
        /// <param name="source">変換対象データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns>変換した値</returns>
        public static V727.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V322.Device.UserAuth.Parameter.CSizeCounter source, ref V727.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            //変換先をnullの場合、変換先のインスタンスを生成
            if (dest == null)
            {
                dest = new V727.Device.UserAuth.Parameter.CSizeCounter();
            }

            // Size code and count are copied unchanged; source must be non-null.
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
            //設定
            return dest;
        }
        #endregion
    }
}
