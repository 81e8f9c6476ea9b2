
/*
 * Turns V711 user records into V40 ones, either as a new collection or by writing onto records
 * that already sit in a V40 collection. CreateCollection and MoveCollection both pass each record
 * through ConvertItem. ConvertItem fills one destination user from the source's authentication
 * setting, card data, counters and edit flag, and hands the nested parts to
 * ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter. Those helpers take their
 * destination by ref, create it when it is null and return it, so callers here pass a null local
 * and keep the return value. All methods are static, and no fields carry state between calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV40.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;

    /// <summary>
    /// Converts user authentication records from the DataObjectV711 types to the DataObjectV40
    /// types. The methods read the source's nested objects without null checks, except UserAuthData
    /// and AuthCounter in ConvertItem.
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// CUserInfoCollection生成
        /// </summary>
        /// <param name="sourceList">変換元CUserInfoコレクション</param>
        /// <param name="oAppOption">AppOption</param>
        /// <returns>CUserInfoコレクション作成</returns>
        /// <remarks></remarks>
        public static DataObjectV40.Device.UserAuth.CUserInfoCollection CreateCollection(CUserInfoCollection sourceList, CAppOption oAppOption)
        {

            // CUserInfoコレクションの生成
            DataObjectV40.Device.UserAuth.CUserInfoCollection destList = new DataObjectV40.Device.UserAuth.CUserInfoCollection();

            // sourceListのEnum取得
            System.Collections.IEnumerator em = sourceList.GetEnumerator();
            // The try/finally makes sure the enumerator is disposed even if a conversion throws
            // partway through the list.
            try
            {
                // Each source item gets its own new destination object, because ConvertItem is
                // called with a null dest. The result therefore has exactly one entry per source
                // item, in source order.
                CUserInfo item = default(CUserInfo);
                while (em.MoveNext())
                {

                    // A null source item is not skipped. ConvertItem returns null for it, and that
                    // null is added to destList.
                    item = ((CUserInfo)(em.Current));

                    // ConvertItem実行
                    destList.Add(ConvertItem(item, null, oAppOption));

                }
            }
            finally
            {
                // The enumerator is disposed only if its type implements IDisposable; otherwise
                // nothing is done.
                if (em is System.IDisposable)
                {
                    (em as System.IDisposable).Dispose();
                }
            }

            // convert結果を返却
            return destList;

        }

        /// <summary>
        /// CUserInfoCollection生成
        /// </summary>
        /// <param name="sourceList">変換元CUserInfoコレクション</param>
        /// <param name="destList">変換先CUserInfoコレクション</param>
        /// <param name="intStartIndex">変換先CUserInfoコレクションのリスト開始インデックス</param>
        /// <param name="oAppOption">AppOption</param>
        /// <returns>変換件数</returns>
        /// <remarks></remarks>
        public static int MoveCollection(CUserInfoCollection sourceList, ref DataObjectV40.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {


                // 実データのindex返還 (NewItem以外)
                int[] arrDestIndex = null; // 実データindex用

                // EditとDeleteフラグ立ちIndexの取得 ①
                // (DBへExecuteしてもIndexが変更されないのは All or Nothing であるから)
                int intCountOld = 0; // EditとDeleteフラグが立つ件数
                // If intStartIndex is past the last destination index, no indexes are recorded.
                // Step ② is then skipped and 0 is returned.
                if (intStartIndex <= destList.Count - 1)
                {
                    // Scanning starts at intStartIndex, so destination entries before it can never
                    // be written by this method.
                    for (int intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
                    {
                        // The V40 edit flags are tested here, while step ② tests V711 flags.
                        // Destination entries flagged Appended, Registered or anything else are
                        // not recorded.
                        switch (destList[intIndex].EditFlag)
                        {
                            case CEnumDefine.EEditFlag.Modified:
                            case CEnumDefine.EEditFlag.Deleted:
                                // Editフラグの場合
                                System.Array.Resize(ref arrDestIndex, intCountOld + 1);
                                // The array is grown by one slot for each match. arrDestIndex
                                // therefore ends up exactly intCountOld long and holds ascending
                                // destination indexes.
                                arrDestIndex[intCountOld] = intIndex;
                                intCountOld += 1;

                                break;
                            default:
                                // do nothing
                            break;
                        }
                    }
                }

                // 値の移し替え ②
                // NewItem以外が対象
                int intCount = 0; // 変換件数
                // When no destination entry was recorded, the source list is not read at all and 0
                // is returned.
                if (intCountOld > 0)
                {

                    // This loop uses foreach, unlike the explicit enumerator in CreateCollection,
                    // but it also reads sourceList in its own order.
                    foreach (CUserInfo item in sourceList)
                    {
                        // Source items flagged Appended, or with any flag not listed below, are
                        // passed over. They do not use up a recorded destination index.
                        switch (item.EditFlag)
                        {
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // The nth source item flagged None, Edit or Delete is written into
                                // the nth recorded destination index, so both sides must list
                                // these records in the same order. Such source items beyond the
                                // recorded indexes are not written. Example: start 2, destination
                                // Edit at 3 and Delete at 5, source flags None, other, Edit:
                                // source 0 goes to 3, source 2 goes to 5, and 2 is returned.
                                if (intCount >= intCountOld) break;
                                // The existing destination object is updated in place rather than
                                // replaced. Its AuthUserSetting and, when the source has counters,
                                // its AuthCounter are swapped for new objects by ConvertItem.
                                // destList is passed by ref but is never reassigned here.
                                ConvertItem(item, destList[arrDestIndex[intCount]], oAppOption);
                                intCount += 1;

                                break;
                            default:
                                // do nothing

                            break;
                        }
                    }

                }

                // 変換件数を返却
                return intCount;
        }

        /// <summary>
        /// 内部変換処理
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <param name="oAppOption">AppOption</param>
        /// <returns>変換先情報(dest)</returns>
        /// <remarks></remarks>
        public static DataObjectV40.Device.UserAuth.CUserInfo ConvertItem(CUserInfo source, DataObjectV40.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {

            // Returning null before any other work means no destination object is created for a
            // null source, even if dest was null.
            if (source == null) { return null; }

            // 変換先生成
            if (dest == null)
            {
                // A new destination is created only when the caller passes none. Otherwise the
                // caller's object is modified and returned.
                dest = new DataObjectV40.Device.UserAuth.CUserInfo();
            }


                // ----------------------------------------------------------------
                //   CAuthUserSetting
                // ----------------------------------------------------------------
                DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // Because refNull1 is null, ConvertAuthUserSetting always builds a new setting
                // object, which replaces any AuthUserSetting dest already held. This must come
                // before the card data copy below: that copy writes into the new setting object,
                // and its value would be lost if the setting were replaced afterward.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

                // ----------------------------------------------------------------
                //   CUserAuthData   Nothing(Null)の可能性あり
                // ----------------------------------------------------------------
                if (source.UserAuthData != null)
                {
                    // Fields are written into the UserAuthData object the destination already
                    // holds; no new one is created here.
                        // Only card authentication with card type Felica, Mifare or Hid is carried
                        // over; any other method or card type leaves the destination's
                        // UserAuthData fields as they were.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            // The card type is compared by exact, case-sensitive string equality.
                            // A value such as "felica" in lower case does not match.
                            string cardType = source.UserAuthData.CardType;
                            // Example: DeviceAuthMethod "CardAuth" with CardType "Mifare" copies
                            // all five fields plus CardAuthData. The same method with CardType
                            // "Other" copies nothing.
                            if (cardType == "Felica" ||  cardType == "Mifare" ||  cardType == "Hid")
                            {
                                // These writes go straight into dest.UserAuthData. That object
                                // must already exist on the destination, since this method never
                                // assigns it.
                                dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                                dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                                dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                                dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                                dest.UserAuthData.CardType = source.UserAuthData.CardType;

                                // v2用にカードタイプを内部に保持する
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                            }
                        }
                }

                // ----------------------------------------------------------------
                //   CAuthCounter
                // ----------------------------------------------------------------
                if (source.AuthCounter != null)
                {

                    // 生成
                    dest.AuthCounter = new DataObjectV40.Device.UserAuth.Parameter.CAuthCounter();

                        // AuthCounter is always new here. When source.AuthCounter is null, the
                        // destination keeps whatever AuthCounter it had before.
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        // One index variable is shared by the five list loops. Each loop resets it
                        // to 0, so they do not interfere with one another.
                        int i = 0;

                        // 生成
                        dest.AuthCounter.TotalCounterList = new DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // The source counter lists are read without null checks. An empty list
                        // gives an empty destination list, because the loop condition is false
                        // from the start.
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            // refNull2 is a fresh null local on every pass, so ConvertTypeCounter
                            // creates a new counter for each element. No element object is shared
                            // between source and destination.
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }

                        // 生成
                        dest.AuthCounter.CopyCounterList = new DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }

                        // 生成
                        dest.AuthCounter.PrintCounterList = new DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }

                        // 生成
                        dest.AuthCounter.ScanFaxCounterList = new DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }

                        // 生成
                        dest.AuthCounter.TotalSizeCounterList = new DataObjectV40.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }

                    // 生成
                    // 2012/09/21 権限グループを追加

                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        // The refer level settings and the group list below sit inside the
                        // AuthCounter null check. They are set only when the source has counters,
                        // and ReferLicence and its nested objects are read without null checks.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;



                        // The loop runs for iCnt 1 through 20 inclusive, so it appends 20 groups
                        // on every call.
                        for (int iCnt = 1; iCnt <= 20; iCnt++)
                        {

                            // Each group is a new object, and only its ReferGroupNo is set here.
                            // Its other fields stay as the constructor left them.
                            DataObjectV40.Device.UserAuth.Parameter.CUserReferLicenceGroup oLicense = new DataObjectV40.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            // Group numbers are stored as strings, "1" through "20".
                            oLicense.ReferGroupNo = iCnt.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(oLicense);
                        }

                }

                // ----------------------------------------------------------------
                //   EditFlag
                // ----------------------------------------------------------------
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

                // ----------------------------------------------------------------
                //   IsExecuteCounterClear
                // ----------------------------------------------------------------
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


            // 変換後結果を返却
            return dest;

        }

        /// <summary>
        /// CAuthUserSetting生成(ユーザー認証設定　制限情報)
        /// </summary>
        /// <param name="source">変換元ユーザー認証設定　制限情報</param>
        /// <param name="dest">変換先ユーザー認証設定　制限情報</param>
        /// <param name="oAppOption">AppOption</param>
        /// <returns>変換先ユーザー認証設定　制限情報(dest)</returns>
        /// <remarks></remarks>
        public static DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {

            // 変換先生成
            if (dest == null)
            {
                // When dest is created here, the new object is also assigned back through the ref
                // parameter to the caller's variable.
                dest = new DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting();
            }

            // source and each nested setting object (TotalPrint, BwPrint, ColorPrint, ColorSend,
            // FunctionLimit, BoxNumberLimit) must not be Nothing, as each is read without a check.
            // oAppOption is read only when a value is "BlackOnly".
                // 認証No
                dest.AuthNo = source.AuthNo;
                // ユーザー種類
                dest.UserType = source.UserType;
                // アドレス
                dest.Address = source.Address;
                // ユーザー名
                dest.UserName = source.UserName;
                // 認証情報取得時上書き設定
                dest.OverWritePassword = source.OverWritePassword;
                // パスワード
                dest.Password = source.Password;
                // 優先するトラックの種類
                dest.TargetTrackType = source.TargetTrackType;
                // トラックID
                dest.TrackID = source.TrackID;
                // トラック名
                dest.TrackName = source.TrackName;
                // アイコンID
                dest.IconID = source.IconID;

                // ----------------------------------------------------------------
                //   CTotalPrint　- ページ数制限設定
                // ----------------------------------------------------------------
                    // 使用可能上限
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    // 使用ページ数制限有無
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                // ----------------------------------------------------------------
                //   CBwPrint モノクロ印刷　(private)
                // ----------------------------------------------------------------
                    // ページ数制限機能有無
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    // モノクロ印刷許可
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    // 使用可能上限
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                // ----------------------------------------------------------------
                //   CColorPrint カラー印刷　(private)
                // ----------------------------------------------------------------
                    // ページ数制限機能有無
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    // カラー印刷許可
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    // 使用可能上限
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                // ----------------------------------------------------------------
                //   CColorSend カラー送信　(private)
                // ----------------------------------------------------------------
                    // カラー送信許可
                    dest.ColorSend.IsSend = source.ColorSend.IsSend;

                // ----------------------------------------------------------------
                //   CFunctionLimit ファンクション制限
                // ----------------------------------------------------------------
                    // 全体印刷
                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    // スキャン
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    // プリント送信
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    // コピー
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    // ファックス送信
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    // BOX操作制限
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    // 宛先手入力
                    dest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
                    // USBに保存
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;


                    // The string fields below overwrite the IsEnablePrint, IsEnablePrintSend,
                    // IsEnableCopy, IsEnableScan and IsEnableFaxSend values copied just above. In
                    // the end only IsEnableBox, IsEnableAddressManualInput and IsEnableScanToUsb
                    // keep their copied values.
                    if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                    {
                        // A "BlackOnly" value has no own V40 flag. It becomes on or off depending
                        // on this application option. Example: with the option false, "BlackOnly"
                        // gives IsEnablePrint false, even if source IsEnablePrint was true.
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
                        // Only the exact string "All" grants the function without any condition.
                        dest.FunctionLimit.IsEnablePrint = true;
                    }
                    else
                    {
                        // Any other value, including null or an empty string, turns the function
                        // off.
                        dest.FunctionLimit.IsEnablePrint = false;
                    }

                    // Same three-way rule as for print: "BlackOnly" follows the option, "All"
                    // enables, anything else disables.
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

                    // Copy follows the same rule. Example: EnableCopy2 "All" gives true whatever
                    // the option says.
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

                    // Scan follows the same rule, and it overwrites the IsEnableScan value copied
                    // earlier.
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

                    // Fax send follows the same rule, and it overwrites the IsEnableFaxSend value
                    // copied earlier.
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

                    // These three permissions are forced to true after their source values were
                    // copied above. The copied IsSend and IsPrint values are therefore always
                    // replaced. The Limit and IsLimitOn values copied above are kept.
                    dest.ColorSend.IsSend = true;
                    dest.ColorPrint.IsPrint = true;
                    dest.BwPrint.IsPrint = true;


                // ----------------------------------------------------------------
                //   CUserBoxLimit - ユーザーBox数制限設定
                // ----------------------------------------------------------------
                    // ユーザーBoxページ数制限機能有無
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    // 使用可能上限
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    // 下記2項目存在するが、1.0画面不要
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    // Both pairs of box limit fields, IsLimitOn/Limit and LimitOn/LimitValue, are
                    // copied as they are. No conversion is made between the two pairs.
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


            // 変換後結果を返却
            return dest;

        }

        /// <summary>
        /// CTypeCounter生成　(部数カウンター)
        /// </summary>
        /// <param name="source">変換元部数カウンター情報</param>
        /// <param name="dest">変換先部数カウンター情報</param>
        /// <returns>変換先部数カウンター情報(dest)</returns>
        /// <remarks></remarks>
        public static DataObjectV40.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV711.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV40.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // 変換先生成
            if (dest == null)
            {
                // The source is read without a null check. A new counter is created only when the
                // caller passes a null dest, and it is also handed back through the ref parameter.
                dest = new DataObjectV40.Device.UserAuth.Parameter.CTypeCounter();
            }


                // カウンタータイプ
                dest.CounterType = source.CounterType;

                // カウント値
                dest.Count = source.Count;


            // The returned reference is the same object that the ref parameter now holds, whether
            // it was new or supplied by the caller.
            return dest;

        }

        /// <summary>
        /// CSizeCounter生成　(サイズカウンター)
        /// </summary>
        /// <param name="source">変換元サイズカウンター情報</param>
        /// <param name="dest">変換先サイズカウンター情報</param>
        /// <returns>変換先サイズカウンター情報(dest)</returns>
        /// <remarks></remarks>
        public static DataObjectV40.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV711.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV40.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // 変換先生成
            if (dest == null)
            {
                // As in ConvertTypeCounter, a null dest gets a new object and any other dest has
                // its two fields overwritten in place.
                dest = new DataObjectV40.Device.UserAuth.Parameter.CSizeCounter();
            }


                // サイズコード
                dest.SizeCode = source.SizeCode;

                // カウント値
                dest.Count = source.Count;


            // 変換後結果を返却
            return dest;

        }

    }

}
