// Written from the V41toV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V41toV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter;
    using V719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

/// <summary>
/// Converts V41 user-authentication records into V719 ones, either into a new collection
/// (CreateCollection) or by overwriting chosen slots of an existing collection (MoveCollection).
/// Both go through ConvertItem, which rebuilds the setting via ConvertAuthUserSetting, copies card
/// data and counters, and fills twenty refer groups. The CAppOption passed down decides whether an
/// enabled function becomes "All" or "BlackOnly".
/// </summary>
public class CUser
{

    /// <summary>
    ///  CUserInfoCollectionオブジェクトを生成する
    /// </summary>
    /// <param name="sourceList">変換元オブジェクト</param>
    /// <param name="oAppOption">App.config値</param>
    /// <returns>CUserInfoCollectionオブジェクト</returns>
    /// <remarks></remarks>
    public static V719.CUserInfoCollection CreateCollection(CUserInfoCollection sourceList, CAppOption oAppOption)
    {

        // Builds a new list with every source item converted into a fresh V719 object, keeping
        // source order.
        V719.CUserInfoCollection destList = new V719.CUserInfoCollection();

        // Each item is converted with a null destination, so ConvertItem allocates a new
        // V719.CUserInfo; a null item comes back as null, and that null is what gets added.
        foreach (CUserInfo oSourceUnitUserInfo in sourceList)
        {
            destList.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo)oSourceUnitUserInfo, null, oAppOption));
        }

        return destList;

    }

    /// <summary>
    ///  CUserInfoCollectionオブジェクトを変換テーブルに沿ってマージする
    /// </summary>
    /// <param name="sourceList">変換元オブジェクト</param>
    /// <param name="destList">マージ先オブジェクト</param>
    /// <param name="intStartIndex">開始インデックス</param>
    /// <returns>マージされたレコード数</returns>
    /// <remarks></remarks>
    public static int MoveCollection(CUserInfoCollection sourceList, ref V719.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
    {

        // Positions in destList of the slots to be overwritten, in ascending order; it stays null
        // until the first slot is found and grows by one element per slot through Array.Resize.
        int[] intEtcIndex = null;
        int intEtcIndexCount = 0;
        // Count of source items written so far; it is both the next position read from intEtcIndex
        // and the method's return value.
        int intBuffCount = 0;
        int intIndex = default(int);

        V719.CUserInfo oDestItem = default(V719.CUserInfo);


            // Merging runs only when intStartIndex is not past the last index of destList.
            // Otherwise nothing is written and 0 is returned.
            if (intStartIndex <= (destList.Count - 1))
            {

                // Slots before intStartIndex are never inspected or written.
                for (intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
                {

                    oDestItem = destList[intIndex];
                    // Only Appended and Modified slots are collected. For example, flags
                    // [Registered, Appended, Modified, Deleted] with intStartIndex 0 give
                    // intEtcIndex [1, 2] and intEtcIndexCount 2.
                    switch (oDestItem.EditFlag)
                    {
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                            //追加、追加・更新の項目のインデクスを控えておく
                            System.Array.Resize(ref intEtcIndex, intEtcIndexCount + 1);
                            intEtcIndex[intEtcIndexCount] = intIndex;
                            intEtcIndexCount += 1;
                        break;
                    }

                }

                // With no collected slot, sourceList is not read at all and 0 is returned.
                if (intEtcIndexCount > 0)
                {

                    //ユーザ情報の項目を更新する
                    foreach (CUserInfo oSourceUnitUserInfo in sourceList)
                    {

                        // Source items flagged Registered, Deleted or Modified are paired in order
                        // with the collected slots, the k-th such item going into the k-th slot;
                        // items with any other flag, Appended included, are skipped without using
                        // a slot.
                        switch (oSourceUnitUserInfo.EditFlag)
                        {

                            case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified:

                                // Once every slot is used, further matching items are passed over
                                // while the loop runs to the end. With 2 slots and 3 matching
                                // items, the third is dropped and 2 is returned.
                                if (intBuffCount >= intEtcIndexCount) break;
                                // The slot object is updated in place, so the return value is not
                                // needed; its EditFlag is replaced by the source item's converted
                                // flag, so an Appended slot can end up Registered or Deleted.
                                ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo)oSourceUnitUserInfo, destList[intEtcIndex[intBuffCount]], oAppOption);
                                intBuffCount += 1;

                            break;
                        }

                    }

                }

            }


        // At most intEtcIndexCount, and fewer when sourceList holds fewer matching items than
        // there are slots.
        return intBuffCount;

    }

    /// <summary>
    ///  CUserInfoオブジェクトを変換する
    /// </summary>
    /// <param name="source">変換元オブジェクト</param>
    /// <param name="dest">変換先オブジェクト</param>
    /// <returns>ユーザー情報オブジェクト</returns>
    /// <remarks></remarks>
    public static V719.CUserInfo ConvertItem(CUserInfo source, V719.CUserInfo dest, CAppOption oAppOption)
    {

        // A null source leaves any given dest unchanged.
        if (source == null)
        {
            //変換元オブジェクトがない場合はNullを返す
            return null;
        }

        // 戻り値用のオブジェクトを生成する
        if (dest == null)
        {
            // A non-null dest is filled in place and returned, which is how MoveCollection
            // overwrites its slots.
            dest = new V719.CUserInfo();
        }



            //ユーザー認証設定情報
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
            // Passing a null ref makes ConvertAuthUserSetting allocate, so dest.AuthUserSetting is
            // always replaced by a new object and anything on a reused slot's old setting is
            // dropped. The card data and refer settings below write into this new object, so this
            // step must come first.
            dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting,  ref refNull1, oAppOption);


            //ユーザー認証データ情報
            if (source.UserAuthData != null)
            {


                    // Only card authentication is copied, by an exact case-sensitive match on the
                    // method string; for any other method dest.UserAuthData keeps whatever it
                    // already held.
                    if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                    {
                        // dest.UserAuthData is written into, not created here, so it must already
                        // exist on dest.
                        dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                        dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                        dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                        dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                        dest.UserAuthData.CardType = source.UserAuthData.CardType;
                        // CardAuthData goes onto the setting built above, not onto
                        // dest.UserAuthData.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                    }



            }


            //カウンタ情報
            if (source.AuthCounter != null)
            {

                // The counter and each of its lists are created anew, so counters on a reused slot
                // are replaced rather than merged; each source list must be non-null since its
                // Count is read.
                dest.AuthCounter = new V719.Parameter.CAuthCounter();

                    dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                    dest.AuthCounter.UserType = source.AuthCounter.UserType;

                    int intIndex = 0;

                    //total count
                    dest.AuthCounter.TotalCounterList = new V719.Parameter.CTypeCounterCollection();
                    // Each entry is converted with a null ref, giving a new V719 object per entry;
                    // the list keeps the source order and length.
                    for (intIndex = 0; intIndex <= source.AuthCounter.TotalCounterList.Count - 1; intIndex++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intIndex], ref refNull2));
                    }

                    //copy count
                    dest.AuthCounter.CopyCounterList = new V719.Parameter.CTypeCounterCollection();
                    for (intIndex = 0; intIndex <= source.AuthCounter.CopyCounterList.Count - 1; intIndex++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intIndex], ref refNull3));
                    }

                    //★供給プリント・・・供給プリントはカウンタ対象外
                    //print count
                    dest.AuthCounter.PrintCounterList = new V719.Parameter.CTypeCounterCollection();
                    for (intIndex = 0; intIndex <= source.AuthCounter.PrintCounterList.Count - 1; intIndex++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intIndex], ref refNull4));
                    }

                    //scanfax count
                    dest.AuthCounter.ScanFaxCounterList = new V719.Parameter.CTypeCounterCollection();
                    for (intIndex = 0; intIndex <= source.AuthCounter.ScanFaxCounterList.Count - 1; intIndex++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intIndex], ref refNull5));
                    }


                    //total size count
                    dest.AuthCounter.TotalSizeCounterList = new V719.Parameter.CSizeCounterCollection();
                    // Size counters follow the same pattern through ConvertSizeCounter, copying
                    // SizeCode and Count.
                    for (intIndex = 0; intIndex <= source.AuthCounter.TotalSizeCounterList.Count - 1; intIndex++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intIndex], ref refNull6));
                    }


                //refer level
                    // Refer level and refer group setup run only when source.AuthCounter is
                    // present.
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    // Both refer-level values are read from source.AuthUserSetting, not from the
                    // counter; when source.AuthCounter is null they stay at whatever the new
                    // setting starts with.
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                    V719.Parameter.CUserReferLicenceGroup oReferLicenceGroup = default(V719.Parameter.CUserReferLicenceGroup);
                    // Appends twenty groups whose ReferGroupNo is the text "1" through "20", with
                    // no other field set. The list belongs to the setting created in this call, so
                    // converting into the same dest again does not stack groups from an earlier
                    // call.
                    for (intIndex = 1; intIndex <= 20; intIndex++)
                    {
                        oReferLicenceGroup = new V719.Parameter.CUserReferLicenceGroup();
                        oReferLicenceGroup.ReferGroupNo = intIndex.ToString();
                        dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(oReferLicenceGroup);
                    }

            }

            //編集フラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            //履歴初期化フラグ
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


        return ((V719.CUserInfo)(dest));

    }

    /// <summary>
    ///  CAuthUserSettingオブジェクトを変換する
    /// </summary>
    /// <param name="source">変換元オブジェクト</param>
    /// <param name="dest">変換先オブジェクト</param>
    /// <returns>ユーザー認証設定オブジェクト</returns>
    /// <remarks></remarks>
    public static V719.Parameter.CAuthUserSetting ConvertAuthUserSetting(CAuthUserSetting source, ref V719.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
    {

        // 戻り値用のオブジェクトを生成する
        if (dest == null)
        {
            // The caller's ref variable now points at this object too; ConvertItem always passes
            // null, so there it is always new.
            dest = new V719.Parameter.CAuthUserSetting();
        }

            // Plain copies; source and its FunctionLimit, TotalPrint, BwPrint, ColorPrint,
            // ColorSend and BoxNumberLimit members must be non-null, and dest must already provide
            // the matching sub-objects.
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
            //普通の同期で Onをセット
            //空で"" Offをセット

            if (!string.IsNullOrEmpty(dest.TrackName))
            {
                dest.SynchronizedTrack = "On";
            }
            else
            {
                dest.SynchronizedTrack = "Off";
            }

            //ご利用機能の制限
                dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                dest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
                dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;

                // Extend Function
                if (source.FunctionLimit.IsEnablePrint)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        dest.FunctionLimit.EnablePrint2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                    }
                }
                else
                {
                    dest.FunctionLimit.EnablePrint2 = "Off";
                }
                if (source.FunctionLimit.IsEnablePrintSend)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                    }
                }
                else
                {
                    dest.FunctionLimit.EnablePrintSend2 = "Off";
                }
                if (source.FunctionLimit.IsEnableScan)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        dest.FunctionLimit.EnableScan2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableScan2 = "BlackOnly";
                    }
                }
                else
                {
                    dest.FunctionLimit.EnableScan2 = "Off";
                }
                if (source.FunctionLimit.IsEnableCopy)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        dest.FunctionLimit.EnableCopy2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                    }
                }
                else
                {
                    dest.FunctionLimit.EnableCopy2 = "Off";
                }
                if (source.FunctionLimit.IsEnableFaxSend)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                    }
                }
                else
                {
                    dest.FunctionLimit.EnableFaxSend2 = "Off";
                }


                // The print limits and colour-print permission are copied unchanged; nothing here
                // adjusts them to match the function strings set above.
                dest.TotalPrint.Limit = source.TotalPrint.Limit;
                dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                dest.BwPrint.Limit = source.BwPrint.Limit;

                dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn; //印刷制限
                dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint; //印刷
                dest.ColorPrint.Limit = source.ColorPrint.Limit; //枚数

                dest.ColorSend.IsSend = source.ColorSend.IsSend;

                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;



        // The same object is also reachable through the ref parameter.
        return dest;

    }

    /// <summary>
    /// Copies CounterType and Count into dest, allocating dest when the ref is null; a non-null
    /// dest is overwritten in place. source must be non-null.
    /// </summary>
    public static V719.Parameter.CTypeCounter ConvertTypeCounter(CTypeCounter source, ref V719.Parameter.CTypeCounter dest)
    {

        // 戻り値用のオブジェクトを生成する
        if (dest == null)
        {
            dest = new V719.Parameter.CTypeCounter();
        }


            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return dest;

    }

    /// <summary>
    /// Same pattern as ConvertTypeCounter for size counters, copying SizeCode and Count.
    /// </summary>
    public static V719.Parameter.CSizeCounter ConvertSizeCounter(CSizeCounter source, ref V719.Parameter.CSizeCounter dest)
    {

        // 戻り値用のオブジェクトを生成する
        if (dest == null)
        {
            dest = new V719.Parameter.CSizeCounter();
        }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;

    }

}
}
