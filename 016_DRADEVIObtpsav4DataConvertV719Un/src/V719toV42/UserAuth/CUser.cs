// Written from the V79toV42 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV42.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;


/// <summary>
/// Converts V719 user records to V42, either as a new collection or by writing into chosen rows of
/// an existing collection. oAppOption is passed from every public entry point down to
/// ConvertAuthUserSetting, where it decides how "BlackOnly" function settings convert.
/// </summary>
public class CUser
{

#region LDAPあり


    /// <summary>
    /// CUser複数件（CUserCollection）コレクション生成処理
    /// 旧バージョンLDAPなし
    /// </summary>
    /// <param name="sourceList">コピー元データ</param>
    /// <returns>コピー先データ</returns>
    /// <remarks></remarks>
    public static DataObjectV42.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
    {
        //新しいLDAPONオブジェクトコレクションを作成します。
        DataObjectV42.Device.UserAuth.CUserInfoCollection destList = new DataObjectV42.Device.UserAuth.CUserInfoCollection();
        //複数データをコピーします
        foreach (DataObjectV719.Device.UserAuth.CUserInfo source in sourceList)
        {
            // Every source user becomes a new V42 object, in source order. A null element is added
            // as null, because ConvertItem returns null for it.
            destList.Add(ConvertItem(source, null, oAppOption));
        }
        return destList;
    }

    /// <summary>
    /// CUser複数件（CUserCollection）コレクション編集処理
    /// 旧バージョンLDAPあり
    /// </summary>
    /// <param name="sourceList">コピー元データ</param>
    /// <param name="destList">コピー先データ</param>
    /// <param name="intStartIndex">開始行番号</param>
    /// <returns>編集件数</returns>
    /// <remarks></remarks>
    public static int MoveCollection(DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV42.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
    {
        // Counts source users written and also serves as the next edit position to fill, so it is
        // the value returned.
        int intIndex = 0;
        int intLoop = 0;
        int intEditCount = 0;
        // Collected destination row indexes, grown by one slot per match. Array.Resize creates the
        // array on first use, while it is null.
        int[] aryEditPos = null;
        //開始行から編集する場合
            // Editing happens only when intStartIndex is below Count - 1. If the start is the last
            // row or beyond, no row is touched and 0 is returned.
            if (intStartIndex <= destList.Count - 1)
            {
                //編集行を特定する
                for (intLoop = intStartIndex; intLoop <= destList.Count - 1; intLoop += 1)
                {
                    // The row at intStartIndex is included even when it is the last row. Only a
                    // start past the last row, or an empty destList, skips all work. Rows flagged
                    // Appended or Modified in V42 are collected in ascending order.
                    // CTrack.MoveCollection collects Modified and Deleted instead.
                    switch (destList[intLoop].EditFlag)
                    {
                        case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified:
                            System.Array.Resize(ref aryEditPos, intEditCount + 1);
                            aryEditPos[intEditCount] = intLoop;
                            intEditCount = intEditCount + 1;
                        break;
                    }
                }
                // When no destination row qualifies, the source list is never read and 0 is
                // returned.
                if (intEditCount > 0)
                {
                    // Qualifying source rows (Added, Modify or None) are written in order onto the
                    // collected edit positions. For example, edit positions {3, 5} take the first
                    // and second qualifying sources. Qualifying sources beyond the edit positions
                    // are not written.
                    foreach (DataObjectV719.Device.UserAuth.CUserInfo source in sourceList)
                    {
                        // Source users flagged Appended, Modified or Registered qualify, and each
                        // takes the next collected row. Example: destination flags [Appended,
                        // Registered, Modified] with start 1 give positions {2}. Sources flagged
                        // [Registered, Appended] then write the first source into row 2, the
                        // second finds no row left, and 1 is returned.
                        switch (source.EditFlag)
                        {
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                                // This break exits only the switch. The foreach continues but
                                // writes nothing once every position is filled.
                                if (intIndex >= intEditCount) break;
                                // Overwrites the existing row object in place. The returned
                                // reference is that same row, so it is not needed.
                                ConvertItem(source, destList[aryEditPos[intIndex]], oAppOption);
                                intIndex = intIndex + 1;
                            break;
                        }
                    }
                }
            }
        // Number of rows written. Collected rows left without a qualifying source keep their old
        // content.
        return intIndex;
    }

    /// <summary>
    /// CUser単一データコピー処理
    /// 旧バージョンLDAPあり
    /// </summary>
    /// <param name="source">コピー元データ</param>
    /// <param name="dest">コピー先データ</param>
    /// <returns></returns>
    /// <remarks></remarks>
    public static DataObjectV42.Device.UserAuth.CUserInfo ConvertItem(DataObjectV719.Device.UserAuth.CUserInfo source, DataObjectV42.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
    {

        // A null source returns null and leaves dest untouched. A null dest is replaced by a new
        // object; otherwise dest is updated in place.
        if (source == null) { return null; }
        if (dest == null) { dest = new DataObjectV42.Device.UserAuth.CUserInfo(); }

            //ユーザー認証
            DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
            // A fresh null ref makes ConvertAuthUserSetting build a new object, which replaces
            // dest.AuthUserSetting. Every later write into dest.AuthUserSetting in this method
            // depends on this line running first, because running it afterwards would discard
            // those writes.
            dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

            //ユーザー認証データ
            if (source.UserAuthData != null)
            {
                    // Card data is copied only for the "CardAuth" method. For any other method, or
                    // a null UserAuthData, dest.UserAuthData is not touched. The values are
                    // written into the existing dest.UserAuthData object, which must therefore be
                    // non-null.
                    if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                    {
                        dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                        dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                        dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                        dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                        dest.UserAuthData.CardType = source.UserAuthData.CardType;
                        // Goes into the AuthUserSetting built above, so it must stay after that
                        // conversion.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                    }
            }

            //ユーザー積算カウンタ
            if (source.AuthCounter != null)
            {
                // The counter block runs only when the source has a counter; otherwise
                // dest.AuthCounter keeps its earlier value. A new counter replaces any existing
                // one and every list is rebuilt, so old and new counts are never mixed.
                dest.AuthCounter = new DataObjectV42.Device.UserAuth.Parameter.CAuthCounter();
                    dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                    dest.AuthCounter.UserType = source.AuthCounter.UserType;

                    //トータルカウンタ
                    int intLoop = 0;
                    dest.AuthCounter.TotalCounterList = new DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intLoop = 0; intLoop <= source.AuthCounter.TotalCounterList.Count - 1; intLoop++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        // Each entry is copied into a new counter object through a fresh null ref.
                        // The copy, print, scan/fax and size lists below follow the same pattern.
                        dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intLoop], ref refNull2));
                    }

                    //コピーカウンタ
                    dest.AuthCounter.CopyCounterList = new DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intLoop = 0; intLoop <= source.AuthCounter.CopyCounterList.Count - 1; intLoop++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intLoop], ref refNull3));
                    }

                    //プリントカウンタ
                    dest.AuthCounter.PrintCounterList = new DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intLoop = 0; intLoop <= source.AuthCounter.PrintCounterList.Count - 1; intLoop++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intLoop], ref refNull4));
                    }

                    //スキャン / FAXカウンタ
                    dest.AuthCounter.ScanFaxCounterList = new DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intLoop = 0; intLoop <= source.AuthCounter.ScanFaxCounterList.Count - 1; intLoop++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intLoop], ref refNull5));
                    }

                    //トータルサイズカウンタ
                    dest.AuthCounter.TotalSizeCounterList = new DataObjectV42.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (intLoop = 0; intLoop <= source.AuthCounter.TotalSizeCounterList.Count - 1; intLoop++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intLoop], ref refNull6));
                    }

                //ユーザー閲覧権限設定レベル設定
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    // The refer-level values are copied inside the AuthCounter check. A source
                    // with no counter therefore leaves the new AuthUserSetting's refer level
                    // without any value from the source.
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                //ユーザー閲覧権限設定Group設定
                DataObjectV42.Device.UserAuth.Parameter.CUserReferLicenceGroup authGroup = default(DataObjectV42.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                    // Adds twenty group entries numbered "1" to "20" as text, with only
                    // ReferGroupNo set on each; no group data is read from the source. This also
                    // sits inside the AuthCounter check, so it runs only when the source has a
                    // counter. The entries are appended to the list of the AuthUserSetting created
                    // earlier in this call.
                    for (int gIndex = 1; gIndex <= 20; gIndex++)
                    {
                        authGroup = new DataObjectV42.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                        authGroup.ReferGroupNo = gIndex.ToString();
                        dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(authGroup);
                    }
            }

            //共通データコピー
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            // The counter-clear flag is copied as it is. The edit flag just above goes through
            // CCommon.GetEditFlag, which returns the V42 default for any V719 flag it has no case
            // for.
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear; //クリア状況を表示するかのフラグ情報

        return dest;
    }

    /// <summary>
    /// AuthUserSetting データコピー処理
    /// 旧バージョンLDAPあり
    /// </summary>
    /// <param name="source">コピー元データ</param>
    /// <param name="dest">コピー先データ</param>
    /// <returns>コピー先データ</returns>
    /// <remarks></remarks>
    public static DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
    {
        // A null ref creates a new setting. ConvertItem always passes null, so a new object is
        // built on each call. source must be non-null, because it is read with no check.
        if (dest == null) { dest = new DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting(); }
            // Identity, password, track assignment and the stop flag are copied unchanged.
            dest.AuthNo = source.AuthNo; //認証No
            dest.UserType = source.UserType; //ユーザータイプ
            dest.Address = source.Address; //ユーザーアドレス
            dest.UserName = source.UserName; //ユーザー名称
            dest.OverWritePassword = source.OverWritePassword; //上書き変更パスワードオプション
            dest.Password = source.Password; //パスワード
            dest.TargetTrackType = source.TargetTrackType; //トラックタイプ
            dest.TrackID = source.TrackID; //トラックID
            dest.TrackName = source.TrackName; //トラック名称
            dest.IconID = source.IconID; //アイコンID
            dest.AccountStop = source.AccountStop; //認証停止
            //ユーザープリント総数制限
                dest.TotalPrint.Limit = source.TotalPrint.Limit; //制限数
                dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn; //制限チェック
            //ユーザーBWプリント
                dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn; //制限チェック
                // The IsPrint and IsSend values copied in these blocks are later overwritten with
                // true.
                dest.BwPrint.IsPrint = source.BwPrint.IsPrint; //プリント
                dest.BwPrint.Limit = source.BwPrint.Limit; //制限数
            //ユーザーカラープリント
                dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn; //制限チェック
                dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint; //プリント
                dest.ColorPrint.Limit = source.ColorPrint.Limit; //制限数
            //ユーザーカラー送信
                dest.ColorSend.IsSend = source.ColorSend.IsSend; //送信チェック
            //ユーザー機能利用制限
                dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint; //印刷
                // The twelve boolean function flags are copied first. Five of them, print,
                // print-send, copy, scan and fax, are then recomputed from their string settings,
                // so this copy must come before those checks.
                dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan; //スキャン
                dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend; //印刷
                dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy; //コピー
                dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend; //FAX送信
                dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox; //BOX
                dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput; //手入力宛先制限
                dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb; //usbスキャン
                dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice; //デバイス
                dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint; //モバイル
                dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead; //USB読取PDF
                dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser; //MPB 使用制限

                    // Each of the five string settings maps the same way: "All" gives true,
                    // "BlackOnly" takes the value of BulkFunctionConvertBluckOnlyIsTrue, and
                    // "Off", null or anything else gives false. oAppOption is read only on the
                    // "BlackOnly" path, so a null oAppOption throws only when such a value
                    // appears. Example: EnablePrint2 "BlackOnly" gives IsEnablePrint true when the
                    // option is true and false when it is false. In CAuthSetting, only "Off" gives
                    // false.
                    if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                    {
                        if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue == true)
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

                    // Print-send uses the same three-way rule and the same option.
                    if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
                    {
                        if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue == true)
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

                    if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                    {
                        if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue == true)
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

                    // Scan and fax below also use the same three-way rule and the same black-only
                    // option.
                    if (source.FunctionLimit.EnableScan2 == "BlackOnly")
                    {
                        if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue == true)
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


                    if (source.FunctionLimit.EnableFaxSend2 == "BlackOnly")
                    {
                        if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue == true)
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

                    //旧バージョンのため関係無し
                    dest.ColorSend.IsSend = true;
                    // Colour send and both print permissions are set to true whatever the source
                    // holds, replacing the copies above. In this method the string settings affect
                    // only the five function flags.
                    dest.ColorPrint.IsPrint = true;
                    dest.BwPrint.IsPrint = true;

            //BOX保存上限数
                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                // All four box limit fields are copied unchanged, separately from the function
                // flags.
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

        return dest;
    }

    /// <summary>
    /// TypeCounter データコピー処理
    ///   ListControl0 ： b16TypeTotal        （トータル数[7,1]）
    ///   ListControl1 ： b16TypeCopy         （コピー数[5]）
    ///   ListControl2 ： b16TypePrintTotal   （プリント数[45,2]）
    ///   ListControl3 ： b16TypeScanFax      （スキャン・FAX数[21,49]）
    /// </summary>
    /// <param name="source">コピー元データ</param>
    /// <param name="dest">コピー先データ</param>
    /// <returns>コピー先データ</returns>
    /// <remarks></remarks>
    public static DataObjectV42.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV42.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        // Creates the counter only when the ref is null. Callers pass a fresh null ref, so each
        // list element is a new object.
        if (dest == null) { dest = new DataObjectV42.Device.UserAuth.Parameter.CTypeCounter(); }
            // Type and count pass through with no translation between versions.
            dest.CounterType = source.CounterType; //ユーザー積算カウンタタイプ種類
            dest.Count = source.Count; //カウント数
        return dest;
    }

    /// <summary>
    /// SizeCounter データコピー処理
    /// </summary>
    /// <param name="source">コピー元データ</param>
    /// <param name="dest">コピー先データ</param>
    /// <returns>コピー先データ</returns>
    /// <remarks></remarks>
    public static DataObjectV42.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV42.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        // Same pattern for size counters: a new object when the ref is null, then the size code
        // and count copied unchanged.
        if (dest == null) { dest = new DataObjectV42.Device.UserAuth.Parameter.CSizeCounter(); }
            dest.SizeCode = source.SizeCode; //サイズタイプ種類
            dest.Count = source.Count; //カウント数
        return dest;
    }

#endregion


}
}
