
/*
 * Converts V79 user authentication records into the V61 data model, either as a new collection or
 * by overwriting free items of an existing one. CreateCollection and MoveCollection both hand each
 * item to ConvertItem. ConvertItem builds the user setting through ConvertAuthUserSetting,
 * rebuilds the counter lists through ConvertTypeCounter and ConvertSizeCounter, and maps the edit
 * flag. All members are static and keep no state. oAppOption is passed down only to decide the
 * copy, print and print-send function limits in ConvertAuthUserSetting.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV61.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV61;
    using DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth;
    using Device = DRADEVIO.bt.psa.v4.DataObjectV61.Device;

public class CUser
{
    /// <summary>
    /// Builds a new list with one converted entry per source entry, in source order, whatever its
    /// edit flag. A null source entry yields null from ConvertItem, and that null is passed to Add.
    /// </summary>
    public static Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        Device.UserAuth.CUserInfoCollection destList = default(Device.UserAuth.CUserInfoCollection);
        destList = new Device.UserAuth.CUserInfoCollection();

        foreach (DataObjectV79.Device.UserAuth.CUserInfo sourceItem in sourceList)
        {
            // Passing null as dest makes ConvertItem allocate a fresh V61 object for every entry.
            destList.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo)sourceItem, null, oAppOption));
        }

        return destList;
    }

    /// <summary>
    /// 指定してコレクション内に、入力電文的にコレクションから移動した項目を移動する
    /// </summary>
    /// <param name="sourceList">移動元</param>
    /// <param name="destList">移動先</param>
    /// <param name="intStartIndex">編集位置開始インデックス</param>
    /// <returns>整合後の次の編集位置開始インデックス</returns>
    public static int MoveCollection(DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, ref Device.UserAuth.CUserInfoCollection destList, int intStartIndex, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        //空きを検索（リストの残りの項目が入力電文と同じかそれ以上であることが前提）
        int[] intEmptyIndex = null; //移動先の空きインデックス
        // Free slots are recorded as indexes into destList, from intStartIndex to the end. Source
        // items are later written into them in that same ascending order.
        int intEmptyIndexCount = 0;
        // Counts the slots already filled, and doubles as the position of the next slot to use in
        // intEmptyIndex.
        int intIndex = 0;

            //編集開始位置が最後の項目でない場合
            if (intStartIndex <= destList.Count - 1)
            {
                //空きのインデックスを抽出
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    //空きの項目か判断
                    switch (destList[i].EditFlag)
                    {
                        // Only destination items flagged Appended or Deleted count as free. Items
                        // with any other flag are left untouched.
                        case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            //追加削除

                            //空きインデックスの格納場所を拡張し、インデックスを格納
                            System.Array.Resize(ref intEmptyIndex, intEmptyIndexCount + 1);
                            // The array grows by one element per free slot, so its length matches
                            // intEmptyIndexCount after each hit. Array.Resize on the initial null
                            // creates a one-element array.
                            intEmptyIndex[intEmptyIndexCount] = i;
                            intEmptyIndexCount += 1;
                        break;
                    }
                }

                //空きを検出できた場合
                if (intEmptyIndexCount > 0)
                {
                    //空きの数だけ項目を移動する
                    foreach (DataObjectV79.Device.UserAuth.CUserInfo sourceItem in sourceList)
                    {
                        DataObjectV79.Device.Common.CEnumDefine.EEditFlag eFlag = default(DataObjectV79.Device.Common.CEnumDefine.EEditFlag);
                        eFlag = sourceItem.EditFlag;
                        switch (eFlag)
                        {
                            // Only Registered and Modified source items are written. Appended,
                            // Deleted or any other flag is skipped without using a slot. Example:
                            // destList flags Registered, Registered, Deleted, Appended, Modified
                            // with intStartIndex 1 give slots 2 and 3. Source flags Appended,
                            // Registered, Modified, Registered then write the Registered item to
                            // slot 2 and the Modified item to slot 3, skip the Appended item, and
                            // return 2.
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:

                                // Free slots are filled in ascending index order, one per
                                // qualifying source item. Once every collected slot is used, the
                                // remaining source entries are not written.
                                if (intIndex >= intEmptyIndexCount) break;
                                // ConvertItem fills the existing destination object in place, so
                                // its return value is not needed. The item keeps its position in
                                // destList but takes the edit flag converted from the source.
                                ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo)sourceItem, destList[intEmptyIndex[intIndex]], oAppOption);
                                intIndex += 1;

                            break;
                        }
                    }
                }
            }

        // This is the number of items written, not a position in destList. It is 0 when
        // intStartIndex is past the last item, or when no slot is flagged Add or Delete.
        return intIndex;
    }
    /// <summary>
    /// Returns null for a null source. Otherwise it fills dest, or a new object when dest is null,
    /// and returns it. The authentication setting is always replaced by a newly built object. Card
    /// data and counters are written only when their source parts are present, so a reused dest
    /// keeps its previous UserAuthData and AuthCounter when the source lacks them.
    /// </summary>
    public static DataObjectV61.Device.UserAuth.CUserInfo ConvertItem(DataObjectV79.Device.UserAuth.CUserInfo source, DataObjectV61.Device.UserAuth.CUserInfo dest, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        if (source == null)
        {
            return null;
        }

        if (dest == null)
        {
            dest = new DataObjectV61.Device.UserAuth.CUserInfo();
        }

            // The null ref argument makes ConvertAuthUserSetting allocate a new setting, so
            // dest.AuthUserSetting is replaced rather than updated. source.AuthUserSetting must be
            // non-null, because its fields are read without a check.
            DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
            dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

            if (source.UserAuthData != null)
            {
                    // The comparison is exact and case-sensitive. For any other method, or a null
                    // one, dest.UserAuthData is left as it was.
                    if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                    {
                        dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                        dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                        dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                        dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                        dest.UserAuthData.CardType = source.UserAuthData.CardType;
                        // CardAuthData is not copied by ConvertAuthUserSetting, so it is set here.
                        // This step must run after that call, which replaces dest.AuthUserSetting
                        // and would otherwise drop the value.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                    }
            }

            //V6.1.0.0
            if (source.AuthCounter != null)
            {
                // The V61 counter object is always built afresh. When source.AuthCounter is null,
                // this whole block is skipped, including the refer level and refer group settings
                // below.
                dest.AuthCounter = new DataObjectV61.Device.UserAuth.Parameter.CAuthCounter();

                    dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                    dest.AuthCounter.UserType = source.AuthCounter.UserType;

                    int i = default(int);
                    i = 0;
                    // Each of the five lists is rebuilt in source order with one new counter per
                    // entry. Each source list must be non-null, because Count is read without a
                    // check. A fresh null local passed by ref makes every converter call allocate
                    // a separate object.
                    dest.AuthCounter.TotalCounterList = new DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                    }
                    dest.AuthCounter.CopyCounterList = new DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                    }
                    dest.AuthCounter.PrintCounterList = new DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                    }
                    dest.AuthCounter.ScanFaxCounterList = new DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                    }

                    dest.AuthCounter.TotalSizeCounterList = new DataObjectV61.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                    }


                //#17380  カウンター設定(V6.1)の公開
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                //V7.4.0.0 (#31158)
                    // Appends groups numbered "1" to "20" as strings. Only ReferGroupNo is set,
                    // and no group settings are read from the source.
                    for (int groupNo = 1; groupNo <= 20; groupNo++)
                    {
                        // The group list belongs to the AuthUserSetting created earlier in this
                        // call, so the twenty entries go into that new object, not into the
                        // setting dest held before.
                        DataObjectV61.Device.UserAuth.Parameter.CUserReferLicenceGroup oCUserReferLicenceGroup = new DataObjectV61.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                        oCUserReferLicenceGroup.ReferGroupNo = groupNo.ToString();
                        dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(oCUserReferLicenceGroup);
                    }
            }

            // The edit flag is set from the source flag through the helper, replacing whatever
            // flag a reused slot had.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

        return dest;
    }

    /// <summary>
    /// Copies the V79 user setting into dest through the ref parameter. When dest is null it is
    /// created, so the caller's variable then holds the new object too, and that same object is
    /// returned. The nested limit groups are written into dest's existing sub-objects rather than
    /// replaced, so TotalPrint, BwPrint, ColorPrint, ColorSend, FunctionLimit and BoxNumberLimit
    /// must be present on both source and dest.
    /// </summary>
    public static DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting dest, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {

        if (dest == null)
        {
            dest = new DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting();
        }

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
                dest.TotalPrint.Limit = source.TotalPrint.Limit;
                dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                dest.BwPrint.Limit = source.BwPrint.Limit;

                dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                dest.ColorPrint.Limit = source.ColorPrint.Limit;

                dest.ColorSend.IsSend = source.ColorSend.IsSend;

                //V6 機能ごとに項目が定義されているため、    IsEnable* を設定する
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

                //          レジストリの内容に応じて機能を設定できない場合があるため追加
                dest.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitV79toV61forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                dest.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitV79toV61forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                dest.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV79toV61forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
                // Scan and fax limits are copied unchanged. Only the copy, print and print-send
                // values above go through the option-dependent helper.
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2; //V6.0.0.0
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2; //V6.0.0.0

                // Both box-limit pairs, IsLimitOn with Limit and LimitOn with LimitValue, are
                // copied independently; neither is derived from the other.
                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


        return dest;
    }

    /// <summary>
    /// CTypeCounterをV6.1の電文に変換します。
    /// </summary>
    /// <param name="source">変換元</param>
    /// <param name="dest">変換先</param>
    /// <returns>変換されたCTypeCounter</returns>
    public static DataObjectV61.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV61.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        // Creates dest when null, assigning it through ref so the caller sees it. It then copies
        // CounterType and Count and returns that same object. source must be non-null.
        if (dest == null)
        {
            dest = new DataObjectV61.Device.UserAuth.Parameter.CTypeCounter();
        }


            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
        return dest;

    }

    /// <summary>
    /// CSizeCounterをV6.1の電文に変換します。
    /// </summary>
    /// <param name="source">変換元</param>
    /// <param name="dest">変換先</param>
    /// <returns>変換されたCSizeCounter</returns>
    public static DataObjectV61.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV61.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        // Follows the same pattern as ConvertTypeCounter, copying SizeCode and Count instead.
        if (dest == null)
        {
            dest = new DataObjectV61.Device.UserAuth.Parameter.CSizeCounter();
        }


            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
        return dest;

    }


}
}
