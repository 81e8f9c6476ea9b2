// Written from the V79toV512s copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV512s.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;

    public class CUser
    {

        /// -----------------------------------------------------------------------------
        /// <summary>
        /// コレクションの生成
        /// </summary>
        /// <param name="sourceList">変換元オブジェクト</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <returns>変換後オブジェクト</returns>
        /// <remarks></remarks>
        /// -----------------------------------------------------------------------------
        public static DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            // Produces a new V512s collection with one converted entry per source item, in source
            // order. Each entry is built on a fresh CUserInfo because the target passed is null. A
            // null source element gives a null entry, since ConvertItem returns null for it.
            // oAppOption is only handed on to ConvertItem.
            DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfoCollection restList = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfoCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo objInfo in sourceList)
            {
                restList.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo)objInfo, null, oAppOption));
            }


            return restList;
        }

        /// -----------------------------------------------------------------------------
        /// <summary>
        /// コレクション編集フラグを考慮したマージ
        /// </summary>
        /// <param name="sourceList">変換元オブジェクト</param>
        /// <param name="destList">変換後オブジェクト</param>
        /// <param name="intStartIndex">開始インデックス</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <returns>更新件数</returns>
        /// <remarks></remarks>
        /// -----------------------------------------------------------------------------
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            // arrDest collects the destination indexes that may be overwritten and intDestCount
            // counts them. intSourceCounter counts the source items written; it is the return
            // value and never exceeds intDestCount.
            int[] arrDest = null;
            int intDestCount = 0;
            int intSourceCounter = 0;
            int intCounter = default(int);

                // Nothing happens when intStartIndex is past the last index. With Count 5, a
                // start of 4 scans item 4, while a start of 5 skips the whole merge and returns
                // 0.
                if (intStartIndex <= destList.Count - 1)
                {
                    for (intCounter = intStartIndex; intCounter <= destList.Count - 1; intCounter++)
                    {
                        // Only slots flagged Modified or Deleted are collected, in ascending index
                        // order. Example: with Count 6 and start 2, indexes 2 to 5 flagged
                        // Modified, another flag, Deleted and Modified give arrDest {2, 4, 5} and
                        // intDestCount 3.
                        switch (destList[intCounter].EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // arrDest starts null, so the first match allocates it. Each later
                                // match grows it by one element, keeping its length equal to
                                // intDestCount.
                                System.Array.Resize(ref arrDest, intDestCount + 1);
                                arrDest[intDestCount] = intCounter;
                                intDestCount += 1;
                            break;
                        }
                    }

                    // When no slot was collected, the source list is not enumerated at all and 0
                    // is returned.
                    if (intDestCount > 0)
                    {

                        // Each source item flagged Normal, Add or Modify takes the next collected
                        // slot in order. Such items beyond intDestCount are not written.
                        foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo objInfo in sourceList)
                        {
                            switch (objInfo.EditFlag)
                            {
                                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    if (intSourceCounter >= intDestCount) break;
                                    // The break above exits only the switch, so the loop runs on
                                    // but writes nothing once every slot is used. Continuing the
                                    // example with source flags Registered, Deleted, Appended,
                                    // Modified, Registered: the first goes to destList[2] and the
                                    // Deleted item is skipped. The next two go to destList[4] and
                                    // destList[5], the last is dropped, and 3 is returned.
                                    // ConvertItem updates the slot object in place, and destList
                                    // itself is never reassigned.
                                    ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo)objInfo, destList[arrDest[intSourceCounter]], oAppOption);
                                    intSourceCounter += 1;
                                break;
                            }
                        }
                    }
                }

            return intSourceCounter;
        }

        /// -----------------------------------------------------------------------------
        /// <summary>
        /// 項目の変換処理
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <param name="dest">変換後オブジェクト</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <returns>変換後オブジェクト</returns>
        /// <remarks></remarks>
        /// -----------------------------------------------------------------------------
        public static DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            // A null source returns null without touching dest. Otherwise the result is the given
            // dest, updated in place, or a new CUserInfo when dest is null.
            if (source == null) { return null; }

            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfo();
            }

                // A null local is passed, so AuthUserSetting is always replaced by a new object
                // rather than updated. Any settings on an existing dest are lost, and every later
                // write into dest.AuthUserSetting must come after this line to survive.
                DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);
                if (source.UserAuthData != null)
                {
                        // Card details are copied only when the method string is exactly
                        // "CardAuth". Any other method, or a null UserAuthData, leaves
                        // dest.UserAuthData as it was. The fields are written into the
                        // UserAuthData object dest already holds, which this method never creates.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            //【N順項目】で追加
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // CardAuthData goes onto the AuthUserSetting that was replaced above.
                            // That is why this copy must follow the ConvertAuthUserSetting call.
                            // Placed earlier, it would land on an object that is then discarded.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }

                // Without a source AuthCounter, dest keeps its current AuthCounter. With one, a
                // new counter replaces it and its five lists are rebuilt entry by entry in source
                // order, so no old counter entries remain. Each source list is read through Count
                // without a null check.
                if (source.AuthCounter != null)
                {
                    dest.AuthCounter = new DataObjectV512s.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        int intIndex = 0;
                        dest.AuthCounter.TotalCounterList = new DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection();

                        for (intIndex = 0; intIndex <= source.AuthCounter.TotalCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            // The ref local is null on every iteration, so ConvertTypeCounter
                            // allocates a new element each time.
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intIndex], ref refNull2));
                        }

                        dest.AuthCounter.CopyCounterList = new DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intIndex = 0; intIndex <= source.AuthCounter.CopyCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intIndex], ref refNull3));
                        }

                        dest.AuthCounter.PrintCounterList = new DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intIndex = 0; intIndex <= source.AuthCounter.PrintCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intIndex], ref refNull4));
                        }

                        dest.AuthCounter.ScanFaxCounterList = new DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intIndex = 0; intIndex <= source.AuthCounter.ScanFaxCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intIndex], ref refNull5));
                        }

                        dest.AuthCounter.TotalSizeCounterList = new DataObjectV512s.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (intIndex = 0; intIndex <= source.AuthCounter.TotalSizeCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intIndex], ref refNull6));
                        }

                    //*******************************************************************************************************************
                    //2008.02 Start
                    //・【GA用】
                    //　新仕様（No148)で追加
                    //　ライセンス管理
                    //*******************************************************************************************************************
                        // The licence settings are copied only when the source has an AuthCounter,
                        // because this block sits inside that check.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                        DataObjectV512s.Device.UserAuth.Parameter.CUserReferLicenceGroup objReferLicenceGroup = default(DataObjectV512s.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                        // Exactly twenty groups are appended, with ReferGroupNo set to "1" through
                        // "20" as strings. No other field is set and nothing is taken from the
                        // source's group settings. They go into the list of the AuthUserSetting
                        // created earlier in this call.
                        for (int i = 1; i <= 20; i++)
                        {
                            objReferLicenceGroup = new DataObjectV512s.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            objReferLicenceGroup.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(objReferLicenceGroup);
                        }
                    //*************************
                    //2008.02 End
                    //*************************
                }

                // The edit flag is mapped to the V512s enum by CCommon.GetEditFlag. The
                // counter-clear flag is copied unchanged, whether or not the source has an
                // AuthCounter.
                dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV512s.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;

        }

        /// <summary>
        /// 項目の変換処理（認証ユーザー管理情報）
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <param name="dest">変換後オブジェクト</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <returns>変換後オブジェクト</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            // When dest is null, a new setting is created and written back through the ref.
            // ConvertItem always passes a null local, so in this class every conversion builds a
            // fresh object. source and its nested limit objects are read without null checks and
            // must be present.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting();
            }

                dest.AuthNo = source.AuthNo;
                dest.UserType = source.UserType;
                dest.Address = source.Address;
                dest.UserName = source.UserName;
                dest.OverWritePassword = source.OverWritePassword;

                //*******************************************************************************************************************
                //2007.01 Start
                //・【N順項目】
                //　No.169_画面遷移に関する処理不備
                //　【問題】画面遷移時にSetユーザー情報を保有していない為
                //　        再取得しなければならない（制限値は存在しても良い）
                //　【修正】取得場所を変更
                //*******************************************************************************************************************
                dest.Password = source.Password;
                dest.TargetTrackType = source.TargetTrackType;
                dest.TrackID = source.TrackID;
                dest.TrackName = source.TrackName;
                dest.IconID = source.IconID;

                //総印刷枚数制限
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                //白黒印刷枚数制限
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                //カラー印刷枚数制限
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                //カラー送信制限
                dest.ColorSend.IsSend = source.ColorSend.IsSend;

                //ファンクション制限
                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    // Five of the IsEnable flags copied in this block (print, print-send, copy,
                    // scan and fax) are all replaced further down by values derived from the
                    // matching *2 strings. IsEnableBox and the flags after it keep their copied
                    // values.
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;

                    // Only the exact value "FaxOnly" is rewritten, to "Off". Every other value,
                    // null included, passes through unchanged; for example "Off" stays "Off".
                    if (source.FunctionLimit.EnableAddressManualInput == "FaxOnly")
                    {
                        dest.FunctionLimit.EnableAddressManualInput = "Off";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    }
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;

                        // パラメータの入れ替え
                        // Print
                        if (source.FunctionLimit.EnablePrint2 == "Off")
                        {
                            // Only the exact string "Off" disables a function. Any other value,
                            // including null or "BlackOnly", enables it. Example: EnablePrint2
                            // "BlackOnly" gives IsEnablePrint true, so these boolean flags do not
                            // keep the black-only distinction.
                            dest.FunctionLimit.IsEnablePrint = false;
                        }
                        else
                        {
                            dest.FunctionLimit.IsEnablePrint = true;
                        }
                        // PrintSend
                        if (source.FunctionLimit.EnablePrintSend2 == "Off")
                        {
                            dest.FunctionLimit.IsEnablePrintSend = false;
                        }
                        else
                        {
                            dest.FunctionLimit.IsEnablePrintSend = true;
                        }
                        // Copy
                        if (source.FunctionLimit.EnableCopy2 == "Off")
                        {
                            dest.FunctionLimit.IsEnableCopy = false;
                        }
                        else
                        {
                            dest.FunctionLimit.IsEnableCopy = true;
                        }
                        // Scan
                        if (source.FunctionLimit.EnableScan2 == "Off")
                        {
                            dest.FunctionLimit.IsEnableScan = false;
                        }
                        else
                        {
                            dest.FunctionLimit.IsEnableScan = true;
                        }
                        // Fax
                        if (source.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            dest.FunctionLimit.IsEnableFaxSend = false;
                        }
                        else
                        {
                            dest.FunctionLimit.IsEnableFaxSend = true;
                        }

                    // 固定値を入れる
                    dest.ColorSend.IsSend = true;
                    // This line and the ones just above and below overwrite the ColorSend.IsSend,
                    // ColorPrint.IsPrint and BwPrint.IsPrint values copied earlier. The source's
                    // values for those three flags therefore never reach the result.
                    dest.ColorPrint.IsPrint = true;
                    dest.BwPrint.IsPrint = true;


                //ボックス制限
                    // Both the flag pair and the value pair of the box limit are copied as they
                    // stand, with no translation between them.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


            return dest;

        }

        /// -----------------------------------------------------------------------------
        /// <summary>
        /// 項目の変換処理（色別枚数情報）
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <param name="dest">変換後オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        /// <remarks></remarks>
        /// -----------------------------------------------------------------------------
        public static DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // When the ref variable is null, it is filled with a new counter, so the caller's
            // local then refers to the returned object. A non-null target is updated in place.
            // Counter type and count are copied one to one.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;

        }

        /// -----------------------------------------------------------------------------
        /// <summary>
        /// 項目の変換処理（用紙サイズ別枚数情報）
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <param name="dest">変換後オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        /// <remarks></remarks>
        /// -----------------------------------------------------------------------------
        public static DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // Uses the same allocate-or-update rule as ConvertTypeCounter, copying size code and
            // count into the target.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;

        }

    }
}
