
/*
 * Converts user-authentication data from the V345 object model into the V711 model.
 * CreateCollection builds a new V711 list with one converted item per source item. MoveCollection
 * instead writes source items into Appended or Registered slots that already exist in a V711 list.
 * Both hand each item to ConvertItem, which rebuilds the authentication setting through
 * ConvertAuthUserSetting and the counter lists through ConvertTypeCounter and ConvertSizeCounter.
 * The CAppOption passed in only changes how enabled functions are mapped to their three-valued
 * V711 settings.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V345toV711.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using CDI345 = DRADEVIO.bt.psa.v4.DataObjectV345;
    using CDI69 = DRADEVIO.bt.psa.v4.DataObjectV711;


    /// <summary>
    /// Copies user-authentication records from the V345 data objects into V711 ones, either into new
    /// items or into ADD/COPY slots already in a target list.
    /// </summary>
    public class CUser
    {

#region Method

        /// <summary>
        /// ユーザー情報一覧型に変換するラッパーメソッド
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換されたユーザー情報一覧</returns>
        /// <remarks>
        /// </remarks>
        public static CDI69.Device.UserAuth.CUserInfoCollection CreateCollection(CDI345.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {

            CDI69.Device.UserAuth.CUserInfoCollection oDestList = default(CDI69.Device.UserAuth.CUserInfoCollection);
            oDestList = new CDI69.Device.UserAuth.CUserInfoCollection();

            // Every source item is converted, whatever its edit flag, so the result keeps the
            // source order and count. Each call passes a null destination, so every element is a
            // freshly created V711 object.
            foreach (CDI345.Device.UserAuth.CUserInfo oSource in sourceList)
            {
                // ConvertItem returns null for a null source element, so a null entry in the
                // source list becomes a null entry here.
                oDestList.Add(ConvertItem(oSource, null, oAppOption));
            }

            return oDestList;

        }

        /// <summary>
        /// ユーザー情報一覧型に変換するラッパーメソッド
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <param name="destList">変換先</param>
        /// <param name="intStartIndex">変換開始index</param>
        /// <returns>変換終了index</returns>
        /// <remarks></remarks>
        public static int MoveCollection(CDI345.Device.UserAuth.CUserInfoCollection sourceList, ref CDI69.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {

            //新規追加アイテムのINDEX一覧
            int[] addItemIndex = default(int[]);
            // intAddleng counts the collected target slots, and intDestIndex counts the source
            // items written so far; intDestIndex is also the return value.
            int intAddleng = 0;
            int intDestIndex = 0;

            CDI345.Device.UserAuth.CUserInfo oSource = default(CDI345.Device.UserAuth.CUserInfo);

                //変換開始Index ～ 最後
                if ((intStartIndex <= destList.Count - 1))
                {
                    // Only slots at or after intStartIndex are collected, in list order. Slots
                    // with any flag other than Appended or Registered are left untouched.
                    for (int i = intStartIndex; i <= destList.Count - 1; i += 1)
                    {
                        switch (destList[i].EditFlag)
                        {
                                //追加アイテムの場合
                            case CDI69.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case CDI69.Device.Common.CEnumDefine.EEditFlag.Registered:
                                // The index array starts as null and grows by one for each slot
                                // found; Array.Resize creates the first one-element array from
                                // null. For example, flags [Registered, Appended, other, Appended]
                                // with intStartIndex 1 give addItemIndex [1, 3] and intAddleng 2.
                                System.Array.Resize(ref addItemIndex, intAddleng + 1);
                                addItemIndex[intAddleng] = i;
                                intAddleng += 1;
                            break;
                        }
                    }

                    //追加Itemが１件以上存在時は移行処理実施
                    if ((intAddleng > 0))
                    {
                        // The mapping is by position: the nth ADD/COPY/EDIT source item is written
                        // into the nth collected slot. Items beyond the slots are not written.
                        foreach (var oSource_ in sourceList)
                        {
                            // Source items flagged anything other than Appended, Registered or
                            // Modified use no slot, so they do not advance intDestIndex.
                            oSource = (CDI345.Device.UserAuth.CUserInfo)oSource_;
                            switch (oSource.EditFlag)
                            {
                                case CDI345.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case CDI345.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case CDI345.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // This break leaves only the switch, not the foreach, so the
                                    // remaining source items are still visited but none are
                                    // written once every slot is filled. Continuing the example,
                                    // the sources [Modified, other, Appended, Registered] fill
                                    // slots 1 and 3, and the Registered item is dropped.
                                    if (intDestIndex >= intAddleng) break;
                                    // The slot object is filled in place, and the return value is
                                    // not needed. Its AuthUserSetting and counter lists are
                                    // replaced, and its EditFlag is overwritten with the source's
                                    // mapped flag.
                                    ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfo)oSource, destList[addItemIndex[intDestIndex]], oAppOption);
                                    intDestIndex += 1;
                                    break;
                                default:
                                    //RECYCLE時は処理スキップ
                                break;
                            }
                        }
                    }
                }

            // The result is the number of slots written, not a list index. It is 0 when
            // intStartIndex is past the end of destList, or when no Appended or Registered slot
            // was found.
            return intDestIndex;

        }

        /// <summary>
        /// ユーザー情報型に変換する
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>移行されたユーザー情報</returns>
        /// <remarks></remarks>
        public static CDI69.Device.UserAuth.CUserInfo ConvertItem(CDI345.Device.UserAuth.CUserInfo source, CDI69.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {

            CDI69.Device.UserAuth.CUserInfo destTmp = default(CDI69.Device.UserAuth.CUserInfo);
            int intCnt = default(int);

            // A null source yields null and leaves any given destination unchanged.
            if (source == null)
            {
                return null;
            }

            // With a null destination a new V711 item is built. Otherwise the caller's object is
            // filled in place, and that same reference is returned.
            if (dest == null)
            {
                dest = new CDI69.Device.UserAuth.CUserInfo();
            }

            // destTmp and dest refer to the same object, so writes through either name land in the
            // returned item.
            destTmp = dest;

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
            // The null ref argument makes ConvertAuthUserSetting create a new setting object. This
            // replaces any AuthUserSetting that the destination already had, including the refer
            // settings and CardAuthData written later in this method.
            destTmp.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

            if (source.UserAuthData != null)
            {
                    // The comparison is an exact, case-sensitive string match. For any other
                    // method, the destination's UserAuthData is kept as it was.
                    if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                    {
                        destTmp.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                        destTmp.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                        destTmp.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                        destTmp.UserAuthData.AuthData = source.UserAuthData.AuthData;
                        destTmp.UserAuthData.CardType = source.UserAuthData.CardType;

                        // The card data is copied onto the setting object that was just created
                        // above, so it survives the earlier replacement.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                    }
            }

            //認証カウンタ情報
            if (source.AuthCounter != null)
            {

                // The whole counter object is recreated, so counters already on a reused
                // destination are discarded rather than merged.
                destTmp.AuthCounter = new CDI69.Device.UserAuth.Parameter.CAuthCounter();

                    destTmp.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                    destTmp.AuthCounter.UserType = source.AuthCounter.UserType;
                    intCnt = 0;

                    // Each of the five lists starts as a new collection, and every entry is
                    // converted into a new counter object in source order. Converting into the
                    // same destination twice therefore does not add duplicates.
                    destTmp.AuthCounter.TotalCounterList = new CDI69.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intCnt = 0; intCnt <= source.AuthCounter.TotalCounterList.Count - 1; intCnt += 1)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        destTmp.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intCnt], ref refNull2));
                    }


                    destTmp.AuthCounter.CopyCounterList = new CDI69.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intCnt = 0; intCnt <= source.AuthCounter.CopyCounterList.Count - 1; intCnt += 1)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        destTmp.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intCnt], ref refNull3));
                    }

                    destTmp.AuthCounter.PrintCounterList = new CDI69.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intCnt = 0; intCnt <= source.AuthCounter.PrintCounterList.Count - 1; intCnt += 1)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        destTmp.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intCnt], ref refNull4));
                    }

                    destTmp.AuthCounter.ScanFaxCounterList = new CDI69.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intCnt = 0; intCnt <= source.AuthCounter.ScanFaxCounterList.Count - 1; intCnt += 1)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        destTmp.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intCnt], ref refNull5));
                    }


                    destTmp.AuthCounter.TotalSizeCounterList = new CDI69.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (intCnt = 0; intCnt <= source.AuthCounter.TotalSizeCounterList.Count - 1; intCnt += 1)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        destTmp.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intCnt], ref refNull6));
                    }


                // ﾕｰｻﾞｰオンリー参照許可グループ
                    // The refer level and the refer groups are set only when the source has
                    // counter data.
                    destTmp.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    // Both values are read from the source AuthUserSetting and written to the
                    // setting created by ConvertAuthUserSetting.
                    destTmp.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                // 参照許可
                    // Adds groups numbered "1" to "20" as strings; no group permission is taken
                    // from the source.
                    for (intCnt = 1; intCnt <= 20; intCnt += 1)
                    {
                        // Each pass creates a new group object whose number is the decimal text of
                        // the loop counter, from "1" through "20".
                        CDI69.Device.UserAuth.Parameter.CUserReferLicenceGroup oCReferLicenceGroup = new CDI69.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                        oCReferLicenceGroup.ReferGroupNo = intCnt.ToString();
                        destTmp.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(oCReferLicenceGroup);
                    }
            }

            // This is set last, after all the data, and the flag is mapped to its V711 value.
            destTmp.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            // The counter-clear flag is copied even when the source has no counter data.
            destTmp.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;

        }

        /// <summary>
        /// 認証ユーザー設定型に変換する
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>移行された認証ユーザー設定</returns>
        /// <remarks></remarks>
        public static CDI69.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(CDI345.Device.UserAuth.Parameter.CAuthUserSetting source, ref CDI69.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {

            // dest is passed by ref, so a caller that passes null gets back the new object through
            // the argument as well as through the return value.
            if (dest == null)
            {
                dest = new CDI69.Device.UserAuth.Parameter.CAuthUserSetting();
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
                // The sync switch is derived from the copied track name rather than read from the
                // source. A null or empty name gives "Off", and any other name, such as "Sales",
                // gives "On".
                if (string.IsNullOrEmpty(dest.TrackName))
                {
                    dest.SynchronizedTrack = "Off";
                }
                else
                {
                    dest.SynchronizedTrack = "On";
                }

                    // Box use, manual address input and scan to USB are copied only as flags and
                    // get no three-valued counterpart below.
                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    // Each of the following five functions maps its source flag to a string. A
                    // false flag gives "Off". A true flag gives "All" when
                    // BulkFunctionConvertTrueIsColor is set, and "BlackOnly" otherwise. For
                    // example, print enabled with the option off yields EnablePrint2 "BlackOnly".
                    if (true == source.FunctionLimit.IsEnablePrint)
                    {
                        if (true == oAppOption.BulkFunctionConvertTrueIsColor)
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
                    if (true == source.FunctionLimit.IsEnablePrintSend)
                    {
                        if (true == oAppOption.BulkFunctionConvertTrueIsColor)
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
                    if (true == source.FunctionLimit.IsEnableScan)
                    {
                        if (true == oAppOption.BulkFunctionConvertTrueIsColor)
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
                    if (true == source.FunctionLimit.IsEnableCopy)
                    {
                        if (true == oAppOption.BulkFunctionConvertTrueIsColor)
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
                    if (true == source.FunctionLimit.IsEnableFaxSend)
                    {
                        if (true == oAppOption.BulkFunctionConvertTrueIsColor)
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

                    // The limit blocks below are copied field by field into the sub-objects that
                    // dest already holds; none of them is recreated here.
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                    dest.ColorSend.IsSend = source.ColorSend.IsSend;

                    // All four box-limit fields are copied as they are, with no mapping between
                    // the flag forms and the value forms.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;

        }

        /// <summary>
        /// 種別カウンタ型に変換する
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>移行された種別カウンタ</returns>
        /// <remarks></remarks>
        public static CDI69.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(CDI345.Device.UserAuth.Parameter.CTypeCounter source, ref CDI69.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // As in ConvertAuthUserSetting, a null ref destination is replaced by a new counter,
            // and the caller sees it through the argument.
            if (dest == null)
            {
                dest = new CDI69.Device.UserAuth.Parameter.CTypeCounter();
            }

                // Only the counter type and its count are carried over.
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;

        }

        /// <summary>
        /// サイズカウンタ型に変換する
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>移行されたサイズカウンタ</returns>
        /// <remarks></remarks>
        public static CDI69.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(CDI345.Device.UserAuth.Parameter.CSizeCounter source, ref CDI69.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // A null ref destination is replaced by a new size counter, which is visible to the
            // caller through the argument.
            if (dest == null)
            {
                dest = new CDI69.Device.UserAuth.Parameter.CSizeCounter();
            }

                // The size code and count are copied unchanged, with no translation between the
                // two models.
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;

        }

#endregion

    }

}
