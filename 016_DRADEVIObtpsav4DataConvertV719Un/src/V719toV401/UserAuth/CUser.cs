// Written from the V79toV401 copy of this class in DataConvertV79 (020), read as V7.19.


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV401.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter;
    using V719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device;
    using V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device;

    /// <summary>
    /// ユーザー認証 ユーザー情報 クラス(V719->V401変換)
    /// </summary>
    /// <remarks></remarks>
    public class CUser
    {

#region  公開関数 

        /// <summary>
        /// 一覧作成
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="oAppOption"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static CUserInfoCollection CreateCollection(V719.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {

            // Converts each source item into a new object in source order, passing oAppOption
            // through; a null item adds a null entry and an empty source gives an empty
            // collection.
            CUserInfoCollection oDestList = new CUserInfoCollection();

            foreach (V719.UserAuth.CUserInfo oSource in sourceList)
            {
                oDestList.Add(ConvertItem(oSource, null, oAppOption));
            }

            return oDestList;

        }

        /// <summary>
        /// 一覧転送(一覧受渡)
        /// </summary>
        /// <param name="sourceList">変換元一覧</param>
        /// <param name="destList">変換先一覧</param>
        /// <param name="intStartIndex">変換先一覧の開始位置</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <returns>挿入・または変換を行った件数</returns>
        /// <remarks></remarks>
        public static int MoveCollection(V719.UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {

            //利用可能インデックス
            int[] intEnableIndex = null;
            int intEnableIndexCount = 0;
            //取得件数
            int intGetCount = 0;

            //変換先データのインデックスをチェック
            if ((intStartIndex <= destList.Count - 1))
            {
                // Collects, in ascending order, the absolute indexes from intStartIndex on whose
                // flag is Appended or Registered; only these slots are overwritten.
                // CTrack.MoveCollection instead reuses Modified or Deleted slots.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case V401.Common.CEnumDefine.EEditFlag.Appended:
                        case V401.Common.CEnumDefine.EEditFlag.Registered:
                            // Array.Resize creates the array on the first match and grows it by
                            // one per match, so it always holds exactly intEnableIndexCount
                            // indexes.
                            System.Array.Resize(ref intEnableIndex, intEnableIndexCount + 1);
                            intEnableIndex[intEnableIndexCount] = i;
                            intEnableIndexCount = intEnableIndexCount + 1;
                            break;
                        default:
                            //none
                        break;
                    }
                }

                // Example with intStartIndex 2 and destination flags [Modified, Registered,
                // Appended, Deleted, Registered]: slots 2 and 4 qualify, so source items flagged
                // [Modified, Appended, Registered] write the first into slot 2 and the second into
                // slot 4, skip the third, and return 2.
                if ((intEnableIndexCount > 0))
                {
                    //変換
                    foreach (V719.UserAuth.CUserInfo oSource in sourceList)
                    {
                        switch (oSource.EditFlag)
                        {
                            case V719.Common.CEnumDefine.EEditFlag.Appended:
                            case V719.Common.CEnumDefine.EEditFlag.Registered:
                            case V719.Common.CEnumDefine.EEditFlag.Modified:
                                // This break leaves only the switch; the foreach continues but
                                // writes nothing once all collected slots are filled, so the
                                // result never exceeds the slot count.
                                if (intGetCount >= intEnableIndexCount) break;
                                // The existing item is overwritten in place, so the destination
                                // keeps its size.
                                ConvertItem(oSource, destList[intEnableIndex[intGetCount]], oAppOption);
                                intGetCount = intGetCount + 1;
                                break;
                            default:
                                //none
                            break;
                        }
                    }
                }

            }

            // Returns 0 when intStartIndex is past the end or no slot qualifies.
            return intGetCount;

        }

        /// <summary>
        /// データ変換
        /// </summary>
        /// <param name="source">入力データ</param>
        /// <param name="dest">出力データ(非Null:上書き モード、Null:新規 モード)</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <returns>出力データ</returns>
        /// <remarks></remarks>
        public static CUserInfo ConvertItem(V719.UserAuth.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
        {

            // A null source returns null without touching dest; otherwise the result is dest
            // itself, or a new object when dest is null.
            if ((source == null))
            {
                return null;
            }

            if ((dest == null))
            {
                dest = new CUserInfo();
            }


                // The null local makes ConvertAuthUserSetting build a new setting, so
                // dest.AuthUserSetting is replaced in both modes; every later write into
                // AuthUserSetting must follow this line or it would be lost.
                DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

                if ((source.UserAuthData != null))
                {

                        // Only the exact, case-sensitive string "CardAuth" copies authentication
                        // data; for any other method dest.UserAuthData is left as it was. The
                        // fields go into dest's existing UserAuthData object, which is not created
                        // here.
                        if ((source.UserAuthData.DeviceAuthMethod == "CardAuth"))
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;

                            // CardAuthData is set on the setting just rebuilt above, because
                            // ConvertAuthUserSetting does not copy it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }

                }

                // The counters, and the refer settings further down in the same block, are written
                // only when the source has an AuthCounter; otherwise dest keeps the AuthCounter it
                // already had.
                if ((source.AuthCounter != null))
                {

                    dest.AuthCounter = new CAuthCounter();

                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        int i = 0;

                        // Each of the five lists is replaced by a new collection filled with new
                        // counter objects in source order.
                        dest.AuthCounter.TotalCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }

                        dest.AuthCounter.CopyCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }

                        dest.AuthCounter.PrintCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }

                        dest.AuthCounter.ScanFaxCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }

                        dest.AuthCounter.TotalSizeCounterList = new CSizeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }


                    // PSAの機能に読み込み元機では設定できない項目の値を読込んだの値を仮置きする
                    CUserReferLevelSetting userReferLevelSetting = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
                    // userReferLevelSetting refers to an object inside the newly built
                    // dest.AuthUserSetting, so these writes change dest directly;
                    // source.AuthUserSetting is read here without a null check.
                    userReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    userReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                    CUserReferGroupSetting userReferGroupSetting = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
                    CUserReferLicenceGroup userReferLicenceGroup = default(CUserReferLicenceGroup);
                    // Appends 20 groups numbered "1" to "20" as strings, setting only
                    // ReferGroupNo; i is reused from the counter loops and reset by this loop.
                    for (i = 1; i <= 20; i++)
                    {
                        userReferLicenceGroup = new CUserReferLicenceGroup();
                        userReferLicenceGroup.ReferGroupNo = i.ToString();
                        userReferGroupSetting.ReferGroupList.Add(userReferLicenceGroup);
                    }

                }

                // The V719 edit flag is mapped to the V401 enum through the shared helper, not by
                // value.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                // EditFlag and IsExecuteCounterClear are set whether or not UserAuthData or
                // AuthCounter were present.
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


            return dest;

        }

#endregion

#region  関数 

        /// <summary>
        /// ユーザー認証 ユーザー設定 クラス変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <param name="oAppOption"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static CAuthUserSetting ConvertAuthUserSetting(V719.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
        {

            // source must be non-null, as every member is read without a check; oAppOption is read
            // only when one of the five string settings is "BlackOnly". A null dest is replaced by
            // a new object that ref hands back to the caller.
            if ((dest == null))
            {
                dest = new CAuthUserSetting();
            }


                dest.AuthNo = source.AuthNo;
                dest.UserType = source.UserType;

                // Address, user name, password and track fields are copied as they are, with no
                // conversion.
                dest.Address = source.Address;
                dest.UserName = source.UserName;
                dest.OverWritePassword = source.OverWritePassword;
                dest.Password = source.Password;
                dest.TargetTrackType = source.TargetTrackType;
                dest.TrackID = source.TrackID;
                dest.TrackName = source.TrackName;
                dest.IconID = source.IconID;

                    // The limit values in this group are kept as copied, but the IsPrint and
                    // IsSend flags copied here are forced to true further down.
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                    dest.ColorSend.IsSend = source.ColorSend.IsSend;

                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                // Inside this block the leading dot refers to the source, so every write names
                // dest explicitly. These five results overwrite the plain flags copied just above;
                // only Box, AddressManualInput and ScanToUsb keep their direct copies.
                    //#15728 extended mode
                    //#EN312 extended mode invalid
                    // 一括変更機能印刷可否の変換（黒のみ対応可否の反映）
                    if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                    {
                        // Rule for each of the five settings: "BlackOnly" takes the value of
                        // BulkFunctionConvertBluckOnlyIsTrue, "All" gives true, and any other
                        // value, null included, gives false. For example EnablePrint2 "BlackOnly"
                        // gives IsEnablePrint false when the option is false and true when it is
                        // true.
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

                    // 一括変更機能プリント送信可否の変換（黒のみ対応可否の反映）
                    if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
                    {
                        // PrintSend follows the same three-way rule as print.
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

                    // 一括変更機能コピー可否の変換（黒のみ対応可否の反映）
                    if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                    {
                        // Copy follows the same three-way rule.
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

                    // 一括変更機能ScanTo可否の変換（黒のみ対応可否の反映）
                    if (source.FunctionLimit.EnableScan2 == "BlackOnly")
                    {
                        // Scan follows the same three-way rule.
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

                    // 一括変更機能Fax送信可否の変換（黒のみ対応可否の反映）
                    if (source.FunctionLimit.EnableFaxSend2 == "BlackOnly")
                    {
                        // Fax send follows the same three-way rule, the last of the five.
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

                    // #13738
                    //変換元にない(0固定だったから)がイメージングでは使用するため1固定
                    dest.ColorSend.IsSend = true;
                    // With the line above, these forced values replace the IsSend and IsPrint
                    // copies made earlier, so the source's values for them do not reach the
                    // result; CTrack.ConvertTrackSetting derives the same flags from the string
                    // settings instead.
                    dest.ColorPrint.IsPrint = true;
                    dest.BwPrint.IsPrint = true;


                    // BoxNumberLimit is written field by field into dest's existing object rather
                    // than replaced.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


            return dest;

        }

        /// <summary>
        /// カウンタ保持クラス変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static CTypeCounter ConvertTypeCounter(V719.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {

            // Copies CounterType and Count, creating dest when null; every caller in ConvertItem
            // passes a null local, so each counter is a new object.
            if ((dest == null))
            {
                dest = new CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;

        }

        /// <summary>
        /// サイズカウンタ保持クラス変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static CSizeCounter ConvertSizeCounter(V719.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {

            // Same pattern for SizeCode and Count, used for TotalSizeCounterList.
            if ((dest == null))
            {
                dest = new CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;

        }

#endregion

    }

}
