/*
 * Maps user-authentication records from the V613 data objects onto the V711 ones. CreateCollection
 * builds a new list by running ConvertItem on every source record. MoveCollection instead writes
 * changed source records into existing destination records that are marked Changed or Registered.
 * ConvertItem fills one record: it rebuilds the authentication setting through
 * ConvertAuthUserSetting, copies card data, rebuilds the counter lists through ConvertTypeCounter
 * and ConvertSizeCounter, and maps the edit flag. IsMonochrome is passed down to
 * ConvertAuthUserSetting, where it changes how the color choices are copied; oAppOption is only
 * passed along and is not read in these methods.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V613toV711.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV613;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V613toV711.Common;
    using Parameter = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
    using AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;


    /// <summary>
    /// Converts user-authentication records from the V613 data objects to the V711 ones. Every
    /// converter writes into a given destination object or creates one when none is passed.
    /// </summary>
    public class CUser
    {

#region  </Public Methods> 

        /// <summary>
        /// 全コレクションの変換
        /// </summary>
        /// <param name="sourceList">変換元コレクション</param>
        /// <param name="oAppOption">アプリオプション</param>
        /// <param name="IsMonochrome">モノクロ機フラグ</param>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection sourceList, AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // A new collection is returned each time; sourceList is only read, and no existing
            // V711 record is reused.
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection retVal = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfo item in sourceList)
            {
                // Passing null as dest makes ConvertItem create a new record. A null entry in
                // sourceList comes back as null and is added as a null entry, so the result has
                // the same count and order as sourceList.
                retVal.Add(ConvertItem(item, null, oAppOption, IsMonochrome));
            }

            return retVal;

        }


        /// <summary>
        /// 指定配列に該当する変更ありのレコードをコピーする
        /// </summary>
        /// <param name="sourceList">更新元コレクション</param>
        /// <param name="destList">更新先コレクション</param>
        /// <param name="intStartIndex">ターゲットまではコピーしない</param>
        /// <param name="oAppOption">アプリオプション</param>
        /// <param name="IsMonochrome">モノクロ機フラグ</param>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // retVal counts the source records written into destList and is the value returned.
            int retVal = 0;
            // TargetIndex holds, in ascending order, the destList positions that may be
            // overwritten; it stays null when none qualify.
            int[] TargetIndex = null;
            int idx = 0;
            int targetCount = 0;


                // Nothing is scanned or copied when intStartIndex is past the last index. In
                // that case the result is 0 and destList is left untouched.
                if (intStartIndex <= destList.Count - 1)
                {
                    //適用範囲内に変更データが存在するか
                    for (int i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        // Only Changed and Registered destination records become slots; records
                        // with any other flag are skipped. Example: with intStartIndex 2, Changed
                        // at position 2 and Registered at position 4, TargetIndex becomes {2, 4}.
                        switch (destList[i].EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Changed:
                            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                                // Array.Resize on a null array creates a new one, so the first hit
                                // makes a one-element array, and each later hit grows it by one.
                                System.Array.Resize(ref TargetIndex, idx + 1);
                                TargetIndex[idx] = i;
                                idx += 1;
                            break;
                        }
                    }

                    targetCount = idx;

                    // When no slot was found, the source list is not read at all and 0 is
                    // returned.
                    if (targetCount > 0)
                    {
                        //変更レコードあり
                        foreach (DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfo item in sourceList)
                        {
                            // Source records are taken in list order. Continuing the example, take
                            // sources flagged Added, then another flag, then Deleted, then
                            // Changed. The Added one fills slot 2 and the Deleted one fills slot
                            // 4. The Changed one finds no slot, and the method returns 2.
                            switch (item.EditFlag)
                            {
                                case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Changed:
                                case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Added:
                                case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted:

                                    // The n-th changed, added or deleted source record is
                                    // converted in place into the n-th collected destination slot.
                                    // Such records beyond the slots are not written.
                                    if (retVal >= idx) break;
                                    // The existing destination record is passed as dest, so it is
                                    // filled in place and keeps its position in destList.
                                    // ConvertItem still replaces its AuthUserSetting, and also its
                                    // AuthCounter when the source has one.
                                    ConvertItem(item, destList[TargetIndex[retVal]], oAppOption, IsMonochrome);
                                    retVal += 1;

                                break;
                            }
                        }
                    }
                    else
                    {
                        //変更レコードなし
                    }
                }

            // The result runs from 0 up to the number of slots found.
            return retVal;

        }


        /// <summary>
        /// 項目の変換
        /// </summary>
        /// <param name="source">変換元コレクション</param>
        /// <param name="dest">変換先コレクション</param>
        /// <param name="oAppOption">アプリオプション</param>
        /// <param name="IsMonochrome">モノクロ機フラグ</param>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo dest, AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // A null source returns null without creating or touching dest.
            if (source == null) { return null; }

            // When dest is given, that same object is changed and returned, so callers holding a
            // reference to it see the new values.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo();
            }


                //認証ユーザー設定
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // A null ref argument makes ConvertAuthUserSetting build a new setting. Any
                // AuthUserSetting already on dest is therefore replaced rather than updated, and
                // the card data and refer settings below are written onto this new object.
                dest.AuthUserSetting =  ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);

                //認証データがある場合、値をコピーする
                if (source.UserAuthData != null)
                {
                        // Card data is copied only when the method string is exactly "CardAuth",
                        // compared case-sensitively. For any other method, including null,
                        // dest.UserAuthData keeps what it held. The values are written into the
                        // existing dest.UserAuthData object, which is not replaced.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // CardAuthData is read from source.AuthUserSetting, not from
                            // UserAuthData. It has to be written after the setting is rebuilt
                            // above, or the new setting would not carry it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }

                //認証カウンタがある場合、値をコピーする（現状修正はないが、誤って設定した場合に元に戻せないため；オブジェクトURL（本システム内）を戻せるようにする）
                if (source.AuthCounter != null)
                {

                    // dest.AuthCounter is replaced by a new object whenever the source has a
                    // counter. When source.AuthCounter is null, dest keeps the counter it already
                    // had.
                    dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        // One index i is shared by the five counter loops and the group loop
                        // below; each loop resets it at its start.
                        int i = 0;
                        //合計カウンタリストコピー
                        dest.AuthCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each counter list is rebuilt from scratch in source order, with one
                        // converted entry per source entry. An empty source list leaves an empty
                        // destination list.
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            // A fresh null local is needed for each call, because
                            // ConvertTypeCounter writes the new counter back through ref. Reusing
                            // a filled variable would make every later entry overwrite that same
                            // object and add it again.
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }

                        //複写カウンタリストコピー
                        dest.AuthCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }

                        //積算かりたい（印刷）カウンタリストコピー
                        dest.AuthCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }

                        //送信カウンタリストコピー
                        dest.AuthCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }

                        //紙サイズカウンタリストコピー
                        dest.AuthCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounterCollection();
                        // Size counters go through ConvertSizeCounter, which carries the size code
                        // and count instead of a counter type.
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }
                    //参照権限ライセンス
                        // The refer level and group settings are set only when the source has an
                        // AuthCounter. Without one, they stay as the new AuthUserSetting created
                        // them.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                    //個別グループ制限
                        // Appends groups numbered "1" to "20" as strings, with no other field set.
                        // Group entries from the source are not copied, and the list is not
                        // cleared first.
                        for (i = 1; i <= 20; i++)
                        {
                            Parameter.CUserReferLicenceGroup item = new Parameter.CUserReferLicenceGroup();
                            item.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(item);
                        }
                }

                //変更フラグ
                dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V613toV711.Common.CCommon.GetEditFlag( source.EditFlag);

                // IsExecuteCounterClear is copied for every record, whether or not the record has
                // counters.
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;

        }

        /// <summary>
        /// Copies the V613 authentication setting field by field into dest, creating dest when the
        /// ref argument is null; the created object is also written back to the caller's variable.
        /// Nested parts such as TotalPrint, FunctionLimit and BoxNumberLimit are written in place
        /// on dest, not replaced. oAppOption is not read here.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting dest, AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // When the caller passes an existing setting, the fields listed below are overwritten,
            // and any fields not listed keep their old values.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting();
            }

                dest.AuthNo = source.AuthNo;
                dest.UserType = source.UserType;
                dest.Address = source.Address; //[v2.4.1 Add]FAX宛先対応
                dest.UserName = source.UserName;
                dest.OverWritePassword = source.OverWritePassword;
                dest.Password = source.Password;
                dest.TargetTrackType = source.TargetTrackType;
                dest.TrackID = source.TrackID;
                dest.TrackName = source.TrackName; //[v2.4.1 Add]FAX宛先対応
                dest.IconID = source.IconID;
                dest.AccountStop = source.AccountStop;
                    // The limit value and the on/off flag are copied separately for total,
                    // black-and-white and color printing; no limit is checked or clamped.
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

                    //以下、v4追加機能
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;


                    //色 - モノクロ機でBrack Onlyを選択されていた場合はColorMono扱いとする
                    if (IsMonochrome == false)
                    {
                        // On a color device, the three color choices are copied unchanged.
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        // On a monochrome device, a "BlackOnly" choice becomes "All", and any
                        // other value is copied as is. Example: EnableCopy2 "BlackOnly" with
                        // IsMonochrome true gives "All", while the same input with IsMonochrome
                        // false stays "BlackOnly".
                        if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {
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
                    }
                    // The scan and fax-send color choices are copied the same way on both kinds of
                    // device.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                    //以上、v4追加機能

                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    // Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied;
                    // neither pair is derived from the other here.
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;

        }

        /// <summary>
        /// Copies a counter's type and count into dest, creating dest when the ref argument is
        /// null. The created object is both returned and written back through ref.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// Copies the size code and count of a size counter into dest, creating dest when the ref
        /// argument is null and passing it back through ref.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }

#endregion

    }

}
