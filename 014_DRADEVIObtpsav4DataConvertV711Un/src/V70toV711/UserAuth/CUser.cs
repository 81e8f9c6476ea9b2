
/*
 * Converts V70 user-authentication records into V711 ones, either into a new collection or into
 * reusable slots of an existing collection. Both collection paths pass each record to ConvertItem.
 * ConvertItem fills one V711 user, hands the settings to ConvertAuthUserSetting and rebuilds the
 * counter lists through ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is passed down to
 * the settings conversion, where it changes how black-only function limits are carried over. The
 * class keeps no fields; each call works on its arguments and on the objects it creates.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V70toV711.UserAuth
{
    using DRADEVIO.bt.psa.v2;
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V70toV711.Common;
    using Plugin = DRADEVIO.bt.psa.v2.Plugin;

    /// <summary>
    /// Only static conversion methods are shown, so callers use them without creating an instance.
    /// </summary>
    public class CUser
    {

        /// <summary>
        /// Always returns a new list with one entry per source entry, in source order, whatever
        /// each entry's edit flag. A null destination is passed to ConvertItem, so every entry is a
        /// new V711 object. A null source entry becomes a null entry in the result.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV70.Device.UserAuth.CUserInfoCollection sourceList, Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            DataObjectV711.Device.UserAuth.CUserInfoCollection ret = new DataObjectV711.Device.UserAuth.CUserInfoCollection();
            foreach (DataObjectV70.Device.UserAuth.CUserInfo source in sourceList)
            {
                ret.Add(ConvertItem(source, null, oAppOption, IsMonochrome));
            }
            return ret;
        }

        /// <summary>
        /// Fills reusable slots of destList, starting at intStartIndex, with converted source
        /// entries and returns how many slots were written. A start index past the last
        /// position (Count - 1) leaves the list untouched and returns 0.
        /// </summary>
        public static int MoveCollection(DataObjectV70.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV711.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // Holds the indices of qualifying slots and grows by one element per hit. It stays
            // null when nothing qualifies, and it is then never read because intCount stays 0.
            int[] strArY = null;
            // Number of slot indices collected in strArY.
            int intCount = 0;
            // Position in strArY of the next slot to fill. At the end it is also the count of
            // slots written, which the method returns.
            int intSubIndex = 0;
                // コレクションに空きがあるかチェック
                if (intStartIndex <= destList.Count - 1)
                {
                    // 空きインデックスを取得
                    int i = default(int);
                    // Scans from the start index to the last element inclusive.
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        // Only slots flagged Registered or Modified are taken; a slot with any
                        // other flag is left untouched and is never written.
                        switch (destList[i].EditFlag)
                        {
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Array.Resize on a null array creates a new one of the requested
                                // length, so the first hit gives a one-element array.
                                System.Array.Resize(ref strArY, intCount + 1);
                                strArY[intCount] = i;
                                intCount += 1;
                                break;
                            default:
                            break;
                        }
                    }

                    // 空きインデックスがある場合、コレクション追加/上書きを行う
                    if (intCount > 0)
                    {
                        // Sources are walked in order. Only Appended, Registered and Modified
                        // entries use a slot; any other flag is skipped without using one. Once
                        // all slots are used, the break leaves only the switch, so the loop runs
                        // on but writes nothing more.
                        foreach (DataObjectV70.Device.UserAuth.CUserInfo source in sourceList)
                        {
                            switch (source.EditFlag)
                            {
                                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // The slot is converted in place, so the existing V711 object
                                    // is reused rather than replaced.
                                    if (intSubIndex >= intCount) break;
                                    // The return value is ignored because the slot object itself
                                    // is filled.
                                    ConvertItem(source, destList[strArY[intSubIndex]], oAppOption, IsMonochrome);
                                    intSubIndex += 1;
                                    break;
                                default:
                                break;
                            }
                        }
                    }

                }
            // Worked example: Count 5 and start 2, with slots 2, 3 and 4 flagged Registered, some
            // other flag, and Modified, gives strArY [2, 4]. With three Appended sources, the
            // first fills slot 2 and the second fills slot 4. The third is dropped, and the method
            // returns 2.
            return intSubIndex;
        }

        /// <summary>
        /// Returns null for a null source. Otherwise it fills dest, or a new object when dest is
        /// null, and returns it. On a reused dest, parts the source does not set keep their
        /// previous values: UserAuthData for non-card users, and AuthCounter when the source has
        /// none.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.CUserInfo ConvertItem(DataObjectV70.Device.UserAuth.CUserInfo source, DataObjectV711.Device.UserAuth.CUserInfo dest, Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            if (source == null)
            {
                return null;
            }
            if (dest == null)
            {
                dest = new DataObjectV711.Device.UserAuth.CUserInfo();
            }

                // The null ref makes ConvertAuthUserSetting create a new settings object, which
                // replaces any settings a reused dest held. source.AuthUserSetting must be
                // non-null because that method reads it without a check.
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);

                // ユーザ情報除去
                if (source.UserAuthData != null)
                {
                        // Exact, case-sensitive string comparison. Only card-authenticated users
                        // have their auth data carried over; for any other method nothing from
                        // source.UserAuthData is copied.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;

                            // Runs after the settings were replaced above, so the card data lands
                            // on the new settings object. Doing it before that replacement would
                            // lose it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }
                // クラス変換(認証カウンタ)
                if (source.AuthCounter != null)
                {
                    // A new counter object is created each time, so a reused dest never keeps
                    // stale counter lists.
                    dest.AuthCounter = new DataObjectV711.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        // Print&Scanカウンタクラスコピー
                        int i = 0;
                        // Total
                        dest.AuthCounter.TotalCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each of the five lists is rebuilt the same way. An empty source list
                        // gives an empty destination list, and a null source list throws when
                        // Count is read.
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            // The null ref makes each entry a new V711 counter, so no counter
                            // object is shared between the V70 and V711 data.
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }
                        // Copy
                        dest.AuthCounter.CopyCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }
                        // Print
                        dest.AuthCounter.PrintCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }
                        // Scan&Fax
                        dest.AuthCounter.ScanFaxCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }
                        // Total用紙サイズクラスコピー
                        dest.AuthCounter.TotalSizeCounterList = new DataObjectV711.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            // Size counters are rebuilt entry by entry in the same way, through
                            // ConvertSizeCounter.
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }

                    // レベル制限設定のコピー
                        // The level and group settings are set only when the source has an auth
                        // counter.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                    // グループ設定のコピー
                        DataObjectV711.Device.UserAuth.Parameter.CUserReferLicenceGroup tmpItem = default(DataObjectV711.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                        // Adds twenty entries whose ReferGroupNo is "1" through "20" as strings.
                        // Only the number is set; nothing is read from the source's group
                        // settings. They are appended to the settings object created earlier in
                        // this call.
                        for (i = 1; i <= 20; i++)
                        {
                            tmpItem = new DataObjectV711.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                                tmpItem.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(tmpItem);
                        }
                }

                // The V70 edit flag goes through the common helper rather than being assigned
                // directly, so the V711 flag comes from that mapping.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                // Copied unchanged, whether or not the source has an auth counter.
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// Copies the V70 user settings field by field into dest. When the ref is null it creates
        /// dest, and the caller's variable then holds the new object. source is read without a null
        /// check. The nested parts of dest, such as TotalPrint and FunctionLimit, are written
        /// through and never created here. oAppOption is not read in this method.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting dest, Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            if (dest == null)
            {
                dest = new DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting();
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
                // ユーザプロファイルアイコン設定
                dest.IconID = source.IconID;
                // アカウント停止
                dest.AccountStop = source.AccountStop;
                // 印刷可能枚数（累計印刷枚数）
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                // 白黒印刷可能枚数（当月印刷済み枚数は保存しない）
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                // カラ−印刷可能枚数（当月印刷済み枚数は保存しない）
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;
                // カラー送信可能枚数（当月読込済み枚数は保存しない）
                    dest.ColorSend.IsSend = source.ColorSend.IsSend;

                // 機能制限の可否フラグクラスをコピー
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
                    // The download flag is the last plain copy. The three colour-capable limits
                    // that follow depend on IsMonochrome, and the scan and fax limits after them
                    // are copied unchanged in both cases.
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                    // カラー対応
                    if (!IsMonochrome)
                    {
                        // --------------- カラー機能(カラーの場合) -------------------------------
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        // On a colour device all three values are copied as they are, including
                        // "BlackOnly".
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        // ------------------------------------------------------------------------
                    }
                    else
                    {
                        // --------------- カラー機能(モノクロの場合) -----------------------------
                        // 変換処理
                        // 「BlackOnly」のユーザーは「All」として変換する
                        if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {
                            // On a monochrome device a black-only restriction is widened to "All".
                            // For example, EnableCopy2 "BlackOnly" becomes "All", while any other
                            // value, null included, is copied unchanged.
                            dest.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }
                        if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        }
                        if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        }
                        // ------------------------------------------------------------------------
                    }
                    // カラー非対応
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                // ボックス作成可能数
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    // The four box-limit fields are copied independently, so the destination ends
                    // up with exactly the source's combination of IsLimitOn, Limit, LimitOn and
                    // LimitValue.
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
            return dest;
        }

        /// <summary>
        /// Copies the counter type and count. Callers in this class always pass a null ref, so each
        /// call creates a new object and also stores it in the caller's variable.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV70.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV711.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounter();
            }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Same pattern as ConvertTypeCounter, copying the size code and count into a new or given
        /// object.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV70.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV711.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV711.Device.UserAuth.Parameter.CSizeCounter();
            }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }

    }
}
