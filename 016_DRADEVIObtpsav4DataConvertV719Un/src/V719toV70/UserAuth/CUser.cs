// Written from the V79toV70 copy of this class in DataConvertV79 (020), read as V7.19.


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV70.UserAuth
{
    using cDO = DRADEVIO.bt.psa.v4.DataObjectV719;
    using nDO = DRADEVIO.bt.psa.v4.DataObjectV70;
    using nConvComm = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV70.Common.CCommon;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

/// <summary>
/// Static converters that turn V719 user-authentication records into V70 ones. CreateCollection
/// builds a new list, and MoveCollection writes converted entries onto chosen positions of an
/// existing list. Both go through ConvertItem, which uses ConvertAuthUserSetting for the setting
/// part and ConvertTypeCounter and ConvertSizeCounter for the counter lists.
/// </summary>
public class CUser
{


    /// <summary>
    /// UserAuthInfoCollectionクラスのコレクションを作成する
    /// </summary>
    /// <param name="sourceList"></param>
    /// <returns></returns>
    public static nDO.Device.UserAuth.CUserInfoCollection CreateCollection(cDO.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
    {

        // Each source entry is converted into a new object because ConvertItem receives null as
        // dest, so the result keeps the count and order of sourceList. A null entry comes back
        // from ConvertItem as null and is added as null. oAppOption is only passed along, down to
        // the print-related permission conversions in ConvertAuthUserSetting.
        nDO.Device.UserAuth.CUserInfoCollection destList = new nDO.Device.UserAuth.CUserInfoCollection();
        foreach (cDO.Device.UserAuth.CUserInfo source in sourceList)
        {

            destList.Add(ConvertItem(source, null, oAppOption));

        }

        return destList;
    }

    /// <summary>
    /// UserInfoCollectionオブジェクトの内容をUserInfoCollectionオブジェクトへコピー
    /// </summary>
    /// <param name="sourceList">コピー元UserInfoCollectionオブジェクト</param>
    /// <param name="destList">コピー先UserInfoCollectionオブジェクト</param>
    /// <param name="intStartIndex">開始インデックス</param>
    /// <returns>コピー件数</returns>
    public static int MoveCollection(cDO.Device.UserAuth.CUserInfoCollection sourceList, ref nDO.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
    {
        // destIndex grows by one slot per match through Array.Resize, which allocates the array on
        // the first call while it is still null. destindexCount is its used length.
        // sourceIndexCount counts the source entries written so far and is also the return value.
        int[] destIndex = null;
        int destindexCount = 0;
        int sourceIndexCount = 0;

        //更新データのIndex取得処理
        //コピー先UserAuthInfoCollectionオブジェクトの追加／編集データのIndexを格納
        if (intStartIndex <= destList.Count - 1)
        {
            // Only positions from intStartIndex to the end are scanned. When intStartIndex is past
            // the last index, nothing is scanned or written and 0 is returned. Example: start 0
            // with destination flags Registered, Modified, Added, Registered, Modified gives
            // destIndex 1, 2, 4.
            for (int intLoop = intStartIndex; intLoop <= destList.Count - 1; intLoop++)
            {

                // Only destination items already marked Modified or Added become targets; an item
                // with any other flag is never touched.
                switch (destList[intLoop].EditFlag)
                {
                    case nDO.Device.Common.CEnumDefine.EEditFlag.Modified:
                    case nDO.Device.Common.CEnumDefine.EEditFlag.Added:

                        System.Array.Resize(ref destIndex, destindexCount + 1);
                        destIndex[destindexCount] = intLoop;
                        destindexCount += 1;

                    break;
                }

            }


            //コピー元のUserAuthInfoCollectionオブジェクト分ループしてコピー先のUserAuthInfoCollectionオブジェクトへ内容を上書き
            if (destindexCount > 0)
            {
                // Source entries flagged None, Added or Modified are written in order onto the
                // collected positions. Entries with any other flag are skipped and use no slot.
                // Such entries beyond destindexCount are not written.
                foreach (cDO.Device.UserAuth.CUserInfo source in sourceList)
                {

                    // Sources flagged Registered, Added or Modified each take the next collected
                    // position in order. With the example above, the first three such sources are
                    // converted onto positions 1, 2 and 4.
                    switch (source.EditFlag)
                    {
                        case cDO.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case cDO.Device.Common.CEnumDefine.EEditFlag.Added:
                        case cDO.Device.Common.CEnumDefine.EEditFlag.Modified:

                            // This break leaves only the switch. Once every position is used, the
                            // loop keeps running over the remaining sources but writes nothing
                            // more.
                            if (sourceIndexCount >= destindexCount) break;
                            // The existing destination object is passed as dest, so it is updated
                            // in place rather than replaced in the list. Its AuthUserSetting is
                            // swapped for a new object and its EditFlag becomes the mapping of the
                            // source flag. The returned reference is that same object and is not
                            // needed here.
                            ConvertItem(source, destList[destIndex[sourceIndexCount]], oAppOption);
                            sourceIndexCount += 1;

                        break;
                    }

                }
            }
        }

        //件数
        return sourceIndexCount;
    }


    /// <summary>
    /// UserAuthInfoクラスを変換する
    /// </summary>
    /// <param name="source">変換前クラス</param>
    /// <param name="dest">変換後クラス</param>
    /// <returns>変換後クラス</returns>
    public static nDO.Device.UserAuth.CUserInfo ConvertItem(cDO.Device.UserAuth.CUserInfo source, nDO.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
    {

        // A null source yields null before anything is created, so a dest supplied by the caller
        // is left unchanged.
        if (source == null)
        {
            return null;
        }

        if (dest == null)
        {
            dest = new nDO.Device.UserAuth.CUserInfo();
        }

            // refNull1 starts null, so ConvertAuthUserSetting always builds a new setting object.
            // dest.AuthUserSetting is therefore replaced, not merged, even when dest comes from an
            // existing list, and every later write to dest.AuthUserSetting in this method lands on
            // that new object.
            DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
            dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

            if (source.UserAuthData != null)
            {
                    // Card data is copied only when the method string equals "CardAuth" exactly,
                    // with case-sensitive comparison. For any other value, including empty,
                    // dest.UserAuthData keeps what it had and CardAuthData is not carried over.
                    if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                    {
                        dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                        dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                        dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                        dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                        dest.UserAuthData.CardType = source.UserAuthData.CardType;
                        // This has to come after the ConvertAuthUserSetting call above. That call
                        // replaces dest.AuthUserSetting, so a value written earlier would be lost.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                    }



            }

            if (source.AuthCounter != null)
            {
                // A new counter object replaces any existing one, so counters on an existing
                // destination item are not kept. Each of the five lists below is also rebuilt from
                // scratch, and every entry is converted into a new object because its ref argument
                // is null.
                dest.AuthCounter = new nDO.Device.UserAuth.Parameter.CAuthCounter();

                    dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                    dest.AuthCounter.UserType = source.AuthCounter.UserType;

                    int intCounter = 0;
                    dest.AuthCounter.TotalCounterList = new nDO.Device.UserAuth.Parameter.CTypeCounterCollection();
                    // The loop runs over indices 0 to Count - 1, so an empty source list leaves an
                    // empty destination list. With 3 entries it converts indices 0, 1 and 2 in
                    // that order.
                    for (intCounter = 0; intCounter <= source.AuthCounter.TotalCounterList.Count - 1; intCounter++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intCounter], ref refNull2));
                    }
                    dest.AuthCounter.CopyCounterList = new nDO.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intCounter = 0; intCounter <= source.AuthCounter.CopyCounterList.Count - 1; intCounter++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intCounter], ref refNull3));
                    }
                    dest.AuthCounter.PrintCounterList = new nDO.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intCounter = 0; intCounter <= source.AuthCounter.PrintCounterList.Count - 1; intCounter++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intCounter], ref refNull4));
                    }
                    dest.AuthCounter.ScanFaxCounterList = new nDO.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intCounter = 0; intCounter <= source.AuthCounter.ScanFaxCounterList.Count - 1; intCounter++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intCounter], ref refNull5));
                    }
                    dest.AuthCounter.TotalSizeCounterList = new nDO.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (intCounter = 0; intCounter <= source.AuthCounter.TotalSizeCounterList.Count - 1; intCounter++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intCounter], ref refNull6));
                    }

                //V45-V74 レベル編集フォーマット対応

                //レベル設定
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    // The refer-level copy and the group entries below sit inside the AuthCounter
                    // check. They are applied only when source.AuthCounter is not null.
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                //グループ設定
                    //群数分のデータを追加
                    nDO.Device.UserAuth.Parameter.CUserReferLicenceGroup inWork = default(nDO.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                    // Twenty group entries are appended, with ReferGroupNo set to the strings "1"
                    // through "20". Nothing is read from the source's group settings, and the
                    // entries go onto the setting object that ConvertAuthUserSetting created in
                    // this call.
                    for (int intLoop = 1; intLoop <= 20; intLoop++)
                    {
                        // A new object is made on each pass so that every list entry is separate;
                        // reusing one inWork would add the same object twenty times.
                        inWork = new nDO.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                        inWork.ReferGroupNo = intLoop.ToString();
                        dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(inWork);

                    }

            }
            // These two assignments run whether or not AuthCounter was present. The edit flag goes
            // through the V70 common mapping rather than being copied.
            dest.EditFlag = nConvComm.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
        return dest;

    }


    /// <summary>
    /// AuthUserSettingクラスを変換する
    /// </summary>
    /// <param name="source">変換前クラス</param>
    /// <param name="dest">変換後クラス</param>
    /// <returns>変換後クラス</returns>
    public static nDO.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(cDO.Device.UserAuth.Parameter.CAuthUserSetting source, ref nDO.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
    {
        // When the caller passes null, the new object is also stored in the caller's variable
        // through ref. source must not be null, because its members are read without a check.
        if (dest == null)
        {
            dest = new nDO.Device.UserAuth.Parameter.CAuthUserSetting();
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

                // The nested objects of dest, such as TotalPrint, BwPrint, FunctionLimit and
                // BoxNumberLimit, are written into rather than replaced, so they must already
                // exist on dest. TotalPrint carries no IsPrint value, unlike BwPrint and
                // ColorPrint.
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
                dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                //' V70：  V53以前Formatを考慮した機能許諾取得
                dest.FunctionLimit.EnableCopy2 = nConvComm.ConvertFunctionLimitV719toV70forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                // The copy, print and print-send permissions go through
                // ConvertFunctionLimitV719toV70forPrint together with oAppOption, which is the
                // only place the app option is used. The scan and fax-send permissions are copied
                // as they are.
                dest.FunctionLimit.EnablePrint2 = nConvComm.ConvertFunctionLimitV719toV70forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                dest.FunctionLimit.EnablePrintSend2 = nConvComm.ConvertFunctionLimitV719toV70forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                // Both pairs of box-limit members, IsLimitOn/Limit and LimitOn/LimitValue, are
                // copied directly with no reconciliation between them.
                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

        return dest;

    }


    /// <summary>
    /// TypeCounterクラスを変換する
    /// </summary>
    /// <param name="source">変換前クラス</param>
    /// <param name="dest">変換後クラス</param>
    /// <returns>変換後クラス</returns>
    public static nDO.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(cDO.Device.UserAuth.Parameter.CTypeCounter source, ref nDO.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        // A new counter is created only when dest is null, and it is then also stored in the
        // caller's variable through ref. The type and count are copied and the same object is
        // returned.
        if (dest == null)
        {
            dest = new nDO.Device.UserAuth.Parameter.CTypeCounter();
        }
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
        return dest;

    }


    /// <summary>
    /// SizeCounterクラスを変換する
    /// </summary>
    /// <param name="source">変換前クラス</param>
    /// <param name="dest">変換後クラス</param>
    /// <returns>変換後クラス</returns>
    public static nDO.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(cDO.Device.UserAuth.Parameter.CSizeCounter source, ref nDO.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        // Same pattern as ConvertTypeCounter: create when null, copy the size code and count,
        // return the object; source must not be null.
        if (dest == null)
        {
            dest = new nDO.Device.UserAuth.Parameter.CSizeCounter();
        }
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;

    }

}
}
