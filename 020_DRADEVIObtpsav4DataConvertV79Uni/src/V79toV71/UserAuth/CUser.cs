

/*
 * Converts V79 authenticated-user records into V71 user records, either into a new collection or
 * by overwriting chosen entries of an existing one. CreateCollection and MoveCollection both go
 * through ConvertItem. ConvertItem rebuilds the auth user setting with ConvertAuthUserSetting,
 * copies card data only for card authentication, and rebuilds the counter lists with
 * ConvertTypeCounter and ConvertSizeCounter. The app option is used only for the copy, print and
 * print-send limits, which are handed to the common helper. No state is kept between calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV71.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter;
    using static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine;
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV71.Common;

public class CUser
{
    //----------------------------------------------------------------------------
    //
    //   機能：格納するコレクションを生成
    //
    //   引数：source：コピー元コレクション
    //
    //   備考:
    //
    //----------------------------------------------------------------------------
    public static DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
    {

        //戻り値と一時変数の宣言
        DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection objReturnCollection = new DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection();

        // One converted entry per source entry, in source order; dest is null, so each result is a
        // new V71 object, and an empty source gives an empty collection.
        foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo objTempData in sourceList)
        {

            // A null source entry makes ConvertItem return null, and that null is what gets added.
            objReturnCollection.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo)objTempData, null, oAppOption));

        }

        //処理の終了
        return objReturnCollection;

    }

    //----------------------------------------------------------------------------
    //
    //   機能：コレクションに格納するコレクションを生成
    //
    //   引数：ByVal sourceList：変換元コレクション
    //         ByRef destList：変換先コレクション
    //         ByVal intStartIndex：変換先コレクションの検索開始インデックス
    //
    //   備考:
    //
    //----------------------------------------------------------------------------
    public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
    {


        // Writable destination positions, grown one slot per match; Array.Resize allocates the
        // array on the first one.
        int[] intChangedArray = null;
        // Number of writable slots found in the first pass.
        int intLoop = 0;
        // Next writable slot to fill and, at the end, the number of entries written, which is
        // returned.
        int intSearchIndex = 0;

        int intDestCount = default(int);
            // Nothing is written and 0 is returned when intStartIndex is past the last index.
            if (intStartIndex <= destList.Count - 1)
            {
                // First pass: from intStartIndex to the end, slots flagged Appended or Modified
                // become writable. Registered and Deleted slots are listed but skipped, as is any
                // other flag. The track converter makes the opposite choice and writes Registered
                // and Deleted slots.
                for (intDestCount = intStartIndex; intDestCount <= destList.Count - 1; intDestCount++)
                {
                    switch (destList[intDestCount].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified:

                            System.Array.Resize(ref intChangedArray, intLoop + 1);

                            //変更対象のインデックスを格納
                            intChangedArray[intLoop] = intDestCount;
                            intLoop += 1;

                            break;
                        case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted:

                        break;
                    }

                }

                // With no writable slot the source is not read and 0 is returned.
                if (intLoop > 0)
                {

                    //変換元よりコピー
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo objTempData in sourceList)
                    {
                        // Source entries flagged Appended, Registered or Deleted fill writable
                        // slots in source order; any other flag falls to default and is skipped.
                        // Example: dest flags Registered, Modified, Appended with intStartIndex 0
                        // record slots 1 and 2. A source of Deleted, then an unlisted flag, then
                        // Registered writes source 0 into slot 1 and source 2 into slot 2, and
                        // returns 2.
                        switch (objTempData.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // This break leaves only the switch: once every slot is filled the
                                // loop goes on without writing, so extra source entries are
                                // dropped.
                                if (intSearchIndex >= intLoop) break;
                                // The slot is changed in place and the returned reference is that
                                // same slot, so it is not stored.
                                ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo)objTempData, destList[intChangedArray[intSearchIndex]], oAppOption);

                                intSearchIndex += 1;
                                break;
                            default:
                            break;
                        }

                    }

                }

            }


        return intSearchIndex;

    }

    //----------------------------------------------------------------------------
    //
    //   機能：格納するコレクションの要素を生成
    //
    //   引数：source：コピー元のユーザー情報
    //
    //   備考:
    //
    //----------------------------------------------------------------------------
    public static DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
    {

        // A null source yields null; a supplied dest is updated in place, otherwise a new user is
        // created.
        if (source == null) { return null; }
        if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo(); }

            DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
            // The null reference makes ConvertAuthUserSetting create a new setting, so
            // AuthUserSetting is always replaced. This must run before the card copy below, which
            // writes CardAuthData into that new object and would otherwise be lost when it is
            // replaced.
            dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

            if (source.UserAuthData != null)
            {


                    // Card data is copied only when the method is exactly "CardAuth"; any other
                    // method leaves dest.UserAuthData as it was, and a null UserAuthData skips
                    // this block.
                    if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                    {

                        dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                        dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                        dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                        dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                        dest.UserAuthData.CardType = source.UserAuthData.CardType;
                        // ConvertAuthUserSetting does not set CardAuthData, so this is the only
                        // place it is copied.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;

                    }


            }

            // Without source counters dest.AuthCounter is left unchanged, and no refer groups are
            // added below.
            if (source.AuthCounter != null)
            {
                // A new counter object and new lists replace whatever a reused dest held.
                dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthCounter();
                    dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                    dest.AuthCounter.UserType = source.AuthCounter.UserType;

                    int dwLoopCount = 0;

                    //総印刷枚数カウンタリスト
                    dest.AuthCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection();
                    // An empty list gives Count - 1 = -1, so no pass runs; each entry gets its own
                    // null reference, so a separate object is created per entry.
                    for (dwLoopCount = 0; dwLoopCount <= source.AuthCounter.TotalCounterList.Count - 1; dwLoopCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[dwLoopCount], ref refNull2));
                    }

                    //コピー枚数カウンタリスト
                    dest.AuthCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (dwLoopCount = 0; dwLoopCount <= source.AuthCounter.CopyCounterList.Count - 1; dwLoopCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[dwLoopCount], ref refNull3));
                    }

                    //印刷枚数カウンタリスト
                    dest.AuthCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (dwLoopCount = 0; dwLoopCount <= source.AuthCounter.PrintCounterList.Count - 1; dwLoopCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[dwLoopCount], ref refNull4));
                    }

                    //スキャン、ファクス受信枚数カウンタリスト
                    dest.AuthCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (dwLoopCount = 0; dwLoopCount <= source.AuthCounter.ScanFaxCounterList.Count - 1; dwLoopCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[dwLoopCount], ref refNull5));
                    }

                    //USBメモリー印刷サイズ別カウンタリスト
                    dest.AuthCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (dwLoopCount = 0; dwLoopCount <= source.AuthCounter.TotalSizeCounterList.Count - 1; dwLoopCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[dwLoopCount], ref refNull6));
                    }


                //参照権限(機能制限設定)
                    // Refer level settings are copied only inside the counter check, so a source
                    // without counters leaves them as the new setting object holds them.
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                //参照権限(機能制限グループ設定)
                    DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CUserReferLicenceGroup objReferLicenceGroup = default(DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CUserReferLicenceGroup);

                    // Adds exactly twenty groups, ReferGroupNo "1" through "20" as strings,
                    // carrying only the number. Nothing is read from the source's group settings,
                    // and the groups go into the list of the AuthUserSetting created above.
                    for (int i = 1; i <= 20; i += 1)
                    {

                        objReferLicenceGroup = new DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                        objReferLicenceGroup.ReferGroupNo = i.ToString();

                        dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(objReferLicenceGroup);

                    }


            }
            // The flag is mapped between the two enum types by the shared helper; this and the
            // counter-clear flag are set whether or not counters or card data were present.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


        return dest;

    }
    //----------------------------------------------------------------------------
    //
    //   機能：CAuthUserSetting型のコレクションの要素を生成
    //
    //   引数：source：コピー元のデータ
    //         dest：変換先データ
    //
    //   戻り：生成したインスタンス
    //
    //----------------------------------------------------------------------------
    public static DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
    {
        // Only a null dest gets a new object; source is read without a null check, so it must not
        // be null.
        if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting(); }
            dest.AuthNo = source.AuthNo;
            dest.UserType = source.UserType;
            dest.Address = source.Address;
            dest.UserName = source.UserName;
            dest.OverWritePassword = source.OverWritePassword;
            dest.Password = source.Password;
            dest.TargetTrackType = source.TargetTrackType;
            dest.TrackID = source.TrackID;
            dest.TrackName = source.TrackName;
            dest.IconID = source.IconID;
            dest.AccountStop = source.AccountStop;
                // The nested limit objects are written into rather than replaced, so they must
                // already exist on dest.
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
                dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                //V50
                dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                //V50eLinc4_4
                dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                //V50eLinc4_4_5
                dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;

                // Copy, print and print-send limits go through the common helper with the app
                // option; the track converter does its monochrome narrowing inline instead. Scan
                // and fax-send are copied as they are.
                dest.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitV79toV71forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                dest.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitV79toV71forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                dest.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitV79toV71forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                // Both pairs of box limit fields, IsLimitOn/Limit and LimitOn/LimitValue, are
                // carried over unchanged.
                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

        return dest;

    }

    //----------------------------------------------------------------------------
    //
    //   機能：CTypeCounter型のコレクションの要素を生成
    //
    //   引数：source：コピー元のデータ
    //         dest：変換先データ
    //
    //   戻り：生成したインスタンス
    //
    //----------------------------------------------------------------------------
    public static DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        // The created object is also stored in the caller's ref variable; only CounterType and
        // Count are copied.
        if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter(); }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return dest;

    }

    //----------------------------------------------------------------------------
    //
    //   機能：CSizeCounter型のコレクションの要素を生成
    //
    //   引数：source：コピー元のデータ
    //         dest：変換先データ
    //
    //   戻り：生成したインスタンス
    //
    //----------------------------------------------------------------------------
    public static DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        // Counterpart of ConvertTypeCounter for counters keyed by SizeCode; the created object
        // likewise lands in the caller's ref variable.
        if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter(); }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;

    }

}
}
