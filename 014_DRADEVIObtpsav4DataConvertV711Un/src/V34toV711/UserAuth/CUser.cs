/*
 * Converts V34 authenticated-user records, with their settings, authentication data and counters,
 * into V711 user objects. CreateCollection builds a new V711 list with one converted entry per
 * source entry. MoveCollection writes source entries over existing V711 entries flagged Appended
 * or Modified, matched by order from a start index. Both paths use ConvertItem, which converts the
 * settings through ConvertAuthUserSetting, copies authentication data except for biometric users,
 * rebuilds the counters and appends twenty refer groups. The CAppOption passed through every call
 * is read only in ConvertAuthUserSetting, where it decides between All and BlackOnly for enabled
 * functions.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V34toV711.Common;
using V34 = DRADEVIO.bt.psa.v4.DataObjectV34;
using V711 = DRADEVIO.bt.psa.v4.DataObjectV711;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V34toV711.UserAuth
{
    /// <summary>
    /// CUserクラス
    /// </summary>
    /// <remarks>
    /// モデルからモデルへの変換：CUser.csを移植
    /// </remarks>
    public class CUser
    {
        /// <summary>
        /// ユーザー情報リストを作成します。
        /// </summary>
        /// <param name="sourceList">ユーザー情報リスト</param>
        /// <returns>作成したユーザー情報リスト</returns>
        public static V711.Device.UserAuth.CUserInfoCollection CreateCollection(CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // Each source user is converted into a new V711 object in source order, with
            // oAppOption passed through unchanged. A null entry gives null from ConvertItem, and
            // that null is passed to Add.
            V711.Device.UserAuth.CUserInfoCollection destList = new V711.Device.UserAuth.CUserInfoCollection();
            foreach (CUserInfo source in sourceList)
            {
                destList.Add(ConvertItem(source, null, oAppOption));
            }

            return destList;
        }
        /// <summary>
        /// ユーザー情報を既存のユーザー情報リストへ変換します。
        /// </summary>
        /// <param name="sourceList">ユーザー情報リスト</param>
        /// <returns>
        /// 処理件数</returns>
        public static int MoveCollection(CUserInfoCollection sourceList, ref V711.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // The slot-collecting and order-matching scheme is the same as for tracks: intIndex
            // holds destList positions flagged Appended or Modified from intStartIndex on, and
            // intConvertCount, the return value, counts the slots overwritten.
            int[] intIndex = null;
            int intCount = 0;
            int intConvertCount = 0;
            // Nothing is converted unless at least one entry remains from intStartIndex, so the
            // method returns 0.
            if (intStartIndex <= destList.Count - 1)
            {
                for (var i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    V711.Device.Common.CEnumDefine.EEditFlag editFlag = destList[i].EditFlag;
                    if (editFlag == V711.Device.Common.CEnumDefine.EEditFlag.Appended || editFlag == V711.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        // The array is rebuilt one element longer per match and the earlier
                        // indices are copied in; for example, Modified entries at 2 and 5 with
                        // start 0 give intIndex 2, 5.
                        int[] tmp = intIndex;
                        intIndex = new int[intCount + 1];
                        if (tmp != null)
                        {
                            System.Array.Copy(tmp, intIndex, System.Math.Min(intCount + 1, tmp.Length));
                        }
                        intIndex[intCount] = i;
                        intCount++;
                    }
                }

                if (intCount > 0)
                {
                    foreach (CUserInfo source in sourceList)
                    {
                        CEnumDefine.EEditFlag editFlag = source.EditFlag;
                        // The k-th source user flagged None, NEW, UPDATE or REFER overwrites the
                        // k-th collected slot; qualifying sources beyond the slots are not written.
                        if (editFlag == CEnumDefine.EEditFlag.Registered || editFlag == CEnumDefine.EEditFlag.Appended || editFlag == CEnumDefine.EEditFlag.Modified || editFlag == CEnumDefine.EEditFlag.Registered)
                        {
                            if (intConvertCount >= intCount)
                            {
                                break;
                            }
                            // The V711 user already at that slot is updated in place. Because
                            // ConvertItem appends twenty refer groups to that object's list, a
                            // slot that already held groups ends up with the old ones followed by
                            // twenty more.
                            ConvertItem(source, destList[intIndex[intConvertCount]], oAppOption);
                            intConvertCount++;
                        }
                    }
                }
            }
            return intConvertCount;
        }

        /// <summary>
        /// ユーザー情報を変換します。
        /// </summary>
        /// <param name="source">変換元のユーザー情報</param>
        /// <param name="dest">変換先のユーザー情報</param>
        /// <returns>変換したユーザー情報。変換元がnullの場合はnullを返します。</returns>
        public static V711.Device.UserAuth.CUserInfo ConvertItem(CUserInfo source, V711.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {
            // A null source yields null and leaves dest untouched. A null dest gets a new V711
            // user; otherwise the given one is updated and returned.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new V711.Device.UserAuth.CUserInfo();
            }
            // oAuthUserSetting is null, so a new CAuthUserSetting is built and replaces
            // dest.AuthUserSetting. When source has no setting, dest keeps its own.
            V711.Device.UserAuth.Parameter.CAuthUserSetting oAuthUserSetting = null;
            if (source.AuthUserSetting != null)
            {
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref oAuthUserSetting, oAppOption);
            }

            if (source.UserAuthData != null)
            {
                // The data is written into the UserAuthData object dest already holds. For the
                // BiometricAuth method none of these five fields, nor the card data, is copied, so
                // dest keeps what it had.
                V711.Device.UserAuth.Parameter.CUserAuthData UserAuthData = dest.UserAuthData;
                //V6.10 生体認証対応 WebAPI変換制御
                if (source.UserAuthData.DeviceAuthMethod != "BiometricAuth") // WebAPI change process 
                {
                    UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                    UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    UserAuthData.AuthData = source.UserAuthData.AuthData;
                    UserAuthData.CardType = source.UserAuthData.CardType;
                    // The card data is read from source.AuthUserSetting and written to
                    // dest.AuthUserSetting, so both must be present whenever source carries
                    // authentication data.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }

            // Without a source counter, dest.AuthCounter is left as it was. Otherwise a new
            // counter and five new lists replace it, so earlier entries on dest do not remain.
            if (source.AuthCounter != null)
            {
                dest.AuthCounter = new V711.Device.UserAuth.Parameter.CAuthCounter();
                dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                dest.AuthCounter.UserType = source.AuthCounter.UserType;
                int i = 0;

                dest.AuthCounter.TotalCounterList = new V711.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                {
                    // copySource starts as null on each pass, so every converted entry is a new
                    // V711 object added in source order.
                    V711.Device.UserAuth.Parameter.CTypeCounter copySource = null;
                    dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref copySource));
                }
                dest.AuthCounter.CopyCounterList = new V711.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                {
                    V711.Device.UserAuth.Parameter.CTypeCounter copySource = null;
                    dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref copySource));
                }
                dest.AuthCounter.PrintCounterList = new V711.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                {
                    V711.Device.UserAuth.Parameter.CTypeCounter copySource = null;
                    dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref copySource));
                }
                dest.AuthCounter.ScanFaxCounterList = new V711.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                {
                    V711.Device.UserAuth.Parameter.CTypeCounter copySource = null;
                    dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref copySource));
                }
                dest.AuthCounter.TotalSizeCounterList = new V711.Device.UserAuth.Parameter.CSizeCounterCollection();
                for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                {
                    V711.Device.UserAuth.Parameter.CSizeCounter copySource = null;
                    dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref copySource));
                }
            }


            // Both source.AuthUserSetting and dest.AuthUserSetting, with their ReferLicence, are
            // dereferenced here without checks, so every user converted must have them.
            V711.Device.UserAuth.Parameter.CUserReferLevelSetting oUserReferLevel = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            oUserReferLevel.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            oUserReferLevel.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            V711.Device.UserAuth.Parameter.CUserReferGroupSetting oUserReferGroup = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;

            // Twenty groups numbered "1" to "20" are appended, carrying only their number and no
            // data from source. The list is not cleared first, so these follow any groups it
            // already holds.
            for (int intIndex = 1; intIndex <= 20; intIndex++)
            {
                V711.Device.UserAuth.Parameter.CUserReferLicenceGroup oGroup = new V711.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                oGroup.ReferGroupNo = intIndex.ToString();

                oUserReferGroup.ReferGroupList.Add(oGroup);
            }
            // The edit flag goes through CCommon.GetEditFlag because the V34 and V711 enum types
            // differ. Both assignments run on every non-null source.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
       }
        /// <summary>
        /// ユーザー認証設定情報を変換します。
        /// </summary>
        /// <param name="source">変換元のユーザー認証設定情報</param>
        /// <param name="dest">変換先のユーザー認証設定情報</param>
        /// <returns>変換したユーザー認証設定情報</returns>
        public static V711.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(V34.Device.UserAuth.Parameter.CAuthUserSetting source, ref V711.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {

            // A given dest is filled in place and returned. All source sub-objects are read
            // without checks and must exist.
            if (dest == null)
            {
                dest = new V711.Device.UserAuth.Parameter.CAuthUserSetting();
            }
            V711.Device.UserAuth.Parameter.CAuthUserSetting oOut = dest;

            oOut.AuthNo = source.AuthNo;
            oOut.UserType = source.UserType;
            oOut.Address = source.Address;
            oOut.UserName = source.UserName;
            oOut.OverWritePassword = source.OverWritePassword;
            oOut.Password = source.Password;
            oOut.TargetTrackType = source.TargetTrackType;
            oOut.TrackID = source.TrackID;
            oOut.TrackName = source.TrackName;
            oOut.IconID = source.IconID;
            //SynchronizedTrack
            if (!string.IsNullOrEmpty(oOut.TrackName))
            {
                oOut.SynchronizedTrack = "On";
            }
            else
            {
                oOut.SynchronizedTrack = "Off";
            }

            //機能制限設定
            V711.Device.UserAuth.Parameter.CFunctionLimit oFnLimit = oOut.FunctionLimit;

            //プリント有効/無効
            oFnLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;

            //スキャン有効/無効
            oFnLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;

            //プリント送信実行有効/無効
            oFnLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;

            //コピー有効/無効
            oFnLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;

            //FAX送信実行機能有効/無効
            oFnLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;

            //ボックス機能有効/無効
            oFnLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;

            //アドレス帳手動入力実行機能の有効/無効
            oFnLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;

            //USBスキャン有効/無効
            oFnLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

            //新機能設定（白黒カラー設定）  
            if (source.FunctionLimit.IsEnablePrint)
            {
                // Print, print send, scan, copy and fax send each follow one rule. A disabled V34
                // function gives Off, and an enabled one gives All when
                // oAppOption.BulkFunctionConvertTrueIsColor is true and BlackOnly otherwise. For
                // example, IsEnableCopy true with the option false gives EnableCopy2 BlackOnly.
                // oAppOption is read only when a function is enabled, and box, manual address
                // input and USB scan keep only their booleans.
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oFnLimit.EnablePrint2 = "All";
                }
                else
                {
                    oFnLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                oFnLimit.EnablePrint2 = "Off";
            }

            if (source.FunctionLimit.IsEnablePrintSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oFnLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    oFnLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                oFnLimit.EnablePrintSend2 = "Off";
            }

            if (source.FunctionLimit.IsEnableScan)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oFnLimit.EnableScan2 = "All";
                }
                else
                {
                    oFnLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                oFnLimit.EnableScan2 = "Off";
            }

            if (source.FunctionLimit.IsEnableCopy)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oFnLimit.EnableCopy2 = "All";
                }
                else
                {
                    oFnLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                oFnLimit.EnableCopy2 = "Off";
            }

            if (source.FunctionLimit.IsEnableFaxSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oFnLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    oFnLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                oFnLimit.EnableFaxSend2 = "Off";
            }

            //合計出力
            V711.Device.UserAuth.Parameter.CTotalPrint oTotalPrint = oOut.TotalPrint;
            // Limits, colour send and box limits are copied field by field into the sub-objects
            // dest already holds; none is created here.
            oTotalPrint.Limit = source.TotalPrint.Limit;
            oTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            //白黒出力
            V711.Device.UserAuth.Parameter.CBwPrint oBwPrint = oOut.BwPrint;
            oBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            oBwPrint.IsPrint = source.BwPrint.IsPrint;
            oBwPrint.Limit = source.BwPrint.Limit;

            //カラー出力
            V711.Device.UserAuth.Parameter.CColorPrint oColorPrint = oOut.ColorPrint;
            oColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            oColorPrint.IsPrint = source.ColorPrint.IsPrint;
            oColorPrint.Limit = source.ColorPrint.Limit;

            //転送設定
            oOut.ColorSend.IsSend = source.ColorSend.IsSend;

            //登録文書枚数制限
            V711.Device.UserAuth.Parameter.CUserBoxLimit oBoxLimit = oOut.BoxNumberLimit;
            oBoxLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            oBoxLimit.Limit = source.BoxNumberLimit.Limit;
            oBoxLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            oBoxLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        /// <summary>
        /// Copies counter type and count into dest, creating it when null, and returns that object.
        /// ConvertItem passes a null ref every time, so each entry it adds is new.
        /// </summary>
        public static V711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V34.Device.UserAuth.Parameter.CTypeCounter source, ref V711.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new V711.Device.UserAuth.Parameter.CTypeCounter();
            }
            V711.Device.UserAuth.Parameter.CTypeCounter oOut = dest;
            oOut.CounterType = source.CounterType;
            oOut.Count = source.Count;
            return dest;
        }
        /// <summary>
        /// Follows the same scheme for size counters, copying the size code and count into dest,
        /// which is created when null.
        /// </summary>
        public static V711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V34.Device.UserAuth.Parameter.CSizeCounter source, ref V711.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new V711.Device.UserAuth.Parameter.CSizeCounter();
            }
            V711.Device.UserAuth.Parameter.CSizeCounter oOut = dest;
            oOut.SizeCode = source.SizeCode;
            oOut.Count = source.Count;
            return dest;
        }
    }
}
