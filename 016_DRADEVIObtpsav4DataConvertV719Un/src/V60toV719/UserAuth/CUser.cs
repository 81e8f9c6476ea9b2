// Written from the V60toV79 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V60toV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V60toV719.Common;

/// <summary>
/// Converts user records from the V60 data objects into V719 data objects. It either builds a new
/// collection or overwrites flagged slots of an existing destination collection in place.
/// </summary>
public class CUser
{

#region User

    /// <summary>
    /// ユーザー情報移行用(一括)
    /// </summary>
    /// <param name="sourceList">移行元ユーザー情報リスト</param>
    /// <param name="oAppOption">パラメーター</param>
    /// <returns>移行先ユーザー情報リスト</returns>
    /// <remarks>一括移行</remarks>
    /// <history>2013/01/09  ユーザー情報を追加(V2.7)</history>
    /// <history>2014/01/17  エラーハンドル機能追加(V5.5対応)</history>
    /// <history>2016/04/12  カラー設定削除(1634)に伴う処理削除</history>
    public static DataObjectV719.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV60.Device.UserAuth.CUserInfoCollection sourceList, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        //移行先データリスト
        DataObjectV719.Device.UserAuth.CUserInfoCollection oDataOut = new DataObjectV719.Device.UserAuth.CUserInfoCollection();

        //CollecitonBaseに対応するため変換に変更
        foreach (DataObjectV60.Device.UserAuth.CUserInfo OldItem in sourceList)
        {
            // A null dest makes ConvertItem create each destination item. A null source item
            // yields a null entry in the output.
            oDataOut.Add(ConvertItem(OldItem, null, oAppOption, IsMonochrome));
        }

        // The output has one entry per source entry, in source order.
        return oDataOut;

    }

    /// <summary>ユーザー情報移行処理(個別)</summary>
    /// <param name="destList">ユーザー情報最新バージョン</param>
    /// <param name="sourceList">ユーザー情報過去バージョン</param>
    /// <param name="intStartIndex">移行対象の開始位置</param>
    /// <returns>移行件数</returns>
    /// <history>
    /// <para>2013/01/24  新規作成</para>
    /// <para>2013/08/21  リストから取得する際にコピーではなく参照を取得するよう変更</para>
    /// <para>2013/09/27  V2.6パッチ適用</para>
    /// <para>2013/12/12  介在者の状態変更(V5.5対応)</para>
    /// <para>2014/01/17  エラーハンドル機能追加(V5.5対応)</para>
    /// <para>2016/04/12  カラー設定削除(1634)による処理削除</para>
    /// </history>
    public static int MoveCollection(DataObjectV60.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV719.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {

        //移行済みリスト
        int[] intHistoryArray = null;
        //移行済みリスト件数
        int intHistoryCount = 0;
        //移行済み用ループカウンター
        int intNo = 0;
            // Migration runs only when intStartIndex is not past the last index. Otherwise
            // nothing is changed and 0 is returned.
            if (intStartIndex <= destList.Count - 1)
            {
                //移行済みリスト作成
                for (int intLoop = intStartIndex; intLoop <= destList.Count - 1; intLoop++)
                {
                    //移行処理済
                    if ((destList[intLoop].EditFlag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended  | destList[intLoop].EditFlag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted))
                    {
                        // A destination index is recorded only when its entry is flagged Appended
                        // or Deleted. The array grows by one per hit, starting from null.
                        System.Array.Resize(ref intHistoryArray, intHistoryCount + 1);
                        intHistoryArray[intHistoryCount] = intLoop;
                        intHistoryCount += 1;
                    }
                }

                // When no index was recorded, sourceList is not enumerated and 0 is returned.
                if (intHistoryCount > 0)
                {

                    //介在者を一旦作成
                    foreach (DataObjectV60.Device.UserAuth.CUserInfo OldItem in sourceList)
                    {

                        // The switch compares against V60 flag values, because sourceList holds
                        // V60 objects.
                        switch (OldItem.EditFlag)
                        {

                            case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted:

                                // The k-th source item flagged Create, Update or Delete is written
                                // into the k-th flagged destination index, so order, not identity,
                                // pairs them. Flagged source items beyond the recorded indices are
                                // not written.
                                if (intNo >= intHistoryCount) break;
                                // The recorded destination object is updated in place, and its
                                // EditFlag becomes the mapped source flag. Example from index 0:
                                // destination flags Appended, Registered, Deleted give indices {0,
                                // 2}. Source flags Modified, Registered, Appended, Deleted send
                                // source 0 to dest 0 and source 2 to dest 2, source 3 is skipped,
                                // and the method returns 2.
                                ConvertItem(OldItem, destList[intHistoryArray[intNo]], oAppOption, IsMonochrome);
                                intNo += 1;

                            break;
                        }
                    }
                }
            }


        // The count of destination entries overwritten, never more than intHistoryCount.
        return intNo;
    }

    /// <summary>
    /// ユーザー情報移行処理
    /// </summary>
    /// <param name="source">移行元ユーザー情報クラス(V6.0)</param>
    /// <param name="dest">移行先ユーザー情報クラス(V6.9)</param>
    /// <param name="oAppOption">パラメーター</param>
    /// <returns>変換後のデータオブジェクト</returns>
    /// <history>
    /// <para>2013/01/09  ユーザー情報を追加(V2.7)</para>
    /// <para>2013/01/22  機能不可の場合、全てのデータを機能不可データに変換するよう、menthod9を修正</para>
    /// <para>2014/01/17  エラーハンドル機能追加(V5.5対応)</para>
    /// <para>2015/07/10  Copy2,Print2,PrintSendの既定値を初期値にする(V6.0対応)</para>
    /// <para>2016/04/12  カラー設定削除(1634)による処理削除</para>
    /// </history>
    public static DataObjectV719.Device.UserAuth.CUserInfo ConvertItem(DataObjectV60.Device.UserAuth.CUserInfo source, DataObjectV719.Device.UserAuth.CUserInfo dest, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {

        int intLoop = default(int);
        int intGroupNo = default(int);

        DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup oUserReferLicenceGroup = default(DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup); // ユーザー参照可能ライセンスグループクラス
        // oDatOut is only a second name for dest. It is cleared before returning, which does not
        // affect the returned object.
        DataObjectV719.Device.UserAuth.CUserInfo oDatOut = default(DataObjectV719.Device.UserAuth.CUserInfo);
        DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting oAuthUserSetting = default(DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting);
        DataObjectV719.Device.UserAuth.Parameter.CUserAuthData oUserAuthData = default(DataObjectV719.Device.UserAuth.Parameter.CUserAuthData);
        DataObjectV719.Device.UserAuth.Parameter.CAuthCounter oAuthCounter = default(DataObjectV719.Device.UserAuth.Parameter.CAuthCounter);
        DataObjectV719.Device.UserAuth.Parameter.CTypeCounter oTypeCounter = default(DataObjectV719.Device.UserAuth.Parameter.CTypeCounter);
        DataObjectV719.Device.UserAuth.Parameter.CSizeCounter oSizeCounter = default(DataObjectV719.Device.UserAuth.Parameter.CSizeCounter);
        DataObjectV719.Device.UserAuth.Parameter.CUserReferLevelSetting oUserReferLevelSetting = default(DataObjectV719.Device.UserAuth.Parameter.CUserReferLevelSetting);
        DataObjectV719.Device.UserAuth.Parameter.CUserReferGroupSetting oUserReferGroupSetting = default(DataObjectV719.Device.UserAuth.Parameter.CUserReferGroupSetting);


        // A null source gives null and leaves dest untouched.
        if (source == null)
        {
            return null;
        }

        if (dest == null)
        {
            //移行先データがなければInstance
            dest = new DataObjectV719.Device.UserAuth.CUserInfo();
        }
        //移行先データ
        oDatOut = dest;

        // 認証ユーザー設定
        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
        // ConvertAuthUserSetting gets a null destination, so the user's AuthUserSetting is
        // replaced by a newly built one, not merged. source.AuthUserSetting must not be null.
        oDatOut.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);

        if (source.UserAuthData != null)
        {
            // This takes the object already on the destination rather than a new one, so card data
            // below is written into dest.UserAuthData, which must exist at that point.
            oUserAuthData = oDatOut.UserAuthData;

            // Only the exact method string "CardAuth" copies auth data. Any other method leaves
            // the destination's UserAuthData as it was.
            if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
            {
                //移行データ
                oUserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                oUserAuthData.AuthNo = source.UserAuthData.AuthNo;
                oUserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                oUserAuthData.AuthData = source.UserAuthData.AuthData;
                oUserAuthData.CardType = source.UserAuthData.CardType;
                // This writes into the AuthUserSetting built at the start of the method. If it ran
                // before that replacement, the value would be lost.
                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
            }

            // Clears only the local alias; the destination keeps the updated object.
            oUserAuthData = null;
        }

        // 認証カウンター
        if (source.AuthCounter != null)
        {

            // 認証カウンター
            oDatOut.AuthCounter = new DataObjectV719.Device.UserAuth.Parameter.CAuthCounter();

            oAuthCounter = oDatOut.AuthCounter;

            oAuthCounter.AuthNo = source.AuthCounter.AuthNo;
            oAuthCounter.UserType = source.AuthCounter.UserType;

            // カウンター情報取得設定
            intLoop = 0;

            // カウンター種別（合計）
            oAuthCounter.TotalCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();

            // Each list is rebuilt from empty, one converted entry per source entry in order, so
            // an empty source list leaves an empty list.
            for (intLoop = 0; intLoop <= source.AuthCounter.TotalCounterList.Count - 1; intLoop++)
            {

                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                // Each entry gets its own null variable, so ConvertTypeCounter creates a distinct
                // object per entry.
                oAuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intLoop], ref refNull2));

            }

            // カウンター種別（コピー）
            oAuthCounter.CopyCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();

            for (intLoop = 0; intLoop <= source.AuthCounter.CopyCounterList.Count - 1; intLoop++)
            {

                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                oAuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intLoop], ref refNull3));

            }

            // カウンター種別（プリント）
            oAuthCounter.PrintCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
            for (intLoop = 0; intLoop <= source.AuthCounter.PrintCounterList.Count - 1; intLoop++)
            {

                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                oAuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intLoop], ref refNull4));

            }

            // カウンター種別（スキャンFAX）
            oAuthCounter.ScanFaxCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
            for (intLoop = 0; intLoop <= source.AuthCounter.ScanFaxCounterList.Count - 1; intLoop++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                oAuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intLoop], ref refNull5));

            }

            // カウンター大きさ（合計）
            oAuthCounter.TotalSizeCounterList = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
            for (intLoop = 0; intLoop <= source.AuthCounter.TotalSizeCounterList.Count - 1; intLoop++)
            {

                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                // Size entries keep their SizeCode and Count, in the same order as the source
                // list.
                oAuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intLoop], ref refNull6));

            }

            oAuthCounter = null;

            // ユーザー権限付与設定
            oUserReferLevelSetting = oDatOut.AuthUserSetting.ReferLicence.ReferLevelSetting;
            // The refer level is copied only inside the AuthCounter branch. Without a source
            // AuthCounter, the refer level and group list stay as the new AuthUserSetting holds
            // them.
            oUserReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            oUserReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
            oUserReferLevelSetting = null;

            // ユーザー権限付与設定
            oUserReferGroupSetting = oDatOut.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Appends 20 group entries to ReferGroupList, numbered as the strings "1" through
            // "20". Apart from that number, each entry is a newly constructed
            // CUserReferLicenceGroup.
            for (intGroupNo = 1; intGroupNo <= 20; intGroupNo++)
            {

                oUserReferLicenceGroup = new DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                oUserReferLicenceGroup.ReferGroupNo = intGroupNo.ToString();
                oUserReferGroupSetting.ReferGroupList.Add(oUserReferLicenceGroup);

            }
            oUserReferGroupSetting = null;
        }

        // The flag goes through CCommon.GetEditFlag because the V60 and V719 enum types differ.
        oDatOut.EditFlag = CCommon.GetEditFlag(source.EditFlag);



        // Copied whether or not the source had auth data or counters.
        oDatOut.IsExecuteCounterClear = source.IsExecuteCounterClear;
        oDatOut = null;
        // Returns the same object that was passed as dest, or the one created for it.
        return dest;
    }

#endregion

    /// <summary>
    /// 認証ユーザー設定
    /// </summary>
    /// <param name="source">旧バージョン(入力)</param>
    /// <param name="dest">最新バージョン(出力)</param>
    /// <returns>最新バージョン(出力)</returns>
    /// <history>
    /// <para>2013/01/09  ユーザー情報を追加(V2.7)</para>
    /// <para>2013/08/21  リストから取得する際にコピーではなく参照を取得するよう変更</para>
    /// <para>2013/09/26  V2.6パッチ適用(TP書式設定①対応)</para>
    /// <para>2014/01/17  エラーハンドル機能追加(V5.5対応)</para>
    /// <para>2016/04/12  カラー設定削除(1634)による処理削除</para>
    /// </history>
    public static DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting dest, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {

        DataObjectV719.Device.UserAuth.Parameter.CTotalPrint oTotalPrint = default(DataObjectV719.Device.UserAuth.Parameter.CTotalPrint);
        DataObjectV719.Device.UserAuth.Parameter.CBwPrint oBwPrint = default(DataObjectV719.Device.UserAuth.Parameter.CBwPrint);
        DataObjectV719.Device.UserAuth.Parameter.CColorPrint oColorPrint = default(DataObjectV719.Device.UserAuth.Parameter.CColorPrint);
        DataObjectV719.Device.UserAuth.Parameter.CUserColorSend oColorSend = default(DataObjectV719.Device.UserAuth.Parameter.CUserColorSend);
        DataObjectV719.Device.UserAuth.Parameter.CFunctionLimit oFunctionLimit = default(DataObjectV719.Device.UserAuth.Parameter.CFunctionLimit);
        DataObjectV719.Device.UserAuth.Parameter.CUserBoxLimit oBoxNumberLimit = default(DataObjectV719.Device.UserAuth.Parameter.CUserBoxLimit);

        if (dest == null)
        {
            //新規作成
            dest = new DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting();
        }

        //InstanceをMe
            // source must not be Nothing, since its members are read without a check.
            dest.AuthNo = source.AuthNo;
            dest.UserType = source.UserType;
            // Plain field copies. Everything here comes straight from source with no conversion of
            // values.
            dest.Address = source.Address;
            dest.UserName = source.UserName;
            dest.OverWritePassword = source.OverWritePassword;
            dest.Password = source.Password;
            dest.TargetTrackType = source.TargetTrackType;
            dest.TrackID = source.TrackID;
            dest.TrackName = source.TrackName;
            dest.IconID = source.IconID;
            dest.AccountStop = source.AccountStop;

            // Each nested group is reached through dest's existing sub-object and filled field by
            // field, so dest must already hold TotalPrint, BwPrint, ColorPrint, ColorSend,
            // FunctionLimit and BoxNumberLimit.
            oTotalPrint = dest.TotalPrint;
            oTotalPrint.Limit = source.TotalPrint.Limit;
            oTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
            oTotalPrint = null;

            // Black-and-white limits are copied unchanged on both colour and monochrome devices.
            oBwPrint = dest.BwPrint;
            oBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            oBwPrint.IsPrint = source.BwPrint.IsPrint;
            oBwPrint.Limit = source.BwPrint.Limit;
            oBwPrint = null;

            // Colour print limits are copied even when IsMonochrome is true.
            oColorPrint = dest.ColorPrint;
            // colorprint
            oColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            oColorPrint.IsPrint = source.ColorPrint.IsPrint;
            oColorPrint.Limit = source.ColorPrint.Limit;
            oColorPrint = null;

            oColorSend = dest.ColorSend;
            // colorsend
            oColorSend.IsSend = source.ColorSend.IsSend;
            oColorSend = null;

            oFunctionLimit = dest.FunctionLimit;
            // The on/off function switches are copied without any monochrome adjustment.
            oFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            oFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            oFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            oFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            oFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            oFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
            oFunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
            oFunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
            oFunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
            oFunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
            oFunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
            oFunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
            oFunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
            oFunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;

            // For a colour device, the three mode strings pass through unchanged.
            if (!IsMonochrome)
            {

                oFunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                oFunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                oFunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;

            }
            else
            {

                // With IsMonochrome true, only the exact string "BlackOnly" is rewritten. Example:
                // "BlackOnly" becomes "All", while any other value, including null, is copied.
                if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                {
                    //旧UIでのBlackOnlyは最下位に戻す
                    oFunctionLimit.EnableCopy2 = "All";
                }
                else
                {
                    oFunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                }

                // Same rewrite as for EnableCopy2, applied to the print mode.
                if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                {
                    //旧UIでのBlackOnlyは最下位に戻す
                    oFunctionLimit.EnablePrint2 = "All";
                }
                else
                {
                    oFunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                }

                // Same rewrite, applied to the print-send mode.
                if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
                {
                    //旧UIでのBlackOnlyは最下位に戻す
                    oFunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    oFunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                }

            }

            // The scan and fax modes are copied whatever IsMonochrome is.
            oFunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
            oFunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
            oFunctionLimit = null;

            oBoxNumberLimit = dest.BoxNumberLimit;
            // All four box-limit values are copied as they are.
            oBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            oBoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            oBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            oBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
            oBoxNumberLimit = null;


        // The object returned is also left in the caller's ref variable.
        return dest;
    }

    /// <summary>
    /// 種別カウンター
    /// </summary>
    /// <param name="source">旧バージョン(入力)</param>
    /// <param name="dest">最新バージョン(出力)</param>
    /// <returns>最新バージョン(出力)</returns>
    /// <history>
    /// <para>2013/01/09  ユーザー情報を追加(V2.7)</para>
    /// <para>2013/09/26  V2.6パッチ適用(TP書式設定①対応)</para>
    /// </history>
    public static DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV60.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        // Through the ref parameter, a caller's null variable also receives the new instance.
        // ConvertItem passes a fresh null, so each counter entry is new.
        if (dest == null)
        {
            //新規作成
            dest = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounter();
        }
            //InstanceをMe
            dest.CounterType = source.CounterType;
            // source is read without a check, so a null list entry throws.
            dest.Count = source.Count;

        return dest;
    }

    /// <summary>
    /// カウンター大きさ
    /// </summary>
    /// <param name="source">旧バージョン(入力)</param>
    /// <param name="dest">最新バージョン(出力)</param>
    /// <history>
    /// <para>2013/01/09  ユーザー情報を追加(V2.7)</para>
    /// <para>2013/09/26  V2.6パッチ適用(TP書式設定①対応)</para>
    /// </history>
    public static DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV60.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        // Same pattern as ConvertTypeCounter: reuse dest when given, otherwise create it and
        // return it through the ref.
        if (dest == null)
        {
            //新規作成
            dest = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounter();
        }

            //InstanceをMe
            dest.SizeCode = source.SizeCode;
            // Only SizeCode and Count are carried over to the V719 object.
            dest.Count = source.Count;

        return dest;
    }

}
}
