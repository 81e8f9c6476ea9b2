/*
 * Converts user-authentication records from the V79 data objects into the V611 data objects.
 * CreateCollection builds a new V611 collection, while MoveCollection overwrites existing V611
 * items in place. Both go through ConvertItem, which fills one V611 user from one V79 user.
 * ConvertItem delegates the authentication settings to ConvertAuthUserSetting and each counter
 * entry to ConvertTypeCounter or ConvertSizeCounter. Edit flags and the print-related function
 * limits are mapped by the V611 CCommon helpers, and the caller's CAppOption is passed down to
 * them.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV611.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common;
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV611.Common;

public class CUser
{
    //2018/11/26 追加(S)
    /// <summary>
    /// 変換
    /// </summary>
    /// <param name="sourceList">ユーザー情報PSAV74コレクション</param>
    /// <param name="oAppOption">製品分けオブジェクト</param>
    /// <returns>ユーザー情報PSAV611コレクション</returns>
    /// <remarks></remarks>
    public static CUserInfoCollection CreateCollection(DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
    {

        // The result is always a new collection with one entry per source item, in enumeration
        // order; an empty source gives an empty collection, and a null source item becomes a null
        // entry, because ConvertItem returns null for it.
        CUserInfoCollection destList = new CUserInfoCollection();

        //リストの件数分変換処理を行う
        foreach (DataObjectV79.Device.UserAuth.CUserInfo destTmp in sourceList)
        {
            // Passing null as dest makes ConvertItem allocate a fresh V611 user for every item.
            destList.Add(ConvertItem(destTmp, null, oAppOption));
        }

        return destList;

    }

    /// <summary>
    /// Pairs source items with existing destination items and converts each source item into its
    /// partner in place; returns how many were overwritten. Example: destination flags [Modified,
    /// NotRegistered, Deleted, Modified] with intStartIndex 1 give target slots [2, 3]; source
    /// flags [Registered, Deleted, Appended, Modified] then write source 0 into slot 2 and source 2
    /// into slot 3, stop before source 3, and return 2.
    /// </summary>
    public static int MoveCollection(DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
    {

        //格納先配列
        int intDestIndex = default(int);
        // Holds the destination indexes that may be overwritten, in ascending order; it grows one
        // slot per match.
        int[] iTemp = null;
        int intCounter = 0;
        int intCounter2 = 0;


            //2) インデックス指定のコピー先の位置から、EditFlagが”編集なし”以外のアイテムに、配列に各アイテムのインデックスを格納する
            //　　指定されたインデックスが最大の場合は、加工対象となる情報がないため、処理終了
            if (intStartIndex > destList.Count - 1) { goto END_PROC; }

            // Only items at or after intStartIndex are candidates; items flagged anything other
            // than Deleted or Modified are never overwritten.
            for (intDestIndex = intStartIndex; intDestIndex <= destList.Count - 1; intDestIndex++)
            {
                switch (destList[intDestIndex].EditFlag)
                {
                    //削除か変更の場合、編集対象&通常情報をコピー
                    case CEnumDefine.EEditFlag.Deleted:
                    case CEnumDefine.EEditFlag.Modified:
                        // Array.Resize on a null array allocates it, so the first match creates a
                        // one-element array.
                        System.Array.Resize(ref iTemp, intCounter + 1);
                        iTemp[intCounter] = intDestIndex;
                        intCounter += 1;
                    break;
                }
            }

            //3) ソースのアイテム数分ループして以下を行う
            //　　2)で取得した全てのインデックスがコピー完了した時点で、ループを抜けて終了する
            //   コピー
            if (intCounter > 0)
            {
                // Source items are consumed in enumeration order and matched to target slots in
                // the order those slots were found.
                foreach (DataObjectV79.Device.UserAuth.CUserInfo source in sourceList)
                {
                    // Stops once every collected slot has been filled, so surplus source items are
                    // ignored.
                    if (intCounter2 >= intCounter) { break; }
                    // Source items with any other flag, such as Deleted or NotRegistered, are
                    // skipped and do not use up a slot.
                    switch (source.EditFlag)
                    {
                        //新規か変更の場合に更新
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // The existing destination object is passed as dest, so the instance
                            // already in destList is updated and its position is kept.
                            ConvertItem(source, destList[iTemp[intCounter2]], oAppOption);
                            intCounter2 += 1; //カウンタアップ
                        break;
                    }
                }
            }

END_PROC:;
        // Returns 0 when intStartIndex is past the end of destList, when no Deleted or Modified
        // item follows it, or when no source item qualifies; otherwise returns the number of slots
        // filled, which never exceeds the number of slots collected.
        return intCounter2;

    }
    /// <summary>
    /// ユーザー情報変換関数
    /// </summary>
    /// <param name="source">ユーザー情報PSAV74</param>
    /// <param name="dest">ユーザー情報PSAV611</param>
    /// <param name="oAppOption">製品分けオブジェクト</param>
    /// <returns>ユーザー情報PSAV611</returns>
    /// <remarks></remarks>
    public static CUserInfo ConvertItem(DataObjectV79.Device.UserAuth.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
    {

        //nullの場合は処理終了
        if (source == null)
        {
            // A null source yields null even when a dest was supplied, and that dest is left
            // unchanged.
            return null;
        }
        // A supplied dest is reused, so fields this method does not assign keep their earlier
        // values.
        if (dest == null)
        {
            //変換先PSA情報を生成
            dest = new CUserInfo();
        }
            //--------------------------
            // 認証ユーザー設定
            //--------------------------
            DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
            // Because the ref argument is null, a new V611 setting is always built and replaces
            // any setting dest already had. The reference-level and card-data writes below go into
            // this new object.
            dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

            //--------------------------
            // 認証ユーザーデータ設定
            //--------------------------
            if (source.UserAuthData != null)
            {
                    // The comparison is exact and case-sensitive. For any other method, or when
                    // UserAuthData is null, dest.UserAuthData is not touched.
                    if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                    {
                        dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                        dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                        dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                        dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                        dest.UserAuthData.CardType = source.UserAuthData.CardType;
                        // The card data comes from the source's authentication settings, not from
                        // UserAuthData, and is placed on the setting object created above.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                    }
            }

            //--------------------------
            // 認証アカウント設定
            //--------------------------
            if (source.AuthCounter != null)
            {
                // A new counter object is created even when dest is reused, so old counter lists
                // are discarded rather than merged.
                dest.AuthCounter = new DataObjectV611.Device.UserAuth.Parameter.CAuthCounter();

                    int index = 0;
                    dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                    dest.AuthCounter.UserType = source.AuthCounter.UserType;

                    // totalcounterlist
                    dest.AuthCounter.TotalCounterList = new CTypeCounterCollection();
                    // Each list is rebuilt element by element in source order. A fresh null ref
                    // for each element makes ConvertTypeCounter allocate a separate object per
                    // entry.
                    for (index = 0; index <= source.AuthCounter.TotalCounterList.Count - 1; index++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[index], ref refNull2));
                    }
                    // copycounterlist
                    dest.AuthCounter.CopyCounterList = new CTypeCounterCollection();
                    for (index = 0; index <= source.AuthCounter.CopyCounterList.Count - 1; index++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[index], ref refNull3));
                    }
                    // printcounterlist
                    dest.AuthCounter.PrintCounterList = new CTypeCounterCollection();
                    for (index = 0; index <= source.AuthCounter.PrintCounterList.Count - 1; index++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[index], ref refNull4));
                    }
                    // scanfaxcounterlist
                    dest.AuthCounter.ScanFaxCounterList = new CTypeCounterCollection();
                    for (index = 0; index <= source.AuthCounter.ScanFaxCounterList.Count - 1; index++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[index], ref refNull5));
                    }
                    // totalsizecounterlist
                    dest.AuthCounter.TotalSizeCounterList = new CSizeCounterCollection();
                    // Size counters are converted with ConvertSizeCounter, which copies the size
                    // code instead of a counter type.
                    for (index = 0; index <= source.AuthCounter.TotalSizeCounterList.Count - 1; index++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[index], ref refNull6));
                    }

                //' 20230417_1 TASKBB-311 参照レベル設定
                //--------------------------
                // 参照レベル設定
                //--------------------------
                    // 参照レベルを使用する
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    // 参照レベル
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                //--------------------------
                // 参照グループ設定
                //--------------------------
                    //№１～２０の参照グループのインスタンスを作成する
                    for (int intIndex = 1; intIndex <= 20; intIndex++)
                    {
                        // 参照グループデータ
                        CUserReferLicenceGroup oGroupList = new CUserReferLicenceGroup();
                        // Appends 20 reference groups numbered "1" through "20" with no data
                        // copied from the source. Like the reference-level copy above, this runs
                        // only when source.AuthCounter is not null.
                        oGroupList.ReferGroupNo = intIndex.ToString();
                        // 保有ライセンスリストに追加
                        dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(oGroupList);
                    }

                //' 20230417_1 TASKBB-311
            }

            //--------------------------
            // 編集フラグ設定
            //--------------------------
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            //--------------------------
            // カウンタクリア
            //--------------------------
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


        // The returned object is the same instance as a supplied dest, or the newly created one
        // otherwise.
        return dest;

    }
    /// <summary>
    /// ユーザー情報認証ユーザー設定変換関数
    /// </summary>
    /// <param name="source">ユーザー情報PSAV74 認証ユーザー設定</param>
    /// <param name="dest">ユーザー情報PSAV611 認証ユーザー設定</param>
    /// <param name="oAppOption">製品分けオブジェクト</param>
    /// <returns>ユーザー情報PSAV611 認証ユーザー設定</returns>
    /// <remarks></remarks>
    public static CAuthUserSetting ConvertAuthUserSetting(DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
    {

        // When the caller passes null, the new object is also written back through ref, so the
        // caller's variable and the return value refer to the same instance.
        if (dest == null)
        {
            //変換先PSA情報を生成
            dest = new CAuthUserSetting();
        }
            // Scalar settings are copied value for value with no conversion.
            dest.AuthNo = source.AuthNo; // 連番
            dest.UserType = source.UserType; // ユーザー種類
            dest.Address = source.Address; // アドレス帳番号
            dest.UserName = source.UserName; // ユーザー名
            dest.OverWritePassword = source.OverWritePassword;
            dest.Password = source.Password; // パスワード
            dest.TargetTrackType = source.TargetTrackType; // 対象トラック情報
            dest.TrackID = source.TrackID; // トラック基本情報 RedmineNo.1282
            dest.TrackName = source.TrackName; // トラック名
            dest.IconID = source.IconID; // アイコン
            dest.AccountStop = source.AccountStop; // アカウント停止
                // Only the listed members of TotalPrint, BwPrint, ColorPrint and ColorSend are
                // assigned; they are written into the sub-objects dest already holds.
                dest.TotalPrint.Limit = source.TotalPrint.Limit;
                dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                dest.BwPrint.Limit = source.BwPrint.Limit;
                dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                dest.ColorPrint.Limit = source.ColorPrint.Limit;
            dest.ColorSend.IsSend = source.ColorSend.IsSend; // ドキュメントボックスへのカラー送信

                dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                // These three settings are mapped through CCommon using oAppOption, so the product
                // option can change the resulting value.
                dest.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitV79toV611forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                dest.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitV79toV611forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                dest.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitV79toV611forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
                // The scan and fax settings are copied unchanged, without the mapping applied to
                // the three settings above.
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                // Both forms of the box-number limit, IsLimitOn/Limit and LimitOn/LimitValue, are
                // copied.
                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
        return dest;

    }
    /// <summary>
    /// ユーザー情報CTypeCounterクラス変換関数
    /// </summary>
    /// <param name="source">ユーザー情報PSAV74 CTypeCounterクラス</param>
    /// <param name="dest">ユーザー情報PSAV611 CTypeCounterクラス</param>
    /// <returns>ユーザー情報PSAV611 CTypeCounterクラス</returns>
    /// <remarks></remarks>
    public static DataObjectV611.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV611.Device.UserAuth.Parameter.CTypeCounter dest)
    {

        // ConvertItem always passes null here, so each counter entry gets a new object.
        if (dest == null)
        {
            //変換先PSA情報を生成
            dest = new DataObjectV611.Device.UserAuth.Parameter.CTypeCounter();
        }
            // Copies only the counter type and the count.
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
        return dest;

    }

    /// <summary>
    /// ユーザー情報CSizeCounterクラス変換関数
    /// </summary>
    /// <param name="source">ユーザー情報PSAV74 CSizeCounterクラス</param>
    /// <param name="dest">ユーザー情報PSAV611 CSizeCounterクラス</param>
    /// <returns>ユーザー情報PSAV611 CSizeCounterクラス</returns>
    /// <remarks></remarks>
    public static DataObjectV611.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV611.Device.UserAuth.Parameter.CSizeCounter dest)
    {

        // Same allocate-if-null rule as ConvertTypeCounter; the new instance is also returned to
        // the caller through ref.
        if (dest == null)
        {
            dest = new DataObjectV611.Device.UserAuth.Parameter.CSizeCounter();
        }
            // Copies only the size code and the count.
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
        return dest;

    }
    //2018/11/26 追加(S)
}
}
//2019/03/15 追加(E)
