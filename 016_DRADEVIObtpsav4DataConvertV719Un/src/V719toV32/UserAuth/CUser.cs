// Written from the V79toV32 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV32.UserAuth
{
    using DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth;
    using DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
    using DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common;

/// <summary>
/// Converts user authentication records from the V74 data objects into the V32 ones. Every method
/// copies field by field into V32 objects and never changes the source.
/// </summary>
public class CUser
{
#region コレクション *********************************************************************************************************
    /// <summary>
    /// Builds a new V32 collection with one converted entry per source entry, in source order.
    /// ConvertItem gets a null destination each time, so every entry is a new V32 object. A null
    /// source entry adds a null entry, because ConvertItem returns null for it. An empty source
    /// gives an empty collection.
    /// </summary>
    public static v3.DataObjectV32.Device.UserAuth.CUserInfoCollection CreateCollection(v4.DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        v3.DataObjectV32.Device.UserAuth.CUserInfoCollection oReturnCollection = new v3.DataObjectV32.Device.UserAuth.CUserInfoCollection();

        foreach (v4.DataObjectV719.Device.UserAuth.CUserInfo oItem in sourceList)
        {
            oReturnCollection.Add(CUser.ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo)oItem, null, oAppOption));
        }
        return oReturnCollection;
    }

    /// <summary>
    /// Reuses existing destination entries instead of adding new ones. It first records the indices
    /// of destList entries flagged Appended or Modified, from intStartIndex to the end. It then
    /// overwrites those entries, in recorded order, with the source entries flagged Appended,
    /// Deleted or Modified. The return value is the number of entries overwritten, which is the
    /// smaller of the two counts. For example, with intStartIndex 2 and destList flags [Registered,
    /// Modified, Appended, Registered, Modified], indices 2 and 4 are recorded; three changed
    /// source entries fill those two slots and 2 is returned.
    /// </summary>
    public static int MoveCollection(v4.DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, ref v3.DataObjectV32.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        int intCnt = default(int);
        int intNewCnt = default(int);
        int[] intDeleteIndexAry = null;
        intNewCnt = 0;
        int intLoop2 = 0;

        // 既存目的コレクションのStartIndexから最後尾まで不要なものを削除
        if (intStartIndex <= destList.Count - 1)
        {
            // Only indices at or after intStartIndex are examined; entries before it are never
            // reused, even when they carry a changed flag.
            for (intCnt = intStartIndex; intCnt <= destList.Count - 1; intCnt++)
            {
                switch (destList[intCnt].EditFlag)
                {
                    case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended:
                    case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified:
                        // The index array grows by one element per match and stays null when
                        // nothing matches; the intNewCnt check below keeps that null array from
                        // being read.
                        System.Array.Resize(ref intDeleteIndexAry, intNewCnt + 1);
                        intDeleteIndexAry[intNewCnt] = intCnt;
                        intNewCnt = intNewCnt + 1;
                    break;
                }
            }

            // 移し変え元のコレクションの編集フラグが変更・新規・変更最大の項目を追加
            if (intNewCnt > 0)
            {
                // Source entries flagged Registered, or with any flag not listed in this switch,
                // are skipped and do not use up a recorded slot.
                foreach (v4.DataObjectV719.Device.UserAuth.CUserInfo oItem in sourceList)
                {
                    switch (oItem.EditFlag)
                    {
                        case v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                        case v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // Once every recorded slot is filled, this break leaves only the
                            // switch. The loop keeps walking the rest of the source but converts
                            // nothing more.
                            if (intLoop2 >= intNewCnt) break;
                            // ConvertItem fills the existing destination object in place rather
                            // than replacing it, so any field it does not set keeps its earlier
                            // value; its return value is not needed here.
                            CUser.ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo)oItem, destList[intDeleteIndexAry[intLoop2]], oAppOption);
                            intLoop2 = intLoop2 + 1;
                        break;
                    }
                }
            }
        }
        // If intStartIndex is past the end of destList, or no entry from there on is Appended or
        // Modified, destList is left unchanged and 0 is returned.
        return intLoop2;
    }

#endregion


    ///<summary>オブジェクトを作成し返す</summary>
    public static v3.DataObjectV32.Device.UserAuth.CUserInfo ConvertItem(v4.DataObjectV719.Device.UserAuth.CUserInfo source, v3.DataObjectV32.Device.UserAuth.CUserInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        // A null source returns null at once and leaves any dest that was passed in untouched.
        if (source == null)
        {
            //変換元データが無い場合
            return null;
        }

        // When a dest is given, that same object is filled and returned, so the caller's reference
        // sees every change.
        if (dest == null)
        {
            dest = new v3.DataObjectV32.Device.UserAuth.CUserInfo();
        }

        // //////////////////////////////////////////////////////////////////////////////////////
        // 表示名単位情報コピー
            // AuthUserSetting is always rebuilt from a new object. Any setting already held by
            // dest is replaced, including its card data and refer licence.
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
            // The null ref makes ConvertAuthUserSetting create the object; oAppOption is passed on
            // only for the BlackOnly function conversion done there.
            dest.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);
            // With a null source.UserAuthData, dest.UserAuthData and the card data of the new
            // setting are not written by this method.
            if (source.UserAuthData != null)
            {
                    // Only CardAuth with a Felica or Mifare card copies anything. NoneAuth, any
                    // other method and any other card type leave dest.UserAuthData as it was. The
                    // matches are exact, case-sensitive string comparisons.
                    switch (source.UserAuthData.DeviceAuthMethod)
                    {
                        case "NoneAuth":
                            //何もしない
                            break;
                        case "CardAuth":
                            switch (source.UserAuthData.CardType)
                            {
                                case "Felica":
                                case "Mifare":
                                    dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                                    dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                                    dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                                    dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                                    dest.UserAuthData.CardType = source.UserAuthData.CardType;
                                    // ConvertAuthUserSetting does not copy CardAuthData, so it is
                                    // set only here. In every other case the new setting keeps
                                    // whatever value the V32 constructor gives it.
                                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                                    break;
                                default:
                                    //何もしない
                                break;
                            }
                        break;
                    }
            }

            // When source.AuthCounter is null, dest.AuthCounter is not replaced, so a passed-in
            // dest keeps its old counters. The refer level and refer group steps inside this block
            // are skipped as well.
            if (source.AuthCounter != null)
            {
                // v32新規オブジェクト作成
                dest.AuthCounter = new v3.DataObjectV32.Device.UserAuth.Parameter.CAuthCounter();

                    // One index variable is shared by all five list copies below; each for
                    // statement resets it to 0.
                    int intLoop = default(int);

                    // --------------------------------------------------------------------------
                    // v32 認証番号コピー
                    // --------------------------------------------------------------------------
                    dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;

                    // --------------------------------------------------------------------------
                    // v32 ユーザー種別コピー
                    // --------------------------------------------------------------------------
                    dest.AuthCounter.UserType = source.AuthCounter.UserType;

                    // --------------------------------------------------------------------------
                    // v32 総カウンターリストコピー
                    // --------------------------------------------------------------------------
                    intLoop = 0;
                    // Each counter list is replaced by a new collection and filled with new V32
                    // counters, one per source counter, in the same order. An empty source list
                    // gives an empty list.
                    dest.AuthCounter.TotalCounterList = new v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intLoop = 0; intLoop <= source.AuthCounter.TotalCounterList.Count - 1; intLoop++)
                    {
                        DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        // A fresh null ref for each element makes ConvertTypeCounter create a new
                        // counter every time instead of overwriting an earlier one.
                        dest.AuthCounter.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList[intLoop], ref refNull2));
                    }


                    // --------------------------------------------------------------------------
                    // v32 コピーカウンターリストコピー
                    // --------------------------------------------------------------------------
                    dest.AuthCounter.CopyCounterList = new v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection();
                    // Copy counters use the same one-new-object-per-element pattern as the total
                    // counters.
                    for (intLoop = 0; intLoop <= source.AuthCounter.CopyCounterList.Count - 1; intLoop++)
                    {
                        DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.AuthCounter.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList[intLoop], ref refNull3));
                    }

                    // --------------------------------------------------------------------------
                    // v32 プリントカウンターリストコピー
                    // --------------------------------------------------------------------------
                    dest.AuthCounter.PrintCounterList = new v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection();
                    // Print counters use the same pattern.
                    for (intLoop = 0; intLoop <= source.AuthCounter.PrintCounterList.Count - 1; intLoop++)
                    {
                        DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.AuthCounter.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList[intLoop], ref refNull4));
                    }

                    // --------------------------------------------------------------------------
                    // スキャン/Faxカウンターリストコピー
                    // --------------------------------------------------------------------------
                    dest.AuthCounter.ScanFaxCounterList = new v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection();
                    // Scan and fax counters use the same pattern.
                    for (intLoop = 0; intLoop <= source.AuthCounter.ScanFaxCounterList.Count - 1; intLoop++)
                    {
                        DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.AuthCounter.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intLoop], ref refNull5));
                    }

                    // --------------------------------------------------------------------------
                    // v32 総ページサイズ別カウンターリストコピー
                    // --------------------------------------------------------------------------
                    dest.AuthCounter.TotalSizeCounterList = new v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounterCollection();
                    // Size counters go through ConvertSizeCounter, which copies the size code and
                    // the count.
                    for (intLoop = 0; intLoop <= source.AuthCounter.TotalSizeCounterList.Count - 1; intLoop++)
                    {
                        DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.AuthCounter.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intLoop], ref refNull6));
                    }



                    // The refer level is written onto the ReferLicence of the setting built above.
                    // This happens only when AuthCounter is present, because the step sits inside
                    // that block.
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;


                    int i = default(int);
                    // Twenty placeholder groups numbered "1" to "20" are appended to the refer
                    // group list of the newly built setting. No group data is taken from the
                    // source. Any groups the V32 constructor already put in the list stay ahead of
                    // them.
                    for (i = 1; i <= 20; i++)
                    {
                        v3.DataObjectV32.Device.UserAuth.Parameter.CUserReferLicenceGroup DummyGroup = new v3.DataObjectV32.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                        DummyGroup.ReferGroupNo = i.ToString();
                        dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(DummyGroup);
                    }
            }

            // 編集フラグ（V32インターフェース用）
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            // カウンタークリア実行フラグ
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
        // Returns dest, whether it was passed in or created above.
        return dest;
    }

    ///<summary>オブジェクトを作成し返す</summary>
    public static v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting source, ref v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        // Callers in this class pass a null ref, so a new setting is created and also written back
        // through the ref.
        if (dest == null)
        {
            dest = new v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting();
        }

        // //////////////////////////////////////////////////////////////////////////////////////
        // 表示名単位情報コピー
            dest.AuthNo = source.AuthNo;
            // User identity, password and tracking fields are copied as they are, with no
            // conversion.
            dest.UserType = source.UserType;
            dest.Address = source.Address;
            dest.UserName = source.UserName;
            dest.OverWritePassword = source.OverWritePassword;
            dest.Password = source.Password;
            dest.TargetTrackType = source.TargetTrackType;
            dest.TrackID = source.TrackID;
            dest.TrackName = source.TrackName;

                // The nested objects of dest are written into, not replaced, so they must already
                // exist on dest when this runs.
                dest.TotalPrint.Limit = source.TotalPrint.Limit;
                dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                dest.BwPrint.Limit = source.BwPrint.Limit;

                dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                dest.ColorPrint.Limit = source.ColorPrint.Limit;

                dest.ColorSend.IsSend = source.ColorSend.IsSend;

                // All seven function booleans are copied first. Five of them are then computed
                // again from the string fields below.
                dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

                // 変換（Bulk / Blaclonly）
                    // Each "2" string field overrides the boolean that was just copied above.
                    // "All" gives True, and "BlackOnly" follows
                    // BulkFunctionConvertBluckOnlyIsTrue. Any other value, including Nothing,
                    // gives False. For example, EnableCopy2 = "BlackOnly" with the option off
                    // gives IsEnableCopy = False even when the source IsEnableCopy is True.
                    // IsEnableBox and IsEnableScanToUsb have no such field and keep their copied
                    // values.
                    if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                    {
                        // oAppOption is read only in these BlackOnly branches, and only its
                        // BulkFunctionConvertBluckOnlyIsTrue flag.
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

                    // Print send follows the same All / BlackOnly / other rule as print.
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

                    // Copy follows the same rule.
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

                    // Scan follows the same rule.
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

                    // Fax send follows the same rule.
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

                    // These three flags are forced to True after the conversion. This overrides
                    // the values copied from source earlier in this method, so a False in source
                    // never reaches dest for them.
                    dest.ColorSend.IsSend = true;
                    dest.ColorPrint.IsPrint = true;
                    dest.BwPrint.IsPrint = true;



                // Both forms of the box number limit are copied as they are: IsLimitOn with Limit,
                // and LimitOn with LimitValue. Neither pair is derived from the other.
                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

        // Returns the same object the ref now points to.
        return dest;
    }

    /// <summary>オブジェクトを作成し返す</summary>
    public static v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        // When a dest is given it is overwritten in place and returned. Otherwise a new counter is
        // created, stored through the ref and returned.
        if (dest == null)
        {
            dest = new v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter();
        }

        // //////////////////////////////////////////////////////////////////////////////////////
        // 表示名単位情報コピー
            dest.CounterType = source.CounterType;
            // Only the counter type and count exist on this object, so these two fields make the
            // whole copy.
            dest.Count = source.Count;
        return dest;
    }

    /// <summary>オブジェクトを作成し返す</summary>
    public static v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        // Same rule as ConvertTypeCounter: a given dest is filled in place, and a null one is
        // replaced by a new size counter stored through the ref.
        if (dest == null)
        {
            dest = new v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter();
        }

        // //////////////////////////////////////////////////////////////////////////////////////
        // 表示名単位情報コピー
            dest.SizeCode = source.SizeCode;
            // The size code and count are copied without any mapping between the two versions'
            // size codes.
            dest.Count = source.Count;
        return dest;
    }

}
}
