// Written from the V79toV31 copy of this class in DataConvertV79 (020), read as V7.19.


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV31.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
    using AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;


    /// <summary>
    /// ユーザー認証情報変換クラス
    /// </summary>
    /// <remarks>
    /// </remarks>
    public class CUser
    {

#region CreateCollection
        /// <summary>
        /// コレクション情報作成処理
        /// </summary>
        /// <param name="sourceList">変換元オブジェクトリスト</param>
        /// <returns>CUserInfoCollectionオブジェクト</returns>
        /// <remarks>
        /// </remarks>
        public static DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, AppOption.CAppOption oAppOption)
        {

            // Every source item becomes a new V3.1 object, whatever its edit flag, and source
            // order is kept. A null item in sourceList is added as null, because ConvertItem
            // returns null for a null source.
            DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection destList = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection();

            //リスト数分ループ
            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo source in sourceList)
            {

                //機器情報生成
                destList.Add(ConvertItem(source, null, oAppOption));
            }

            return destList;
        }
#endregion

#region MoveCollection
        /// <summary>
        /// コレクション移行処理
        /// </summary>
        /// <param name="sourceList">変換元オブジェクトリスト</param>
        /// <param name="destList">変換先オブジェクトリスト</param>
        /// <param name="intStartIndex">設定を行う開始Index</param>
        /// <returns>設定数</returns>
        /// <remarks>
        /// </remarks>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, AppOption.CAppOption oAppOption)
        {

            //更新対象のIndex配列
            int[] IndexList = null;
            //設定数
            int intCrCount = 0;
            // intCount counts the items actually written. It also serves as the cursor into
            // IndexList, and it is the value returned.
            int intCount = 0;

            // Nothing is written unless intStartIndex is below the last index of destList;
            // otherwise the method returns 0 and destList is untouched.
                //開始Indexの次から最終行まで末尾へ移動する
                if (intStartIndex <= destList.Count - 1)
                {
                    // The scan starts at intStartIndex itself and runs through the last element of
                    // destList.
                    int i = intStartIndex;
                    while (i <= destList.Count - 1)
                    {
                        //編集不可以外の場合
                        switch (destList[i].EditFlag)
                        {
                            // Only the Appended and Modified slots of destList become targets.
                            // Slots with any other flag are skipped and are never overwritten by
                            // this method.
                            case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified:

                                //Index配列更新
                                System.Array.Resize(ref IndexList, intCrCount + 1);

                                //Index番号
                                IndexList[intCrCount] = i;
                                // IndexList ends up with intCrCount entries in ascending destList
                                // order. Array.Resize on the initial null array creates a new
                                // one-element array, so the first hit needs no special case.
                                intCrCount += 1;
                            break;
                        }
                        // i advances past every element whatever its flag, so the loop always ends
                        // at destList.Count.
                        i += 1;
                    }

                    // If no target slot was found, the source is not walked at all and the method
                    // returns 0.
                    if (intCrCount > 0)
                    {
                        //移動を実行する
                        foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo source in sourceList)
                        {
                            // Only source items flagged Registered, Appended or Modified are
                            // eligible. Items with other flags are skipped and use up no target
                            // slot.
                            switch (source.EditFlag)
                            {
                                case v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // This break leaves only the switch, not the foreach. Once all
                                    // slots are used, the remaining source items are still visited
                                    // but nothing more is written. For example, with targets at
                                    // indices 2 and 4 and three eligible sources, the first two go
                                    // to destList[2] and destList[4] and the third is dropped.
                                    if (intCount >= intCrCount) break;
                                    // ConvertItem fills the existing destination object in place,
                                    // so its return value is not needed. The slot's EditFlag is
                                    // replaced by the flag mapped from the source item.
                                    ConvertItem(source, destList[IndexList[intCount]], oAppOption);

                                    intCount += 1;
                                break;
                            }
                        }
                    }
                }

            // The result is the smaller of the number of eligible source items and the number of
            // target slots. In the example above that is 2.
            return intCount;

        }
#endregion


#region 機器情報個別処理
        /// <summary>機器情報個別</summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <param name="dest">変換先オブジェクト</param>
        /// <returns>V31 CUserInfoオブジェクト</returns>
        /// <remarks>
        /// </remarks>
        public static DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo dest, AppOption.CAppOption oAppOption)
        {
            //nullの場合ここでおしまい
            if (source == null)
            {
                // A null source returns null before dest is touched, even when a destination
                // object was passed in.
                return null;
            }

            // When dest is given, as from MoveCollection, the same object is updated and returned.
            // Otherwise a new one is built.
            if ((dest == null)) { dest = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo(); }
                //認証ユーザー設定
                DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // refNull1 is null, so ConvertAuthUserSetting always builds a new setting object.
                // Any AuthUserSetting already on dest is replaced. This must run first, because
                // the card data and refer settings below write into this new object.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

                //認証装置
                if (source.UserAuthData != null)
                {
                    // dest.UserAuthData must already be non-null here, because it is written to,
                    // not created.
                        //' ↓（2012.09.18） SDK制御情報読み込み=システム認証選択画面で削除してもDBから削除されないバグを修正 ------------------------- START
                        //' この為に、追加・更新データについては新しいタグを採用するため DeviceAuthMethodを条件から外す
                        //' この為に、削除データについては古いタグを採用するため CardTypeを条件に持ってくる
                        if ((source.UserAuthData.DeviceAuthMethod == "CardAuth"))
                        {
                            // Card data is copied only when DeviceAuthMethod is "CardAuth" and
                            // CardType is "Felica" or "Mifare". The string comparisons are exact
                            // and case-sensitive. Any other method or card type leaves
                            // dest.UserAuthData as it was.
                            switch (source.UserAuthData.CardType)
                            {
                                case "Felica":
                                case "Mifare":
                                    dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                                    dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                                    dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                                    dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                                    dest.UserAuthData.CardType = source.UserAuthData.CardType;

                                    // CardAuthData is taken from source.AuthUserSetting, not from
                                    // UserAuthData. It lands in the setting object created above.
                                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                                break;
                            }
                        }
                        //' ↑（2012.09.18） SDK制御情報読み込み=システム認証選択画面で削除してもDBから削除されないバグを修正 ------------------------- END
                }

                //累積枚数
                if (source.AuthCounter != null)
                {
                    // A new counter object replaces any counter already on dest, so counters are
                    // never merged with old values.
                    dest.AuthCounter = new v3.DataObjectV31.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        // The same index i is reused by each loop below, and each for statement
                        // resets it.
                        int i = 0;

                        //TotalCounter
                        dest.AuthCounter.TotalCounterList = new v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // The loop runs from 0 to Count - 1. An empty source list yields an empty
                        // destination list. A source list that is null would fail here.
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            // Each element is converted into a fresh CTypeCounter, because
                            // refNull2 is null, and appended in source order.
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }

                        //CopyCounter
                        dest.AuthCounter.CopyCounterList = new v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // The copy counters follow the same element-by-element pattern as the
                        // total counters.
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }

                        //PrintCounter
                        dest.AuthCounter.PrintCounterList = new v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // The print counters follow the same element-by-element pattern as the
                        // total counters.
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }

                        //ScanFaxCounter
                        dest.AuthCounter.ScanFaxCounterList = new v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // The scan/fax counters follow the same element-by-element pattern as the
                        // total counters.
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }

                        //Size Counter
                        dest.AuthCounter.TotalSizeCounterList = new v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounterCollection();
                        // Size counters go through ConvertSizeCounter instead of
                        // ConvertTypeCounter. The paths otherwise match.
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }

                    //ご利用可能レベル
                        // The refer level and the refer groups are set only when
                        // source.AuthCounter is present, because they sit inside that block.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        // Both refer-level values are written into the ReferLicence of the setting
                        // object built at the AuthUserSetting conversion above.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                    //ご利用制限グループ設定（ V3.10 対応 ）
                        v3.DataObjectV31.Device.UserAuth.Parameter.CUserReferLicenceGroup referLicenceGroup = default(v3.DataObjectV31.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                        // The loop runs from 1 to 20 inclusive and appends 20 group entries
                        // numbered "1" through "20". Only ReferGroupNo is set on each, and no
                        // value is read from the source.
                        for (i = 1; i <= 20; i++)
                        {
                            referLicenceGroup = new v3.DataObjectV31.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            referLicenceGroup.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(referLicenceGroup);
                        }
                }
                // The V7.19 edit flag is translated to the V3.1 enumeration by the shared Common
                // helper. This assignment and the next one run whether or not AuthCounter was
                // present.
                dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV31.Common.CCommon.GetEditFlag(source.EditFlag);
                // IsExecuteCounterClear is copied as is.
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;

        }
#endregion

#region AuthUserSetting
        /// <summary>認証ユーザー設定</summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <param name="oAppOption">変換で利用するオプション設定</param>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        public static DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting dest, AppOption.CAppOption oAppOption)
        {

            // source must not be null. The nested objects written below (TotalPrint, BwPrint,
            // ColorPrint, ColorSend, FunctionLimit, BoxNumberLimit) are assigned into, not
            // created, so both source and dest must already hold them.
            if ((dest == null)) { dest = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting(); }
            // source must not be null. Because dest is ByRef, a caller passing a Nothing variable
            // gets the new object back in that variable.
                //ユーザーの設定
                dest.AuthNo = source.AuthNo;
                // The user identity and tracking fields are plain one-to-one copies.
                dest.UserType = source.UserType;
                dest.Address = source.Address;
                dest.UserName = source.UserName;
                dest.OverWritePassword = source.OverWritePassword;
                dest.Password = source.Password;
                dest.TargetTrackType = source.TargetTrackType;
                dest.TrackID = source.TrackID;
                dest.TrackName = source.TrackName;

                // 2015.02.10 Add Start V20対応
                // 総印刷ページ数設定
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                // 2015.02.10 Add End V20対応

                // 2017.03.14 2017対応  Merge 2016年対応  CM_NQ1UIO_000008 Start
                // 「白黒印刷設定」追加対応 20170314 Start
                //「白黒印刷設定」
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    // The IsPrint values copied here for black-and-white and colour are later
                    // forced to true. Only their IsLimitOn and Limit values survive from the
                    // source.
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                //「フルカラー印刷設定」
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;
                //「フルカラー送信設定」
                dest.ColorSend.IsSend = source.ColorSend.IsSend;
                // 「白黒印刷設定」追加対応 20170314 End
                // 2017.03.14 2017対応  Merge 2016年対応  CM_NQ1UIO_000008 End
                //機能制限設定
                    // These boolean copies are overwritten below for print, print send, copy, scan
                    // and fax send; only IsEnableBox keeps its copied value.
                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    // The scan, print-send, copy and fax-send flags copied here are all replaced
                    // by the string mappings below.
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;

                // 2017.08.03 2017対応  CM_NQ1UIO_000022 Start
                // V74 → V31
                if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                {
                    // EnablePrint2 maps to a boolean as follows. "All" gives true. "BlackOnly"
                    // gives the value of BulkFunctionConvertBluckOnlyIsTrue. Any other value,
                    // including null, gives false. For example, "BlackOnly" with the option off
                    // yields false.
                    if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
                    {
                        dest.FunctionLimit.IsEnablePrint = true;
                    }
                    else
                    {
                        dest.FunctionLimit.IsEnablePrint = false;
                    }
                }
                else if (source.FunctionLimit.EnablePrint2 == "All")
                {
                    dest.FunctionLimit.IsEnablePrint = true;
                }
                else
                {
                    dest.FunctionLimit.IsEnablePrint = false;
                }
                // EnablePrintSend2 maps to IsEnablePrintSend by the same three-way rule as print.
                if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
                {
                    if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
                    {
                        dest.FunctionLimit.IsEnablePrintSend = true;
                    }
                    else
                    {
                        dest.FunctionLimit.IsEnablePrintSend = false;
                    }
                }
                else if (source.FunctionLimit.EnablePrintSend2 == "All")
                {
                    dest.FunctionLimit.IsEnablePrintSend = true;
                }
                else
                {
                    dest.FunctionLimit.IsEnablePrintSend = false;
                }
                // EnableCopy2 maps to IsEnableCopy by the same three-way rule.
                if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                {
                    if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
                    {
                        dest.FunctionLimit.IsEnableCopy = true;
                    }
                    else
                    {
                        dest.FunctionLimit.IsEnableCopy = false;
                    }
                }
                else if (source.FunctionLimit.EnableCopy2 == "All")
                {
                    dest.FunctionLimit.IsEnableCopy = true;
                }
                else
                {
                    dest.FunctionLimit.IsEnableCopy = false;
                }
                // EnableScan2 maps to IsEnableScan by the same three-way rule, so the IsEnableScan
                // copy made earlier is discarded.
                if (source.FunctionLimit.EnableScan2 == "BlackOnly")
                {
                    if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
                    {
                        dest.FunctionLimit.IsEnableScan = true;
                    }
                    else
                    {
                        dest.FunctionLimit.IsEnableScan = false;
                    }
                }
                else if (source.FunctionLimit.EnableScan2 == "All")
                {
                    dest.FunctionLimit.IsEnableScan = true;
                }
                else
                {
                    dest.FunctionLimit.IsEnableScan = false;
                }
                // EnableFaxSend2 maps to IsEnableFaxSend by the same three-way rule. Of the
                // FunctionLimit flags, only IsEnableBox keeps its directly copied value.
                if (source.FunctionLimit.EnableFaxSend2 == "BlackOnly")
                {
                    if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
                    {
                        dest.FunctionLimit.IsEnableFaxSend = true;
                    }
                    else
                    {
                        dest.FunctionLimit.IsEnableFaxSend = false;
                    }
                }
                else if (source.FunctionLimit.EnableFaxSend2 == "All")
                {
                    dest.FunctionLimit.IsEnableFaxSend = true;
                }
                else
                {
                    dest.FunctionLimit.IsEnableFaxSend = false;
                }
                // iWデータには無い機能
                dest.ColorSend.IsSend = true;
                // ColorSend.IsSend, ColorPrint.IsPrint and BwPrint.IsPrint are set to true
                // regardless of the source, overriding the values copied earlier in this method.
                dest.ColorPrint.IsPrint = true;
                dest.BwPrint.IsPrint = true;
                // 2017.08.03 2017対応  CM_NQ1UIO_000022 End

                //登録可能ボックス設定
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    // Both pairs of box-limit fields (IsLimitOn/Limit and LimitOn/LimitValue) are
                    // copied unchanged.
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            // dest is also returned through the ref parameter, so a caller passing a null variable
            // gets the new object in both places.
            return dest;

        }
#endregion

#region TypeCounter
        /// <summary>TypeCounterオブジェクト変換処理</summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>V31 CTypeCounterオブジェクト</returns>
        /// <remarks>
        /// v3 DataObject/DataConvert同時使用時CTypeCounterオブジェクト用
        /// </remarks>
        public static DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // An existing dest is reused and a null one is replaced by a new object. source must
            // not be null.
            if (dest == null) { dest = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter(); }
                // Only the counter type and the count are carried over.
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;

        }
#endregion

#region SizeCounter
        /// <summary>SizeCounterオブジェクト変換処理</summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>V31 CSizeCounterオブジェクト</returns>
        /// <remarks>
        /// v3 DataObject/DataConvert同時使用時CSizeCounterオブジェクト用
        /// </remarks>
        public static DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // An existing dest is reused and a null one is replaced by a new object. source must
            // not be null.
            if (dest == null) { dest = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter(); }
                // Only the size code and the count are carried over.
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;

        }
#endregion


    }

}
