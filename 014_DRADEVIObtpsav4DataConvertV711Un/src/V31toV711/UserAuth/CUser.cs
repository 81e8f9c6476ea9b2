/*
 * Converts user authentication data from the 3.1 object model to the 7.11 one. CreateCollection
 * builds a fresh 7.11 list with one ConvertItem call per source user, while MoveCollection writes
 * source users into existing 7.11 entries whose edit flag marks them editable. ConvertItem copies
 * the user settings through ConvertAuthUserSetting, the authentication data, and the usage
 * counters through ConvertTypeCounter and ConvertSizeCounter. It then maps the edit flag with the
 * shared CCommon helper. The application option decides whether an allowed function becomes colour
 * or black only in the 7.11 settings.
 */
using System;
using BaseV71j = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CCommonTimeAccessValue;
using BaseV71t = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;
using BaseV71s = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
using BaseV71b = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
using BaseV31a = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth;
using BaseV31b = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter;
using BaseV31t = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine;
using DCV31toV71Common = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.UserAuth
{
    /// <summary>
    /// ユーザー認証設定　ユーザーデータ
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// コレクションクラス作成
        /// </summary>
        /// <param name="sourceList">元コレクション</param>
        /// <returns>変換後コレクション</returns>
        public static BaseV71s.CUserInfoCollection CreateCollection(BaseV31a.CUserInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Each source user is converted into a new CUserInfo, since dest is passed as null.
            // The result keeps source order, and a null source entry reaches Add as null because
            // ConvertItem returns null for it.
            BaseV71s.CUserInfoCollection destList = new BaseV71s.CUserInfoCollection();

            foreach (BaseV31a.CUserInfo userinfo in sourceList)
            {
                destList.Add(ConvertItem(userinfo, null,oAppOption));
            }

            return destList;
        }

        /// <summary>
        /// コレクションの移動
        /// </summary>
        /// <param name="sourceList">移動元</param>
        /// <param name="destList">移動先</param>
        public static int MoveCollection(
            BaseV31a.CUserInfoCollection sourceList, ref BaseV71s.CUserInfoCollection destList,
            int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // intIndex collects the positions of editable 7.11 entries, and intEditCount is its
            // length. intConvCount counts how many source users have been written so far.
            int[] intIndex = null;
            int intEditCount = 0;
            int intConvCount = 0;
            int intLoop;

            // destList is never reassigned; every change is made in place on entries of the
            // collection the caller passed.
            BaseV71s.CUserInfoCollection oV71UserInfoList = destList;

            // Nothing is converted and 0 is returned when intStartIndex is past the last
            // index.
            if (intStartIndex <= oV71UserInfoList.Count - 1)
            {
                //編集可能なIndexを検索
                for (intLoop = intStartIndex; intLoop <= oV71UserInfoList.Count - 1; intLoop++)
                {
                    // Only Appended or Modified entries at or after intStartIndex count as free
                    // slots, and entries with other flags are skipped. For example, flags
                    // Registered, Appended, Modified, Appended with intStartIndex 1 give slots 1,
                    // 2 and 3.
                    BaseV71t.EEditFlag enumEditFlag = oV71UserInfoList[intLoop].EditFlag;

                    if (enumEditFlag == BaseV71t.EEditFlag.Appended || enumEditFlag == BaseV71t.EEditFlag.Modified)
                    {
                        // The array grows by one per hit. A new array one longer is made and the
                        // old positions are copied in; the Math.Min bound always equals the old
                        // length. The new position is then stored at the end.
                        Int32[] IntIndexTemp = intIndex;
                        intIndex = new int[intEditCount + 1];
                        if (IntIndexTemp != null)
                        {
                            Array.Copy(IntIndexTemp, intIndex, Math.Min(intEditCount + 1, IntIndexTemp.Length));
                        }
                        intIndex[intEditCount] = intLoop;
                        intEditCount = intEditCount + 1;
                    }
                }

                if (intEditCount > 0)
                {
                    // Source entries are paired in order with the editable slots, so the third
                    // Original, Overwrite or Rewrite source fills the third editable slot. Once
                    // every editable slot is used, the remaining source entries are not written.
                    foreach (BaseV31a.CUserInfo oUserInfo in sourceList)
                    {
                        // Only source users flagged Registered or Modified are written; Appended
                        // source users are passed over and do not use a slot.
                        BaseV31t.EEditFlag enumEiteFlag = oUserInfo.EditFlag;

                        //ORIGINAL・OVERWRITE・REWRITEの場合のみ
                        if (enumEiteFlag == BaseV31t.EEditFlag.Registered || enumEiteFlag == BaseV31t.EEditFlag.Modified
                            || enumEiteFlag == BaseV31t.EEditFlag.Registered)
                        {
                            //ユーザー情報コレクションを変換
                            if (intConvCount >= intEditCount) break;
                            // ConvertItem fills the existing 7.11 entry in place, so its return
                            // value is not needed. In the example above, with five Registered
                            // source users, the first three fill slots 1, 2 and 3, and the method
                            // returns 3.
                            ConvertItem(oUserInfo, oV71UserInfoList[intIndex[intConvCount]], oAppOption);

                            intConvCount = intConvCount + 1;
                        }
                    }
                }
            }

            // Returns 0 when no slot was editable or the start index is past the last index.
            return intConvCount;
        }

        /// <summary>
        /// データの変換
        /// </summary>
        /// <param name="source">元データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns>変換後データ</returns>
        public static BaseV71s.CUserInfo ConvertItem(BaseV31a.CUserInfo source, BaseV71s.CUserInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // A null source gives null and leaves dest untouched.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new BaseV71s.CUserInfo();
            }

            // The ref target starts as null, so ConvertAuthUserSetting always builds a new
            // CAuthUserSetting, which replaces whatever dest held. A null source setting leaves
            // dest's existing one in place.
            BaseV71b.CAuthUserSetting oAuthUserSetting = null;

            //ユーザー認証設定 ユーザー設定
            if (source.AuthUserSetting != null)
            {
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref oAuthUserSetting, oAppOption);
            }

            //ユーザー認証設定　ユーザー認証情報
            if (source.UserAuthData != null)
            {
                // Authentication data is written into the object dest already holds. When the
                // method is "BiometricAuth", nothing from UserAuthData and no card data is copied,
                // so dest keeps its earlier values for them.
                BaseV71b.CUserAuthData authUserData = dest.UserAuthData;
                // ﾊﾞｲｵﾒﾄﾘｸｽ情報インポート不可対応
                if (source.UserAuthData.DeviceAuthMethod != "BiometricAuth")
                {
                    authUserData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    authUserData.AuthNo = source.UserAuthData.AuthNo;
                    authUserData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    authUserData.AuthData = source.UserAuthData.AuthData;
                    authUserData.CardType = source.UserAuthData.CardType;
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }
            //ユーザー認証設定　カウント情報
            if (source.AuthCounter != null)
            {
                // The counter object and each of its five lists are created anew, so counters
                // already on dest are replaced, not merged. Each source counter becomes a new 7.11
                // counter at the same position, so 3 copy counters give a CopyCounterList of 3.
                dest.AuthCounter = new BaseV71b.CAuthCounter();
                BaseV71b.CAuthCounter oAuthCounter = dest.AuthCounter;

                oAuthCounter.AuthNo = source.AuthCounter.AuthNo;
                oAuthCounter.UserType = source.AuthCounter.UserType;
                int intCounter = 0;

                oAuthCounter.TotalCounterList = new BaseV71b.CTypeCounterCollection();
                for (intCounter = 0; intCounter <= source.AuthCounter.TotalCounterList.Count - 1; intCounter++)
                {
                    // Resetting the ref target to null on each pass makes ConvertTypeCounter
                    // create a separate object per entry instead of overwriting one shared
                    // instance.
                    BaseV71b.CTypeCounter oTypeCounter = null;
                    oAuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intCounter], ref oTypeCounter));
                }

                oAuthCounter.CopyCounterList = new BaseV71b.CTypeCounterCollection();
                for (intCounter = 0; intCounter <= source.AuthCounter.CopyCounterList.Count - 1; intCounter++)
                {
                    BaseV71b.CTypeCounter oTypeCounter = null;
                    oAuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intCounter], ref oTypeCounter));
                }

                oAuthCounter.PrintCounterList = new BaseV71b.CTypeCounterCollection();
                for (intCounter = 0; intCounter <= source.AuthCounter.PrintCounterList.Count - 1; intCounter++)
                {
                    BaseV71b.CTypeCounter oTypeCounter = null;
                    oAuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intCounter], ref oTypeCounter));
                }

                oAuthCounter.ScanFaxCounterList = new BaseV71b.CTypeCounterCollection();
                for (intCounter = 0; intCounter <= source.AuthCounter.ScanFaxCounterList.Count - 1; intCounter++)
                {
                    BaseV71b.CTypeCounter oTypeCounter = null;
                    oAuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intCounter], ref oTypeCounter));
                }

                oAuthCounter.TotalSizeCounterList = new BaseV71b.CSizeCounterCollection();
                for (intCounter = 0; intCounter <= source.AuthCounter.TotalSizeCounterList.Count - 1; intCounter++)
                {
                    // As with the type counters, the null ref target gives a new CSizeCounter for
                    // each entry.
                    BaseV71b.CSizeCounter oSizeCounter = null;
                    oAuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intCounter], ref oSizeCounter));
                }
            }

            //ユーザー認証設定　使用制限　参照権限設定
            //ユーザー認証応設定　参照権限設定
            //参照権限(レベル)設定を設定
            BaseV71b.CUserReferLevelSetting referLevelSetting = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            // Reference level settings are read from source.AuthUserSetting and written into
            // dest's existing ReferLicence, so both must be present at this point.
            referLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            referLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            //参照権限(グループ)
            BaseV71b.CUserReferGroupSetting referGroupSetting = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Twenty groups numbered "1" to "20" are added without clearing the list first, and
            // nothing about groups is copied from source. With a reused dest, the list grows by
            // another 20 on each call.
            for (int intNo = 1; intNo <= 20; intNo++)
            {
                BaseV71b.CUserReferLicenceGroup oReferGroup = new BaseV71b.CUserReferLicenceGroup();
                oReferGroup.ReferGroupNo = intNo.ToString();

                referGroupSetting.ReferGroupList.Add(oReferGroup);
            }

            //編集フラグ変換
            dest.EditFlag = DCV31toV71Common.GetEditFlag(source.EditFlag);

            // This is the last step. When the caller passed a non-null dest, the object returned
            // is that same object, filled in place.
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// AuthUserSetting(ユーザー設定)の変換
        /// </summary>
        /// <param name="source">元データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns>変換後データ</returns>
        public static BaseV71b.CAuthUserSetting ConvertAuthUserSetting(BaseV31b.CAuthUserSetting source, ref BaseV71b.CAuthUserSetting dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            if (dest == null)
            {
                // dest is null on every call from ConvertItem, so a new setting object is built
                // here each time.
                dest = new BaseV71b.CAuthUserSetting();
            }

            //ユーザー認証設定　ユーザー設定
            BaseV71b.CAuthUserSetting oAuthUserSetting = dest;
            // Identity, password and track fields are copied as they are; the password travels in
            // the form the 3.1 object holds it.
            oAuthUserSetting.AuthNo = source.AuthNo;
            oAuthUserSetting.UserType = source.UserType;

            oAuthUserSetting.Address = source.Address;
            oAuthUserSetting.UserName = source.UserName;

            oAuthUserSetting.OverWritePassword = source.OverWritePassword;
            oAuthUserSetting.Password = source.Password;

            oAuthUserSetting.TargetTrackType = source.TargetTrackType;
            oAuthUserSetting.TrackID = source.TrackID;
            oAuthUserSetting.TrackName = source.TrackName;

            // SynchronizedTrack is derived, not copied: a non-empty TrackName gives "On", while
            // null or "" gives "Off".
            if (!string.IsNullOrEmpty(oAuthUserSetting.TrackName))
            {
                oAuthUserSetting.SynchronizedTrack = "On";
            }
            else
            {
                oAuthUserSetting.SynchronizedTrack = "Off";
            }

            //ユーザー設定　使用制限
            BaseV71b.CFunctionLimit oFunctionLimit = oAuthUserSetting.FunctionLimit;
            // IsEnableBox is copied here but, unlike the other five flags, gets no string
            // counterpart below.
            oFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            oFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            oFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            oFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            oFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            oFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;

            // Each allowed function becomes "All" when BulkFunctionConvertTrueIsColor is true and
            // "BlackOnly" otherwise, and a disallowed one becomes "Off". For example, IsEnableCopy
            // true with the option false gives EnableCopy2 "BlackOnly". oAppOption is read only
            // when at least one of these five flags is true.
            if (source.FunctionLimit.IsEnablePrint)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    oFunctionLimit.EnablePrint2 = "All";
                }
                else
                {
                    oFunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                oFunctionLimit.EnablePrint2 = "Off";
            }
            if (source.FunctionLimit.IsEnablePrintSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    oFunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    oFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                oFunctionLimit.EnablePrintSend2 = "Off";
            }
            if (source.FunctionLimit.IsEnableScan)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    oFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    oFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                oFunctionLimit.EnableScan2 = "Off";
            }
            if (source.FunctionLimit.IsEnableCopy)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    oFunctionLimit.EnableCopy2 = "All";
                }
                else
                {
                    oFunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                oFunctionLimit.EnableCopy2 = "Off";
            }

            if (source.FunctionLimit.IsEnableFaxSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    oFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    oFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                oFunctionLimit.EnableFaxSend2 = "Off";
            }


            //ユーザー設定　使用制限　総印刷枚数制限
            BaseV71b.CTotalPrint oTotalPrint = oAuthUserSetting.TotalPrint;
            // The print limits, colour send flag and box limits below are written into sub-objects
            // dest already holds, so its constructor must have created them. Values are copied
            // without range checks.
            oTotalPrint.Limit = source.TotalPrint.Limit;
            oTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            //ユーザー設定　使用制限　白黒制限
            BaseV71b.CBwPrint oBwPrint = oAuthUserSetting.BwPrint;
            oBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            oBwPrint.IsPrint = source.BwPrint.IsPrint;
            oBwPrint.Limit = source.BwPrint.Limit;


            //ユーザー設定　使用制限　カラー制限
            BaseV71b.CColorPrint oColorPrint = oAuthUserSetting.ColorPrint;
            oColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            oColorPrint.IsPrint = source.ColorPrint.IsPrint;
            oColorPrint.Limit = source.ColorPrint.Limit;

            //ユーザー設定　使用制限　カラー送信
            oAuthUserSetting.ColorSend.IsSend = source.ColorSend.IsSend;

            //ユーザー設定　使用制限　ボックス数制限
            BaseV71b.CUserBoxLimit oBoxNumberLimit = oAuthUserSetting.BoxNumberLimit;
            oBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            oBoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            oBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            oBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        /// <summary>
        /// TypeCounterの変換
        /// </summary>
        /// <param name="source">元データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns>変換後データ</returns>
        public static BaseV71b.CTypeCounter ConvertTypeCounter(BaseV31b.CTypeCounter source, ref BaseV71b.CTypeCounter dest)
        {
            // The ref lets a caller reuse a counter. ConvertItem always passes null, so a new one
            // is made for each entry.
            if (dest == null)
            {
                dest = new BaseV71b.CTypeCounter();
            }

            BaseV71b.CTypeCounter oCounter = dest;
            oCounter.CounterType = source.CounterType;
            oCounter.Count = source.Count;

            return dest;

        }

        /// <summary>
        /// SizeCounterの変換
        /// </summary>
        /// <param name="source">元データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns>変換後データ</returns>
        public static BaseV71b.CSizeCounter ConvertSizeCounter(BaseV31b.CSizeCounter source, ref BaseV71b.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new BaseV71b.CSizeCounter();
            }

            BaseV71b.CSizeCounter oCounter = dest;
            // SizeCode and Count are copied as they are, with no mapping between the two models'
            // size codes.
            oCounter.SizeCode = source.SizeCode;
            oCounter.Count = source.Count;

            return dest;

        }

    }

}
