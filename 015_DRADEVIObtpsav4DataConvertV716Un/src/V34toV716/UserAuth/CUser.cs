/*
 * Converts user authentication records from V34 to V7.16. CreateCollection builds a new collection
 * with one fresh user per source user. MoveCollection instead writes source users over existing
 * destination entries chosen by edit flag. Both go through ConvertItem, which copies the auth
 * settings through ConvertAuthUserSetting and the auth data, and rebuilds the counters through
 * ConvertTypeCounter and ConvertSizeCounter. It also sets the reference level, appends twenty
 * reference groups and maps the edit flag through CCommon.GetEditFlag. The
 * BulkFunctionConvertTrueIsColor option decides whether each enabled function becomes "All" or
 * "BlackOnly".
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth;
using Parameter = DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter;
using V34Parameter = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V34toV716.UserAuth
{
    /// <summary>
    /// DataConvertV34toV716
    /// 
    /// ユーザー情報（ユーザー認証）をV34からV7.16へ変換
    /// </summary>
    public class CUser
    {
        #region ユーザー情報独自定義変換Static関数群

        /// <summary>
        /// V34のユーザー情報の回収リストをV7.16の回収リストへ変換
        /// </summary>
        /// <param name="sourceList">変換元V34の回収情報リスト</param>
        /// <returns>変換後V7.16回収情報リスト</returns>
        public static CUserInfoCollection CreateCollection(
            DataObjectV34.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // The result follows the source order. A null source entry gives null from
            // ConvertItem, and that null is passed to Add.
            CUserInfoCollection destList = new CUserInfoCollection();
            foreach (DataObjectV34.Device.UserAuth.CUserInfo sourceItem in sourceList)
            {
                // 編集項目のV7.16化
                CUserInfo userInfo = ConvertItem(sourceItem, null, oAppOption);

                // コレクションに追加
                destList.Add(userInfo);
            }

            return destList;
        }

        /// <summary>
        /// V34のユーザー情報の回収リストをV7.16の回収リストへ移行（コレクション単位の回収情報の更新処理で使用）
        /// </summary>
        /// <param name="sourceList">変換元V34の回収情報リスト</param>
        /// <returns>移行件数</returns>
        public static int MoveCollection(
            DataObjectV34.Device.UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            //更新対象のデータを選定
            int[] updateTargetIndex = null;
            // Counts the target indexes collected so far; it also gives the size for the next
            // Array.Resize, which turns the initial null array into a one-element array on the
            // first match.
            int updateTargetNumber = 0;
            int convertCount = 0;
            // Nothing is done and 0 is returned when intStartIndex is past the last index.
            if (intStartIndex <= destList.Count - 1)
            {
                // Collects, from intStartIndex to the end, the indexes of destination entries
                // flagged Modified or Registered; entries with other flags are skipped. Example:
                // flags [Registered, Appended, Modified, Deleted] with start 0 give targets [0,
                // 2].
                for (int destIndex = intStartIndex; destIndex <= destList.Count - 1; destIndex++)
                {
                    switch (destList[destIndex].EditFlag)
                    {
                        case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Modified:     //更新
                        case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Registered:    //実行
                            //更新対象のインデックスを配列に設定
                            System.Array.Resize<int>(ref updateTargetIndex, updateTargetNumber + 1);
                            updateTargetIndex[updateTargetNumber] = destIndex;
                            updateTargetNumber += 1;
                            break;
                    }
                }

                //比較元データテーブルから比較先データテーブルを再作成（編集項目以外も再作成する）
                if (updateTargetNumber > 0)
                {
                    //更新対象のデータを順番に比較先データテーブルへ移行
                    foreach (DataObjectV34.Device.UserAuth.CUserInfo sourceItem in sourceList)
                    {
                        //取得結果の編集項目を再作成
                        switch (sourceItem.EditFlag)
                        {
                            // Only source items flagged New, Reference or Delete are consumed, and
                            // each is written over the next target in order. Such source items
                            // beyond the targets are not written.
                            case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended:           //新規追加
                            case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered:     //参照
                            case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted:        //削除
                                // Once every target has been used, later matching source items are
                                // skipped, but the loop still runs to the end. Example: targets
                                // [0, 2] and source flags [Appended, Modified, Registered,
                                // Deleted] write source 0 to entry 0, skip source 1, write source
                                // 2 to entry 2, then skip source 3; the result is 2.
                                if (convertCount >= updateTargetNumber) break;
                                // ConvertItem changes the destination entry in place, so its
                                // return value is not needed here.
                                ConvertItem(sourceItem, destList[updateTargetIndex[convertCount]], oAppOption);
                                convertCount += 1;
                                break;
                        }
                    }
                }
            }

            // Returns the number of destination entries overwritten, between 0 and the number of
            // targets.
            return convertCount;
        }

        /// <summary>
        /// V34のユーザー情報の項目をV7.16の回収情報の項目へ変換
        /// </summary>
        /// <param name="source">変換元V34のユーザー情報</param>
        /// <param name="dest">変換先V7.16のユーザー情報</param>
        /// <returns>変換後V7.16ユーザー情報</returns>
        public static CUserInfo ConvertItem(
            DataObjectV34.Device.UserAuth.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
        {
            //変換元よりnull
            if (source == null)
            {
                // A null source leaves any given destination untouched.
                return null;
            }

            //dest指定なし
            if (dest == null)
            {
                //変換先ユーザーインスタンス生成
                dest = new CUserInfo();
            }

            //ユーザー認証設定（常に新規インスタンスへ変換）
            Parameter.CAuthUserSetting authUserSetting = null;
            // The local is null, so ConvertAuthUserSetting always creates a new setting, and it
            // replaces the destination's setting. When the source has no setting, the destination
            // keeps the one it already has.
            if (source.AuthUserSetting != null)
            {
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref authUserSetting, oAppOption);
            }

            //ユーザー認証データ
            if (source.UserAuthData != null)
            {
                //生体認証データは移行しない
                if (source.UserAuthData.DeviceAuthMethod != "BiometricAuth")
                {
                    // Written into the destination's existing UserAuthData object. The method
                    // check is an exact, case-sensitive string match, so only the value
                    // "BiometricAuth" is held back.
                    dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                    dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                    dest.UserAuthData.CardType = source.UserAuthData.CardType;
                    // Card auth data is copied only here, because ConvertAuthUserSetting does not
                    // copy it. It therefore follows the same biometric check as the other auth
                    // data.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }

            //認証カウンター
            if (source.AuthCounter != null)
            {
                // A new counter object replaces any existing one, and each list is rebuilt in
                // source order. When the source has no counter, the destination keeps whatever it
                // had.
                dest.AuthCounter = new Parameter.CAuthCounter();

                //認証No
                dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;

                //ユーザー種類
                dest.AuthCounter.UserType = source.AuthCounter.UserType;

                //カウンターリスト
                dest.AuthCounter.TotalCounterList = new Parameter.CTypeCounterCollection();
                // The item is reset to null on each pass, so ConvertTypeCounter creates a separate
                // object per entry. Declaring it outside the loop would make every later entry
                // overwrite and share the first object.
                for (int wk1 = 0; wk1 <= source.AuthCounter.TotalCounterList.Count - 1; wk1++)
                {
                    Parameter.CTypeCounter item = null;
                    dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[wk1], ref item));
                }
                dest.AuthCounter.CopyCounterList = new Parameter.CTypeCounterCollection();
                for (int wk1 = 0; wk1 <= source.AuthCounter.CopyCounterList.Count - 1; wk1++)
                {
                    Parameter.CTypeCounter item = null;
                    dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[wk1], ref item));
                }
                dest.AuthCounter.PrintCounterList = new Parameter.CTypeCounterCollection();
                for (int wk1 = 0; wk1 <= source.AuthCounter.PrintCounterList.Count - 1; wk1++)
                {
                    Parameter.CTypeCounter item = null;
                    dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[wk1], ref item));
                }
                dest.AuthCounter.ScanFaxCounterList = new Parameter.CTypeCounterCollection();
                for (int wk1 = 0; wk1 <= source.AuthCounter.ScanFaxCounterList.Count - 1; wk1++)
                {
                    Parameter.CTypeCounter item = null;
                    dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[wk1], ref item));
                }
                dest.AuthCounter.TotalSizeCounterList = new Parameter.CSizeCounterCollection();
                for (int wk1 = 0; wk1 <= source.AuthCounter.TotalSizeCounterList.Count - 1; wk1++)
                {
                    Parameter.CSizeCounter item = null;
                    dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[wk1], ref item));
                }
            }

            // 参照レベル設定の設定
            Parameter.CUserReferLevelSetting destUserReferLevelSetting
                = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            // The reference level is copied into the ReferLevelSetting object that already belongs
            // to the destination's auth setting.
            destUserReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            destUserReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
            
            // 参照グループのリスト初期化
            Parameter.CUserReferGroupSetting destUserReferGroupSetting  
                = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Appends twenty groups numbered as the strings "1" through "20". Only ReferGroupNo is
            // set, and no group data is read from the source.
            for (int index = 1; index <= 20; index++)
            {
                // 初期化
                Parameter.CUserReferLicenceGroup userReferLicenceGroup
                    = new Parameter.CUserReferLicenceGroup();

                userReferLicenceGroup.ReferGroupNo = index.ToString();

                destUserReferGroupSetting .ReferGroupList.Add(userReferLicenceGroup);
            }


            //編集フラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // カウンタークリア実行
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            // When a destination was passed in, this is that same object, which is why
            // MoveCollection can ignore the result.
            return dest;
        }

        /// <summary>
        /// V34のユーザー認証設定のの項目をV7.16のユーザー認証の項目へ変換
        /// </summary>
        /// <param name="source">変換元V34のユーザー認証データ</param>
        /// <param name="dest">変換先V7.16のユーザー認証データ</param>
        /// <returns>変換後V7.16ユーザー認証設定</returns>
        public static Parameter.CAuthUserSetting ConvertAuthUserSetting(
            V34Parameter.CAuthUserSetting source, ref Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {
            // 指定なし
            if (dest == null)
            {
                // 変換先インスタンス生成
                dest = new Parameter.CAuthUserSetting();
            }
            // 認証No
            dest.AuthNo = source.AuthNo;

            // ユーザー種類
            dest.UserType = source.UserType;

            // メールアドレス
            dest.Address = source.Address;

            // ユーザー名
            dest.UserName = source.UserName;

            // パスワード上書き
            dest.OverWritePassword = source.OverWritePassword;

            // パスワード
            dest.Password = source.Password;

            // トラック対象
            dest.TargetTrackType = source.TargetTrackType;

            // トラックID
            dest.TrackID = source.TrackID;

            // トラック名称
            dest.TrackName = source.TrackName;

            //アイコンID
            dest.IconID = source.IconID;

            //トラック照合（トラック名が取得できていればOnを設定する）
            if (string.IsNullOrEmpty(dest.TrackName) == false)
            {
                // TrackName has just been copied from the source, so a null or empty track name
                // gives "Off" and any other value gives "On".
                dest.SynchronizedTrack = "On";
            }
            else
            {
                dest.SynchronizedTrack = "Off";
            }

            // 機能制限
            Parameter.CFunctionLimit destFunctionLimit = dest.FunctionLimit;
            // The destination's existing FunctionLimit object is written into. These eight flags
            // are copied as they are; only five of them get a derived setting below.
            destFunctionLimit.IsEnablePrint
                = source.FunctionLimit.IsEnablePrint;       // プリント
            destFunctionLimit.IsEnableScan
                = source.FunctionLimit.IsEnableScan;        // スキャン
            destFunctionLimit.IsEnablePrintSend
                = source.FunctionLimit.IsEnablePrintSend;   // プリント送信
            destFunctionLimit.IsEnableCopy
                = source.FunctionLimit.IsEnableCopy;        // コピー
            destFunctionLimit.IsEnableFaxSend
                = source.FunctionLimit.IsEnableFaxSend;     // FAX送信
            destFunctionLimit.IsEnableBox
                = source.FunctionLimit.IsEnableBox;         // BOX
            destFunctionLimit.IsEnableAddressManualInput
                = source.FunctionLimit.IsEnableAddressManualInput;
            destFunctionLimit.IsEnableScanToUsb
                = source.FunctionLimit.IsEnableScanToUsb;   // スキャンtoUSB

            //プリント
            if (source.FunctionLimit.IsEnablePrint == true)
            {
                // An enabled function becomes "All" when the option is true and "BlackOnly" when
                // it is false; a disabled one becomes "Off". The same rule follows for print send,
                // scan, copy and fax send. The option is read only when a flag is true, so it must
                // be non-null in that case. Example: copy enabled with the option false gives
                // EnableCopy2 = "BlackOnly".
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    destFunctionLimit.EnablePrint2 = "All";
                }
                else
                {
                    destFunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                destFunctionLimit.EnablePrint2 = "Off";
            }

            //プリント送信
            if (source.FunctionLimit.IsEnablePrintSend == true)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    destFunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    destFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                destFunctionLimit.EnablePrintSend2 = "Off";
            }

            //スキャン
            if (source.FunctionLimit.IsEnableScan == true)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    destFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    destFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                destFunctionLimit.EnableScan2 = "Off";
            }

            //コピー
            if (source.FunctionLimit.IsEnableCopy == true)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    destFunctionLimit.EnableCopy2 = "All";
                }
                else
                {
                    destFunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                destFunctionLimit.EnableCopy2 = "Off";
            }

            //FAX送信
            if (source.FunctionLimit.IsEnableFaxSend == true)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    destFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    destFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                destFunctionLimit.EnableFaxSend2 = "Off";
            }


            // 合計プリント
            Parameter.CTotalPrint destTotalPrint = dest.TotalPrint;
            // The total, black-and-white and color print objects of the destination are filled in
            // place, and their limits and flags are copied without conversion.
            destTotalPrint.Limit
                = source.TotalPrint.Limit;          // 枚数
            destTotalPrint.IsLimitOn
                = source.TotalPrint.IsLimitOn;      // 制限ON

            // 白黒プリント
            Parameter.CBwPrint destBwPrint = dest.BwPrint;
            destBwPrint.IsLimitOn
                = source.BwPrint.IsLimitOn;         // 制限ON
            destBwPrint.IsPrint
                = source.BwPrint.IsPrint;           // プリント
            destBwPrint.Limit
                = source.BwPrint.Limit;             // 枚数

            // カラープリント
            Parameter.CColorPrint destColorPrint = dest.ColorPrint;
            destColorPrint.IsLimitOn
                = source.ColorPrint.IsLimitOn;      // 制限ON
            destColorPrint.IsPrint
                = source.ColorPrint.IsPrint;        // プリント
            destColorPrint.Limit
                = source.ColorPrint.Limit;          // 枚数

            //カラー送信 color fax
            dest.ColorSend.IsSend = source.ColorSend.IsSend;

            // BOX番号制限
            Parameter.CUserBoxLimit destBoxNumberLimit = dest.BoxNumberLimit;
            // Both pairs, IsLimitOn with Limit and LimitOn with LimitValue, are copied separately,
            // and nothing makes them agree with each other.
            destBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;         // 制限ON
            destBoxNumberLimit.Limit = source.BoxNumberLimit.Limit;                 // 制限
            destBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;             // 制限ON
            destBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;       // 制限値

            // The same object is returned and also left in the ref parameter.
            return dest;
        }

        /// <summary>
        /// V34の認証カウンターの項目をV7.16の認証カウンターの項目へ変換
        /// </summary>
        /// <param name="source">変換元V34の認証カウンター</param>
        /// <returns>変換後V7.16の認証カウンター</returns>
        public static Parameter.CTypeCounter ConvertTypeCounter(V34Parameter.CTypeCounter source, ref Parameter.CTypeCounter dest)
        {
            // 指定なし
            if (dest == null)
            {
                // 変換先インスタンス生成
                dest = new Parameter.CTypeCounter();
            }

            // カウンター
            Parameter.CTypeCounter destTypeCounter = dest;
            // destTypeCounter refers to the same object as dest; counter type and count are copied
            // unchanged.
            destTypeCounter.CounterType
                = source.CounterType;       // カウンターのタイプ
            destTypeCounter.Count
                = source.Count;             // カウント

            return dest;
        }

        /// <summary>
        /// V34の用紙サイズ別カウンターの項目をV7.16の用紙サイズ別カウンターの項目へ変換
        /// </summary>
        /// <param name="source">変換元V34の用紙サイズ別カウンター</param>
        /// <returns>変換後V7.16の用紙サイズ別カウンター</returns>
        public static Parameter.CSizeCounter ConvertSizeCounter(V34Parameter.CSizeCounter source, ref Parameter.CSizeCounter dest)
        {
            // 指定なし
            if (dest == null)
            {
                // 変換先インスタンス生成
                dest = new Parameter.CSizeCounter();
            }

            // 用紙サイズ別カウンター
            Parameter.CSizeCounter destSizeCounter = dest;
            // Size code and count are copied unchanged into the same object as dest, which is new
            // when none was given.
            destSizeCounter.SizeCode
                = source.SizeCode;          // 用紙サイズコード
            destSizeCounter.Count
                = source.Count;             // カウント

            return dest;
        }
        #endregion
    }
}
