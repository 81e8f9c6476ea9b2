/*
 * Converts user authentication records from V34 to V722. CreateCollection builds a new collection
 * with one converted user per source entry, while MoveCollection writes converted source users
 * over existing destination entries from a start index. Both go through ConvertItem, which fills a
 * new or passed V722 user. It takes the auth user setting from ConvertAuthUserSetting, copies
 * non-biometric auth data, rebuilds the usage counters with ConvertTypeCounter and
 * ConvertSizeCounter, copies the refer level, adds twenty numbered refer groups and maps the edit
 * flag. oAppOption only affects how the function limits become the V722 print, scan, copy and fax
 * modes.
 */
using System;
using System.Linq;
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V34toV722.UserAuth
{
    public class CUser
    {
        /// <summary>
        /// 配列変換処理
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <param name="oAppOption">変換オプション</param>
        /// <returns>変換結果</returns>
        public static DataObjectV722.Device.UserAuth.CUserInfoCollection CreateCollection(
            DataObjectV34.Device.UserAuth.CUserInfoCollection sourceList
            , DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption
            )
        {
            // 戻り値体成部
            DataObjectV722.Device.UserAuth.CUserInfoCollection ret
                = new DataObjectV722.Device.UserAuth.CUserInfoCollection();

            // 配列変換
            foreach (DataObjectV34.Device.UserAuth.CUserInfo elementV34 in sourceList)
            {
                // Each user gets a new V722 object because dest is null; a null source entry adds
                // a null element, since ConvertItem returns null for it.
                ret.Add(ConvertItem(elementV34, null, oAppOption));
            }
            return ret;

        }

        /// <summary>
        /// 配列変換処理
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <param name="destList">変換先</param>
        /// <param name="intStartIndex">取込開始地点</param>
        /// <param name="oAppOption">変換オプション</param>
        /// <returns>移動件数</returns>
        public static int MoveCollection(
            DataObjectV34.Device.UserAuth.CUserInfoCollection sourceList
            , ref DataObjectV722.Device.UserAuth.CUserInfoCollection destList
            , int intStartIndex
            , DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption
            )
        {
            // Holds the destination indexes that may be overwritten and grows one slot at a time;
            // intDestCount is its length and intSourceCount the number of users already written.
            int[] IntArrayDestIndex = null;
            int intDestCount = 0;
            int intSourceCount = 0;
            int Index = 0;

            // destList is never reassigned, so the ref only shares the caller's collection; the
            // users in it are changed in place.
            DataObjectV722.Device.UserAuth.CUserInfoCollection homeList = destList;
            // 上書き・追加が1件以上ある前提でループ
            if (intStartIndex <= homeList.Count - 1)
            {
                // 先に移動先データを取得する
                for (Index = intStartIndex; Index <= homeList.Count - 1; Index++)
                {
                    // EditFlagが追加または破棄かを判定
                    if (homeList[Index].EditFlag ==
                        DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Appended
                        || homeList[Index].EditFlag ==
                        DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Deleted)
                    {

                        // Grows the array by one. For example, with [3, 5] and a match at 8, a new
                        // int[3] receives both old values (Math.Min picks the old length, 2) and 8
                        // in the last slot.
                        int[] tmpArray = IntArrayDestIndex;
                        IntArrayDestIndex = new int[intDestCount + 1];
                        if (tmpArray != null)
                        {
                            System.Array.Copy(tmpArray, IntArrayDestIndex, Math.Min(intDestCount + 1, tmpArray.Length));
                        }
                        IntArrayDestIndex[intDestCount] = Index;
                        intDestCount++;
                    }
                }
                // 1件以上ある場合、データ移動処理
                if (intDestCount > 0)
                {
                    // 移動データだけ取り出して新しいコレクションに変換する
                    foreach (DataObjectV34.Device.UserAuth.CUserInfo element in sourceList)
                    {
                        // Only source users flagged Modified, Deleted or Registered are moved, and
                        // Appended ones are skipped; the nth such user goes to the nth collected
                        // slot, in collection order.
                        if (element.EditFlag == DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                            || element.EditFlag == DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                            || element.EditFlag == DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered)
                        {
                            // Such entries beyond the destination slots collected are not
                            // written.
                            if (intSourceCount >= intDestCount) break;
                            // Worked case: with intStartIndex 2 and destination flags Registered,
                            // Appended, Deleted, Appended at indexes 2 to 5, the slots are 3, 4
                            // and 5. Four qualifying source users fill those three slots, the
                            // fourth stops the loop, and 3 is returned. The existing user object
                            // is passed as dest and rewritten, including its edit flag.
                            ConvertItem(element, homeList[IntArrayDestIndex[intSourceCount]], oAppOption);
                            intSourceCount++;
                        }
                    }
                }
            }
            // Count of source entries written, which is 0 when intStartIndex is past the last
            // destination index.
            return intSourceCount;
        }

        /// <summary>
        /// 要素変換処理
        /// </summary>
        /// <param name="source">対象</param>
        /// <param name="oAppOption">変換オプション</param>
        /// <returns>変換結果</returns>
        public static DataObjectV722.Device.UserAuth.CUserInfo ConvertItem(
            DataObjectV34.Device.UserAuth.CUserInfo source
            , DataObjectV722.Device.UserAuth.CUserInfo dest
            , DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption
            )
        {
            // A null source gives null and nothing is created.
            if (source == null) { return null; }
            if (dest == null)
            {
                // MoveCollection passes an existing user here, so each step below either
                // overwrites a field or replaces or extends a sub-object.
                dest = new DataObjectV722.Device.UserAuth.CUserInfo();
            }

            // 認証設定初期化
            DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting varAuthUserSetting = null;
            // 認証設定取得

            var destWork = dest;

            // varAuthUserSetting is null, so ConvertAuthUserSetting always builds a new auth
            // setting, which replaces the one dest held; when source has none, dest keeps its old
            // setting.
            if (source.AuthUserSetting != null)
            {
                destWork.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref varAuthUserSetting, oAppOption);
            }
            // 認証データ初期化
            if (source.UserAuthData != null)
            {
                // Biometric auth data is not carried over: for that method, the user auth data of
                // dest keeps whatever it held, and a new user keeps its defaults.
                if (source.UserAuthData.DeviceAuthMethod != "BiometricAuth")
                {
                    // Writes into the auth data object dest already holds. Method, number, size,
                    // data and card type copy unchanged, and the card auth data goes into dest's
                    // auth setting.
                    var UserAuthDataWork = dest.UserAuthData;
                    UserAuthDataWork.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    UserAuthDataWork.AuthNo = source.UserAuthData.AuthNo;
                    UserAuthDataWork.AuthDataSize = source.UserAuthData.AuthDataSize;
                    UserAuthDataWork.AuthData = source.UserAuthData.AuthData;
                    UserAuthDataWork.CardType = source.UserAuthData.CardType;
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }

            #region 使用帳票枚数
            // 作業用変数
            // 認証カウンタ項目が存在しない場合は初期化無し
            if (source.AuthCounter != null)
            {
                // 初期化
                destWork.AuthCounter
                    = new DataObjectV722.Device.UserAuth.Parameter.CAuthCounter();

                // When source has counters, a new counter object replaces the old one and every
                // list below is a new collection, so old counters are never merged; when source
                // has none, dest keeps its counters.
                var destWk = destWork.AuthCounter;
                destWk.AuthNo = source.AuthCounter.AuthNo;
                destWk.UserType = source.AuthCounter.UserType;

                int i = 0;
                destWk.TotalCounterList
                        = new DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                {
                    // 作業用変数
                    DataObjectV722.Device.UserAuth.Parameter.CTypeCounter varTotalCounterList = null;
                    // The work variable is reset to null for each entry, so ConvertTypeCounter
                    // creates a new counter every time and none is shared or reused.
                    destWk.TotalCounterList.Add(
                        ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref varTotalCounterList));
                }

                destWk.CopyCounterList
                    = new DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                {
                    // 作業用変数
                    DataObjectV722.Device.UserAuth.Parameter.CTypeCounter varCopyCounterList = null;
                    destWk.CopyCounterList.Add(
                        ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref varCopyCounterList));
                }

                destWk.PrintCounterList
                    = new DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                {
                    // 作業用変数
                    DataObjectV722.Device.UserAuth.Parameter.CTypeCounter varPrintCounterList = null;
                    destWk.PrintCounterList.Add(
                        ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref varPrintCounterList));
                }

                destWk.ScanFaxCounterList
                    = new DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                {
                    // 作業用変数
                    DataObjectV722.Device.UserAuth.Parameter.CTypeCounter varScanFaxCounterList = null;
                    destWk.ScanFaxCounterList.Add(
                        ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref varScanFaxCounterList));
                }

                destWk.TotalSizeCounterList
                    = new DataObjectV722.Device.UserAuth.Parameter.CSizeCounterCollection();
                for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                {
                    // 作業用変数
                    DataObjectV722.Device.UserAuth.Parameter.CSizeCounter varTotalSizeCounterList = null;
                    // Size counters follow the same pattern, through ConvertSizeCounter.
                    destWk.TotalSizeCounterList.Add(
                        ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref varTotalSizeCounterList));
                }
            }
            #endregion

            #region 利用権限設定この中でレベルは設定しておいて参照グループと参照ライセンスだけは再度Unity側へ作り変える
            // 作業用変数
            //権限レベル設定

            var AuthUserSettingWork = destWork.AuthUserSetting;
            // Level settings are written into the nested objects of dest's auth setting and are
            // read straight from source.AuthUserSetting.
            DataObjectV722.Device.UserAuth.Parameter.CUserReferLevelSetting varReferLevelSetting = AuthUserSettingWork.ReferLicence.ReferLevelSetting;

            varReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            varReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
            //参照グループ
            var ReferGroupSettingWork = AuthUserSettingWork.ReferLicence.ReferGroupSetting;

            // Adds twenty groups numbered "1" to "20", with only the number set, after whatever
            // ReferGroupList already holds; no group data is read from source.
            for (int intCnt1 = 1; intCnt1 <= 20; intCnt1++)
            {
                // 作業用変数
                DataObjectV722.Device.UserAuth.Parameter.CUserReferLicenceGroup varReferLicenceGroup
                    = new DataObjectV722.Device.UserAuth.Parameter.CUserReferLicenceGroup();

                varReferLicenceGroup.ReferGroupNo = intCnt1.ToString();

                ReferGroupSettingWork.ReferGroupList.Add(varReferLicenceGroup);
            }
            #endregion

            // 項目設定
            destWork.EditFlag = V34toV722.Common.CCommon.GetEditFlag(source.EditFlag);
            // Unlike the edit flag, which is mapped by name through CCommon.GetEditFlag, the
            // counter-clear flag is copied as is.
            destWork.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// 認証ユーザー設定変換処理
        /// </summary>
        /// <param name="source">対象</param>
        /// <param name="dest">出力用クラス</param>
        /// <param name="oAppOption">変換オプション</param>
        /// <returns>変換結果</returns>
        public static DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(
            DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting source
            , ref DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting dest
            , DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption
            )
        {
            // 多重取り込み対応
            if (dest == null)
            {
                // CUser.ConvertItem always passes null, so on that path a new setting is created
                // here.
                dest = new DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting();
            }

            //まとめ上書き処理

            //設定
            DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting destWk = dest;
            {
                // Identity, password, track and icon fields are copied unchanged.
                destWk.AuthNo = source.AuthNo;
                destWk.UserType = source.UserType;
                destWk.Address = source.Address;
                destWk.UserName = source.UserName;

                destWk.OverWritePassword = source.OverWritePassword;
                destWk.Password = source.Password;

                destWk.TargetTrackType = source.TargetTrackType;
                destWk.TrackID = source.TrackID;

                destWk.TrackName = source.TrackName;

                destWk.IconID = source.IconID;

                // SynchronizedTrack is derived from the track name just copied: a name such as
                // "Sales" gives "On", and a null or empty name gives "Off".
                if(!string.IsNullOrEmpty(destWk.TrackName))
                {
                    destWk.SynchronizedTrack = "On";
                }
                else
                {
                    destWk.SynchronizedTrack = "Off";
                }
                
                // 機能制限をまとめ変換
                DataObjectV722.Device.UserAuth.Parameter.CFunctionLimit destFunctionLimitWk
                    = destWk.FunctionLimit;

                {
                    // The eight booleans copy one to one. Five of them (print, print send, scan,
                    // copy, fax send) also set a text mode: false gives "Off", and true gives
                    // "All" when oAppOption.BulkFunctionConvertTrueIsColor is set and "BlackOnly"
                    // otherwise. oAppOption is therefore read only when one of those five is true.
                    destFunctionLimitWk.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    destFunctionLimitWk.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    destFunctionLimitWk.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    destFunctionLimitWk.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    destFunctionLimitWk.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    destFunctionLimitWk.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    destFunctionLimitWk.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
                    destFunctionLimitWk.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

                    // プリント
                    if (source.FunctionLimit.IsEnablePrint)
                    {
                        // アプリオプションによって処理を変更
                        destFunctionLimitWk.EnablePrint2 = oAppOption.BulkFunctionConvertTrueIsColor ? "All" : "BlackOnly";
                    }
                    else
                    {
                        // Same "Off" value as the other four modes below whenever the matching
                        // flag is false.
                        destFunctionLimitWk.EnablePrint2 = "Off";
                    }

                    // プリント送信
                    if (source.FunctionLimit.IsEnablePrintSend)
                    {
                        // アプリオプションによって処理を変更
                        destFunctionLimitWk.EnablePrintSend2 = oAppOption.BulkFunctionConvertTrueIsColor ? "All" : "BlackOnly";
                    }
                    else
                    {
                        destFunctionLimitWk.EnablePrintSend2 = "Off";
                    }

                    // スキャン
                    if (source.FunctionLimit.IsEnableScan)
                    {
                        // アプリオプションによって処理を変更
                        destFunctionLimitWk.EnableScan2 = oAppOption.BulkFunctionConvertTrueIsColor ? "All" : "BlackOnly";
                    }
                    else
                    {
                        destFunctionLimitWk.EnableScan2 = "Off";
                    }

                    // コピー
                    if (source.FunctionLimit.IsEnableCopy)
                    {
                        // アプリオプションによって処理を変更
                        destFunctionLimitWk.EnableCopy2 = oAppOption.BulkFunctionConvertTrueIsColor ? "All" : "BlackOnly";
                    }
                    else
                    {
                        destFunctionLimitWk.EnableCopy2 = "Off";
                    }

                    // FAX送信
                    if (source.FunctionLimit.IsEnableFaxSend)
                    {
                        // アプリオプションによって処理を変更
                        destFunctionLimitWk.EnableFaxSend2 = oAppOption.BulkFunctionConvertTrueIsColor ? "All" : "BlackOnly";
                    }
                    else
                    {
                        destFunctionLimitWk.EnableFaxSend2 = "Off";
                    }
                }

                {
                    // 総印刷枚数
                    var TotalPrintWork = destWk.TotalPrint;
                    // Page limits copy as they are: total print has a limit and a switch,
                    // black-and-white and color print also have their print flag, and color send
                    // has only its send flag.
                    TotalPrintWork.Limit = source.TotalPrint.Limit;
                    TotalPrintWork.IsLimitOn = source.TotalPrint.IsLimitOn;


                    var BwPrintWork = destWk.BwPrint;
                    BwPrintWork.IsLimitOn = source.BwPrint.IsLimitOn;
                    BwPrintWork.IsPrint = source.BwPrint.IsPrint;
                    BwPrintWork.Limit = source.BwPrint.Limit;


                    var ColorPrintWork = destWk.ColorPrint;
                    ColorPrintWork.IsLimitOn = source.ColorPrint.IsLimitOn;
                    ColorPrintWork.IsPrint = source.ColorPrint.IsPrint;
                    ColorPrintWork.Limit = source.ColorPrint.Limit;

                    //カラー送信
                    var ColorSendWork = destWk.ColorSend;
                    ColorSendWork.IsSend = source.ColorSend.IsSend;
                }
                //　ユーザボックス利用可能数
                DataObjectV722.Device.UserAuth.Parameter.CUserBoxLimit BoxNumberLimitWork = destWk.BoxNumberLimit;
                // Both pairs of box limit fields, IsLimitOn with Limit and LimitOn with
                // LimitValue, are copied separately.
                BoxNumberLimitWork.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                BoxNumberLimitWork.Limit = source.BoxNumberLimit.Limit;
                BoxNumberLimitWork.LimitOn = source.BoxNumberLimit.LimitOn;
                BoxNumberLimitWork.LimitValue = source.BoxNumberLimit.LimitValue;
            }
            // The returned object is the same one left in dest.
            return dest;
        }

        /// <summary>
        /// 帳票印刷枚数要素変換処理
        /// </summary>
        /// <param name="source">変換前</param>
        /// <param name="dest">変換後領域</param>
        /// <returns>変換後</returns>
        public static DataObjectV722.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(
            DataObjectV34.Device.UserAuth.Parameter.CTypeCounter source
            , ref DataObjectV722.Device.UserAuth.Parameter.CTypeCounter dest
            )
        {
            // 多重取り込み対応
            if (dest == null)
            {
                // Callers in ConvertItem pass null, so each call creates a new counter.
                dest = new DataObjectV722.Device.UserAuth.Parameter.CTypeCounter();
            }

            // 帳票印刷枚数
            DataObjectV722.Device.UserAuth.Parameter.CTypeCounter destWork1 = dest;
            // Counter type and count copy unchanged.
            destWork1.CounterType = source.CounterType;
            destWork1.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// 用紙サイズ枚数要素変換処理
        /// </summary>
        /// <param name="source">変換前</param>
        /// <param name="dest">変換後領域</param>
        /// <returns>変換後</returns>
        public static DataObjectV722.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(
            DataObjectV34.Device.UserAuth.Parameter.CSizeCounter source
            , ref DataObjectV722.Device.UserAuth.Parameter.CSizeCounter dest
            )
        {
            // 多重取り込み対応
            if (dest == null)
            {
                // Callers in ConvertItem pass null, so each call creates a new size counter.
                dest = new DataObjectV722.Device.UserAuth.Parameter.CSizeCounter();
            }
            DataObjectV722.Device.UserAuth.Parameter.CSizeCounter destWork2 = dest;
            // Size code and count copy unchanged.
            destWork2.SizeCode = source.SizeCode;
            destWork2.Count = source.Count;
            return dest;
        }
    }
}
