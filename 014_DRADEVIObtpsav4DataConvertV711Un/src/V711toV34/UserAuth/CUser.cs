
/*
 * Converts V711 user records into V34 user records, either as a new collection or into chosen
 * entries of an existing V34 collection. Both paths go through ConvertItem, which rebuilds the
 * authentication settings with ConvertAuthUserSetting and copies card authentication data. It also
 * rebuilds the usage counters, adds referral level and group settings, and maps the edit flag with
 * CCommon.GetEditFlag. ConvertAuthUserSetting turns the V711 text function limits into V34 on/off
 * switches, reading the application option for "BlackOnly" values. The CAppOption object is passed
 * through unchanged to that helper.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV34.UserAuth
{
    using V711 = DRADEVIO.bt.psa.v4.DataObjectV711;
    using V34 = DRADEVIO.bt.psa.v4.DataObjectV34;
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV34.Common;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

    /// <summary>
    /// DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo型クラスを
    /// DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo型クラスに変換するユーティリティ
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection型クラスを
        /// DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection型クラスに変換する
        /// </summary>
        /// <returns>DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection</returns>
        public static V34.Device.UserAuth.CUserInfoCollection CreateCollection(V711.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {

            // One new V34 user is added per source user, in source order. A null source user is
            // converted to null, and that null is added.
            V34.Device.UserAuth.CUserInfoCollection aryRet = new V34.Device.UserAuth.CUserInfoCollection();

            foreach (V711.Device.UserAuth.CUserInfo pin in sourceList)
            {
                aryRet.Add(ConvertItem(pin, null, oAppOption));
            }

            return aryRet;

        }


        /// <summary>
        /// DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection型クラスを
        /// DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection型クラスに変換する
        /// </summary>
        /// <returns>変換した件数</returns>
        public static int MoveCollection(V711.Device.UserAuth.CUserInfoCollection sourceList, ref V34.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // The slots are the indices from intStartIndex onward whose V34 flag is Appended or
            // Deleted; pOutArray holds them and pArrayCount counts them. intIndex counts the slots
            // used and is the return value. Example: with Count 5, intStartIndex 2 and flags at
            // 2..4 of Deleted, Registered, Appended, the slots are 2 and 4. Three qualifying
            // source users then fill those two slots, and 2 is returned.
            int i = default(int);
            int intIndex = default(int);
            int[] pOutArray = null;
            int pArrayCount = 0;
            intIndex = 0;
                // Nothing is written and 0 is returned when intStartIndex is past the last index.
                if (intStartIndex <= destList.Count - 1)
                {
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        switch (destList[i].EditFlag)
                        {
                            case V34.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case V34.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // The array grows by one per match, so it holds exactly
                                // pArrayCount indices in ascending order.
                                System.Array.Resize(ref pOutArray, pArrayCount + 1);
                                pOutArray[pArrayCount] = i;
                                pArrayCount += 1;
                            break;
                        }
                    }
                    if (pArrayCount > 0)
                    {
                        foreach (V711.Device.UserAuth.CUserInfo pin in sourceList)
                        {
                            switch (pin.EditFlag)
                            {
                                // Only reference, create and update entries are written. Each
                                // takes the next free slot in ascending index order and fills the
                                // slot object in place, so the return value of ConvertItem is not
                                // needed. Such entries beyond the free slots are not written.
                                case V711.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case V711.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case V711.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    //追加
                                    if (intIndex >= pArrayCount) break;
                                    // When the slots run out, the break above leaves only the
                                    // switch. The loop still walks the remaining source users but
                                    // writes nothing more.
                                    ConvertItem(pin, destList[pOutArray[intIndex]], oAppOption);
                                    intIndex += 1;
                                    break;
                                default:
                                    //無視
                                break;
                            }
                        }
                    }
                }
            // Zero is returned when intStartIndex is past the end, when no slot qualifies or when
            // no source user qualifies. destList is never reassigned, so the caller's reference
            // stays the same.
            return intIndex;
        }

        /// <summary>
        /// DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo型クラスを
        /// DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo型クラスに変換する
        /// </summary>
        /// <param name="source">読み込み元のデータが格納されたDRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo型クラス</param>
        /// <returns>変換後のデータが格納されたDRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo型クラス</returns>
        public static V34.Device.UserAuth.CUserInfo ConvertItem(V711.Device.UserAuth.CUserInfo source, V34.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {

            // Returns null for a null source. A null dest gets a new V34 user; otherwise dest is
            // filled in place and returned, which MoveCollection depends on.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new V34.Device.UserAuth.CUserInfo();
            }


                DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // The ref argument is null, so a new settings object replaces dest.AuthUserSetting
                // on every call. The card and referral values below are written into that new
                // object.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

                //2011.10.5
                //カード認証データ
                if (source.UserAuthData == null == false)
                {

                        // Card data is copied only when the method text is exactly "CardAuth",
                        // compared case-sensitively; for any other method dest.UserAuthData is
                        // left as it was. dest.UserAuthData is not created here, so it must
                        // already exist on dest.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            //カード種別追加
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // This card data comes from the source settings, not from
                            // UserAuthData.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }

                }

                //使用量情報
                if (source.AuthCounter == null == false)
                {

                    // The counter object is replaced by a new one. With no source counter the
                    // whole block is skipped, and a reused dest keeps its earlier counters.
                    dest.AuthCounter = new V34.Device.UserAuth.Parameter.CAuthCounter();

                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;

                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        int i = 0;
                        dest.AuthCounter.TotalCounterList = new V34.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each counter list starts empty and gets one new element per source
                        // element, in order. The source lists must be non-null whenever
                        // AuthCounter is.
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }
                        dest.AuthCounter.CopyCounterList = new V34.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }
                        dest.AuthCounter.PrintCounterList = new V34.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }
                        dest.AuthCounter.ScanFaxCounterList = new V34.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }
                        dest.AuthCounter.TotalSizeCounterList = new V34.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }
                    //V036追加項目対応

                    int i1 = default(int);

                    //使用可能レベル
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                    //グループ設定
                        // Level and group settings are set only when the source has usage
                        // counters. Twenty groups numbered "1" to "20" as strings are added, with
                        // other fields left as constructed.
                        for (i1 = 1; i1 <= 20; i1++)
                        {
                            // The group list is not cleared first, so the twenty entries are
                            // appended after any entries the new settings object starts with.
                            V34.Device.UserAuth.Parameter.CUserReferLicenceGroup pReferLicenceGroup = new V34.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            pReferLicenceGroup.ReferGroupNo = i1.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(pReferLicenceGroup);
                        }
                }

                // Any flag other than Registered, Deleted and Modified maps to the zero value of
                // the V34 enum.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

                //自動カウンタクリア機能追加
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// Copies V711 user settings into dest, creating dest when the ref argument is null so the
        /// caller's variable also receives the new object. source must be non-null. The nested
        /// objects (TotalPrint, BwPrint, ColorPrint, ColorSend, FunctionLimit, BoxNumberLimit) must
        /// exist on both sides.
        /// </summary>
        public static V34.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(V711.Device.UserAuth.Parameter.CAuthUserSetting source, ref V34.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {

            if (dest == null)
            {
                dest = new V34.Device.UserAuth.Parameter.CAuthUserSetting();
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

                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;
                    dest.ColorSend.IsSend = source.ColorSend.IsSend;

                    // The rules below always replace the copied print, scan, print-send, copy and
                    // fax-send switches. Box, manual address input and scan-to-USB keep the copied
                    // values.
                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                        // Each text limit maps the same way: "All" gives true, "BlackOnly" gives
                        // oAppOption.BulkFunctionConvertBluckOnlyIsTrue, and anything else, null
                        // included, gives false. oAppOption is read only on a "BlackOnly" branch,
                        // so it needs to be non-null only when some limit has that value. Example:
                        // EnablePrint2 "BlackOnly" with the option false yields IsEnablePrint
                        // false.
                        if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                        {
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
                        //Bug43709対応 Start
                        dest.ColorSend.IsSend = true;
                        dest.ColorPrint.IsPrint = true;
                        dest.BwPrint.IsPrint = true;
                        //Bug43709対応 End

                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


            return dest;
        }

        /// <summary>
        /// Copies counter type and count, creating dest when the ref argument is null; it works
        /// like CTrack.ConvertTypeCounter on the same types.
        /// </summary>
        public static V34.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V711.Device.UserAuth.Parameter.CTypeCounter source, ref V34.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new V34.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// Same pattern as ConvertTypeCounter, copying size code and count.
        /// </summary>
        public static V34.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V711.Device.UserAuth.Parameter.CSizeCounter source, ref V34.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new V34.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }

    }
}
