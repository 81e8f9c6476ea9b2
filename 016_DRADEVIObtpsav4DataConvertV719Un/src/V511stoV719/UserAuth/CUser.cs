// Written from the V511stoV79 copy of this class in DataConvertV79 (020), read as V7.19.


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V511stoV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
    using static DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V511stoV719.Common.CCommon;

/// <summary>
/// Converts user records, including their authentication settings, card data, counters and
/// reference licences, from the source model into the target one.
/// </summary>
public class CUser
{

#region V74 Methods
    /// <summary>
    /// CollectionをCopyする
    /// </summary>
    /// <param name="sourceList">型変換元</param>
    /// <param name="oAppOption">AppOption情報</param>
    /// <returns>生成された情報</returns>
    /// <remarks>新たなCUserInfoCollectionを生成する</remarks>
    public static CUserInfoCollection CreateCollection(DataObjectV511s.Device.UserAuth.CUserInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        // Each source item is converted into a new object because the destination passed is null;
        // an empty source yields an empty collection.
        CUserInfoCollection destination = new CUserInfoCollection();
        foreach (DataObjectV511s.Device.UserAuth.CUserInfo src in sourceList)
        {
            destination.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfo)src, null, oAppOption));
        }

        return destination;
    }

    /// <summary>
    /// Collectionの内容をMoveする（ExtraPartは移行対象）
    /// </summary>
    /// <param name="sourceList">型変換元</param>
    /// <param name="destList">型変換先</param>
    /// <param name="intStartIndex">変換先IDのStart</param>
    /// <param name="oAppOption">AppOption情報</param>
    /// <returns>変換したCollectionの数</returns>
    /// <remarks>Extraはオリジナルに含める</remarks>
    public static int MoveCollection(DataObjectV511s.Device.UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        int[] indexList = null;
        int i = default(int);
        int cnt = 0;
        int j = 0;

            // Only runs when the start index is not past the last item, so a start past it
            // converts nothing and returns 0.
            if (intStartIndex <= destList.Count - 1)
            {
                // Records, in ascending order, the destination positions from the start index
                // whose flag is Modified or Appended; these are the only slots this method
                // overwrites.
                for (i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                            System.Array.Resize(ref indexList, cnt + 1);
                            indexList[cnt] = i;
                            cnt += 1;
                        break;
                    }
                }

                // When no slot qualifies the source is never read and 0 is returned.
                if (cnt > 0)
                {
                    //destListへの変換
                    foreach (DataObjectV511s.Device.UserAuth.CUserInfo objSource in sourceList)
                    {
                        // Source items qualify when flagged Modified, Registered or Deleted; items
                        // with any other flag are neither converted nor use up a slot.
                        switch (objSource.EditFlag)
                        {
                            case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // Once every slot is filled this break leaves only the switch, so
                                // the loop finishes walking the source without converting more.
                                // Example: slots [2, 4] and source flags Appended, Modified,
                                // Deleted, Registered send source 1 into slot 2 and source 2 into
                                // slot 4, and 2 is returned.
                                if (j >= cnt) break;
                                // The existing destination item is updated in place, so the
                                // returned reference is not kept.
                                ConvertItem(objSource, destList[indexList[j]], oAppOption);
                                j += 1;
                            break;
                        }
                    }
                }
            }

        // Number of destination items overwritten, at most the number of qualifying slots.
        return j;
    }


    /// <summary>
    /// 内容をコピーする
    /// </summary>
    /// <param name="source">コピー元</param>
    /// <param name="dest">コピー先</param>
    /// <param name="oAppOption">AppOption情報</param>
    /// <returns>コピー後のオブジェクト</returns>
    /// <remarks></remarks>
    public static DataObjectV719.Device.UserAuth.CUserInfo ConvertItem(DataObjectV511s.Device.UserAuth.CUserInfo source, CUserInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        int i = default(int);
        int k = default(int);
        CUserReferLicenceGroup usergroup = default(CUserReferLicenceGroup);
        CUserInfo dest2 = default(CUserInfo);
        CAuthUserSetting pDest = null;
        CUserAuthData pAuthData = default(CUserAuthData);
        CAuthCounter count = default(CAuthCounter);

        // A null source returns null and leaves dest untouched; a null dest gets a new item, which
        // is how CreateCollection obtains fresh objects.
        if (source == null) { return null; }
        if (dest == null) { dest = new DataObjectV719.Device.UserAuth.CUserInfo(); }

        // dest2 is only an alias of dest, so clearing it at the end does not affect the returned
        // object. The authentication setting is then converted with a null reference, so a new
        // setting object replaces the destination's previous one.
        dest2 = dest;

        //AuthUserSetting
        dest2.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref pDest, oAppOption);

        // Card data is copied only for the CardAuth method, matched by exact case-sensitive string
        // comparison; for any other method, or when the source has no auth data, the destination's
        // existing UserAuthData is left as it was.
        if (source.UserAuthData != null)
        {
            // The values are written into the UserAuthData object the destination already has; no
            // new one is created here.
            pAuthData = dest2.UserAuthData;
            if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
            {
                pAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                pAuthData.AuthNo = source.UserAuthData.AuthNo;
                pAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                pAuthData.AuthData = source.UserAuthData.AuthData;
                pAuthData.CardType = source.UserAuthData.CardType;

                // The card data is taken from the source's authentication setting and placed on
                // the setting just built above.
                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
            }
            pAuthData = null;
        }

        // A new counter replaces the destination's and each counter list is rebuilt from the
        // source in order; a source without a counter leaves the destination counter as it was.
        if (source.AuthCounter != null)
        {
            dest2.AuthCounter = new DataObjectV719.Device.UserAuth.Parameter.CAuthCounter();
            count = dest2.AuthCounter;

            //AuthCounter
            count.AuthNo = source.AuthCounter.AuthNo;
            count.UserType = source.AuthCounter.UserType;

            //Convert AuthCounterDetail
            i = 0;

            count.TotalCounterList = new CTypeCounterCollection();
            for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull1 = null;
                count.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull1));
            }

            count.CopyCounterList = new CTypeCounterCollection();
            for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                count.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull2));
            }

            count.PrintCounterList = new CTypeCounterCollection();
            for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                count.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull3));
            }

            count.ScanFaxCounterList = new CTypeCounterCollection();
            for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                count.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull4));
            }

            count.TotalSizeCounterList = new CSizeCounterCollection();
            for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull5 = null;
                count.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull5));
            }

            // The reference level and group settings below are set only inside this branch, so a
            // source without an AuthCounter also skips them.
            count = null;

            //ReferLevelSetting
                dest2.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                dest2.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            //ReferGroupList
                // Twenty groups numbered "1" to "20" are appended to whatever list the destination
                // setting already holds.
                for (k = 1; k <= 20; k++)
                {
                    // Each group gets only its number set, as the text form of k.
                    usergroup = new CUserReferLicenceGroup();
                    usergroup.ReferGroupNo = k.ToString();
                    dest2.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(usergroup);
                }
        }


        //CAuthUserInfo
        dest2.EditFlag = GetEditFlag(source.EditFlag);
        // The edit flag goes through the shared mapping and the counter-clear request is copied
        // unchanged.
        dest2.IsExecuteCounterClear = source.IsExecuteCounterClear;

        dest2 = null;
        return dest;
    }

    /// <summary>
    ///　AuthUserSetting情報コピー
    /// </summary>
    /// <param name="source">コピー元</param>
    /// <param name="dest">コピー先</param>
    /// <param name="oAppOption">AppOption情報</param>
    /// <returns>コピー後のオブジェクト</returns>
    /// <remarks></remarks>
    public static CAuthUserSetting ConvertAuthUserSetting(DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        // Copies the source authentication setting into dest, creating it when the reference is
        // null, and derives each string-valued function limit from the on/off function flags
        // combined with the colour and black-and-white permissions.
        CAuthUserSetting pDest = default(CAuthUserSetting);
        CFunctionLimit pLimit = default(CFunctionLimit);
        CTotalPrint pTotalCopy = default(CTotalPrint);
        CBwPrint pBwPrint = default(CBwPrint);
        CColorPrint pColorPrint = default(CColorPrint);
        CUserColorSend pColorSend = default(CUserColorSend);
        CUserBoxLimit pBox = default(CUserBoxLimit);

        if (dest == null) { dest = new DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting(); }

        pDest = dest;
        pDest.AuthNo = source.AuthNo;
        pDest.UserType = source.UserType;
        pDest.Address = source.Address;
        pDest.UserName = source.UserName;
        pDest.OverWritePassword = source.OverWritePassword;
        pDest.Password = source.Password;
        pDest.TargetTrackType = source.TargetTrackType;
        pDest.TrackID = source.TrackID;
        pDest.TrackName = source.TrackName;
        pDest.IconID = source.IconID;
        // SynchronizedTrack depends on the track name just copied: any non-empty name gives On,
        // null or empty gives Off.
        if (!string.IsNullOrEmpty(pDest.TrackName))
        {
            pDest.SynchronizedTrack = "On";
        }
        else
        {
            pDest.SynchronizedTrack = "Off";
        }

        // pLimit writes into the FunctionLimit object the destination already holds; the boolean
        // flags are copied unchanged before the string limits are derived from them.
        pLimit = pDest.FunctionLimit;
        pLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
        pLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
        pLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
        pLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
        pLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
        pLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
        pLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
        pLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
        pLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
        pLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
        pLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
        pLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;

        // Print, print-send and copy share one rule: disabled gives Off; enabled gives All when
        // colour print is allowed, BlackOnly when only black-and-white print is, and stays Off
        // when neither is. Example: copy enabled, colour print false, black-and-white print true
        // gives BlackOnly.
        if (source.FunctionLimit.IsEnablePrint)
        {
            // Preset to Off so an enabled function with neither print permission does not keep an
            // earlier value.
            pLimit.EnablePrint2 = "Off";
            if (source.ColorPrint.IsPrint)
            {
                pLimit.EnablePrint2 = "All";
            }
            else if (source.BwPrint.IsPrint)
            {
                pLimit.EnablePrint2 = "BlackOnly";
            }
        }
        else
        {
            pLimit.EnablePrint2 = "Off";
        }

        if (source.FunctionLimit.IsEnablePrintSend)
        {
            pLimit.EnablePrintSend2 = "Off";
            if (source.ColorPrint.IsPrint)
            {
                pLimit.EnablePrintSend2 = "All";
            }
            else if (source.BwPrint.IsPrint)
            {
                pLimit.EnablePrintSend2 = "BlackOnly";
            }
        }
        else
        {
            pLimit.EnablePrintSend2 = "Off";
        }

        // Scan and fax send follow colour send instead: disabled gives Off, enabled gives All with
        // colour send allowed and BlackOnly without it.
        if (source.FunctionLimit.IsEnableScan)
        {
            if (source.ColorSend.IsSend)
            {
                pLimit.EnableScan2 = "All";
            }
            else
            {
                pLimit.EnableScan2 = "BlackOnly";
            }
        }
        else
        {
            pLimit.EnableScan2 = "Off";
        }

        if (source.FunctionLimit.IsEnableCopy)
        {
            pLimit.EnableCopy2 = "Off";
            if (source.ColorPrint.IsPrint)
            {
                pLimit.EnableCopy2 = "All";
            }
            else if (source.BwPrint.IsPrint)
            {
                pLimit.EnableCopy2 = "BlackOnly";
            }
        }
        else
        {
            pLimit.EnableCopy2 = "Off";
        }

        if (source.FunctionLimit.IsEnableFaxSend)
        {
            if (source.ColorSend.IsSend)
            {
                pLimit.EnableFaxSend2 = "All";
            }
            else
            {
                pLimit.EnableFaxSend2 = "BlackOnly";
            }
        }
        else
        {
            pLimit.EnableFaxSend2 = "Off";
        }

        pLimit = null;

        // These limit blocks are written field by field into the objects the destination already
        // holds; pTotalCopy refers to the TotalPrint block.
        pTotalCopy = pDest.TotalPrint;
        pTotalCopy.Limit = source.TotalPrint.Limit;
        pTotalCopy.IsLimitOn = source.TotalPrint.IsLimitOn;
        pTotalCopy = null;

        pBwPrint = pDest.BwPrint;
        pBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
        pBwPrint.IsPrint = source.BwPrint.IsPrint;
        pBwPrint.Limit = source.BwPrint.Limit;
        pBwPrint = null;

        pColorPrint = pDest.ColorPrint;
        pColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
        pColorPrint.IsPrint = source.ColorPrint.IsPrint;
        pColorPrint.Limit = source.ColorPrint.Limit;
        pColorPrint = null;

        pColorSend = pDest.ColorSend;
        pColorSend.IsSend = source.ColorSend.IsSend;
        pColorSend = null;

        // The box limit copies both its flag pair and its value pair unchanged.
        pBox = pDest.BoxNumberLimit;
        pBox.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
        pBox.Limit = source.BoxNumberLimit.Limit;
        pBox.LimitOn = source.BoxNumberLimit.LimitOn;
        pBox.LimitValue = source.BoxNumberLimit.LimitValue;
        pBox = null;

        pDest = null;

        return dest;
    }

    /// <summary>
    /// TypeCounterの情報をコピーする
    /// </summary>
    /// <param name="source">変換元のオブジェクト</param>
    /// <param name="dest">変換先のオプジェクト</param>
    /// <returns>変換先のオプジェクト</returns>
    /// <remarks></remarks>
    public static DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
    {

        // Creates dest when null, which the caller also sees through the ref, then copies counter
        // type and count.
        if (dest == null) { dest = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounter(); }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return dest;
    }

    /// <summary>
    /// SizeCounterの情報をコピーする
    /// </summary>
    /// <param name="source">変換元のオブジェクト</param>
    /// <param name="dest">変換先のオプジェクト</param>
    /// <returns>変換先のオプジェクト</returns>
    /// <remarks></remarks>
    public static DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
    {

        // Same pattern for size counters, copying the size code and its count.
        if (dest == null) { dest = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounter(); }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;
    }

#endregion

}
}
