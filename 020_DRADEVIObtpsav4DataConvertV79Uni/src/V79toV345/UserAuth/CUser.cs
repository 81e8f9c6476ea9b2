
/*
 * Converts user authentication records from the DataObjectV79 model to the DataObjectV345 model.
 * The result is either a new collection or changes to chosen entries of an existing one.
 * CreateCollection converts every source item into a fresh object. MoveCollection picks writable
 * target slots by edit flag and overwrites them in order with eligible source items. Both go
 * through ConvertItem, which builds the authentication settings with ConvertAuthUserSetting,
 * copies card data for supported card types, and rebuilds the counter lists with
 * ConvertTypeCounter and ConvertSizeCounter.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV345.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
    using AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;


    /// <summary>
    /// ユーザー情報変換クラス
    /// </summary>
    /// <remarks></remarks>
    public class CUser
    {
        /// <summary>
        /// コレクション生成
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="oAppOption"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV345.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, AppOption.CAppOption oAppOption)
        {
            // The result has one entry per source item, in source order. A null source item gives
            // a null entry, because ConvertItem returns null for it.
            DataObjectV345.Device.UserAuth.CUserInfoCollection oDestList = new DataObjectV345.Device.UserAuth.CUserInfoCollection();
            foreach (DataObjectV79.Device.UserAuth.CUserInfo sourceItem in sourceList)
            {
                // Passing null as dest makes ConvertItem allocate a new V345 object for each item,
                // so no existing target object is reused.
                oDestList.Add(ConvertItem(sourceItem, null, oAppOption));
            }
            return oDestList;
        }

        /// <summary>
        /// コレクション内容変換
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <param name="oAppOption"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static int MoveCollection(DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV345.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, AppOption.CAppOption oAppOption)
        {
            // arrIndexes holds the positions in destList that may be overwritten and j is how many
            // were found. intConvertedItemCount is how many of those have been filled, and it is
            // the return value.
            int[] arrIndexes = null;
            int j = 0;
            int intConvertedItemCount = 0;
                // Only entries from intStartIndex up to the end of destList are candidates. Nothing
                // is written and 0 is returned when intStartIndex is past the last index.
                if (intStartIndex <= destList.Count - 1)
                {
                    // Example: flags Modified, another flag, Appended at positions 0 to 2 with
                    // intStartIndex 0 give arrIndexes {0, 2} and j = 2. An entry with any other
                    // flag is never overwritten.
                    for (int i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        switch (destList[i].EditFlag)
                        {
                            case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended:
                                // Array.Resize grows the array by one slot per match and allocates
                                // it on the first match, when it is still null, so arrIndexes
                                // always has exactly j entries.
                                System.Array.Resize(ref arrIndexes, j + 1);
                                arrIndexes[j] = i;
                                j += 1;
                                break;
                            default:
                                //編集対象外の為、処理は行わない
                            break;
                        }
                    }

                    // With no writable slot the source list is not walked and 0 is returned.
                    if (j > 0)
                    {
                        foreach (DataObjectV79.Device.UserAuth.CUserInfo sourceItem in sourceList)
                        {
                            // Source items with any other flag, such as Appended, are skipped and
                            // use no slot. Continuing the example, a source sequence Appended,
                            // Modified, Deleted, Registered writes the Modified item to
                            // destList[0] and the Deleted item to destList[2]. It skips Registered
                            // because both slots are used, and returns 2.
                            switch (sourceItem.EditFlag)
                            {
                                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted:

                                    // Eligible source items are written onto the collected target
                                    // entries strictly in order, so the Nth non-added source item
                                    // updates the Nth UPDATED or ADD_UPDATED entry. Once every
                                    // collected slot is used, the remaining source entries are not
                                    // written.
                                    if (intConvertedItemCount >= j) break;
                                    // The existing target object is updated in place, so the
                                    // return value is not needed. The target's AuthUserSetting is
                                    // replaced by a newly built one rather than merged.
                                    ConvertItem(sourceItem, destList[arrIndexes[intConvertedItemCount]], oAppOption);
                                    intConvertedItemCount += 1;

                                    break;
                                default:
                                    //対象外(追加？)なので処理は行わない
                                break;
                            }
                        }
                    }
                }
            // The count never exceeds j and equals the number of target entries actually
            // overwritten.
            return intConvertedItemCount;
        }

        /// <summary>
        /// ユーザー情報（DataObjectV79）をユーザー情報（DataObjectV345）に変換する
        /// </summary>
        /// <param name="source">データ変換元</param>
        /// <param name="dest">データ変換先</param>
        /// <param name="oAppOption"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV345.Device.UserAuth.CUserInfo ConvertItem(DataObjectV79.Device.UserAuth.CUserInfo source, DataObjectV345.Device.UserAuth.CUserInfo dest, AppOption.CAppOption oAppOption)
        {
            // A null source yields null without touching dest, even when dest was supplied.
            if ((source == null))
            {
                return null;
            }
            // When dest is null a new object is created and returned; otherwise the given object
            // is modified in place and returned.
            if ((dest == null))
            {
                dest = new DataObjectV345.Device.UserAuth.CUserInfo();
            }

                // refNull1 starts as null, so ConvertAuthUserSetting always builds a fresh setting
                // object and any setting already on dest is discarded.
                DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

                //変換元の認証データが存在する場合
                if ((source.UserAuthData != null))
                {
                        //変換元の認証方式がカード認証の場合
                        if ((source.UserAuthData.DeviceAuthMethod == "CardAuth"))
                        {
                            // Authentication data is copied only for card authentication with one
                            // of the three listed card types. For any other method or card type,
                            // dest.UserAuthData keeps what it already held, and CardAuthData stays
                            // as ConvertAuthUserSetting created it.
                            switch (source.UserAuthData.CardType)
                            {
                                //変換元の認証データのカード種がFelica、Mifare、もしくはHidの場合
                                case "Felica":
                                case "Mifare":
                                case "Hid":
                                    dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                                    dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                                    dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                                    dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                                    dest.UserAuthData.CardType = source.UserAuthData.CardType;
                                    //認証設定　AuthUserSetting > CardAuthData をユーザ情報に格納。
                                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                                break;
                            }
                        }
                }
                //2011/04/20 Add sta -----------------------------------------------------------------------
                if ((source.AuthCounter != null))
                {
                    // A new counter object replaces any existing one, so counts come wholly from
                    // the source. When the source has no counter, dest.AuthCounter is left
                    // unchanged.
                    dest.AuthCounter = new DataObjectV345.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        // index is reused by all five loops below, and each loop resets it to 0.
                        int index = 0;

                        //変換元の認証データの累積枚数ごとのカウンタを移管
                        dest.AuthCounter.TotalCounterList = new DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each list is rebuilt from empty and filled in source order. The null ref
                        // makes ConvertTypeCounter create a new element for every source counter.
                        for (index = 0; index <= source.AuthCounter.TotalCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[index], ref refNull2));
                        }

                        //変換元の認証データのCopyデータを移管
                        dest.AuthCounter.CopyCounterList = new DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.AuthCounter.CopyCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[index], ref refNull3));
                        }
                        //変換元の認証データのPrintデータを移管
                        dest.AuthCounter.PrintCounterList = new DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.AuthCounter.PrintCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[index], ref refNull4));
                        }
                        //変換元の認証データのScan/Faxデータを移管
                        dest.AuthCounter.ScanFaxCounterList = new DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.AuthCounter.ScanFaxCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[index], ref refNull5));
                        }

                        //変換元の認証データのサイズ別累積枚数を移管
                        dest.AuthCounter.TotalSizeCounterList = new DataObjectV345.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (index = 0; index <= source.AuthCounter.TotalSizeCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            // Size counters follow the same pattern through ConvertSizeCounter,
                            // copying SizeCode and Count into new elements.
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[index], ref refNull6));
                        }
                    //ユーザー情報　AuthUserSetting　> ReferLicence > ReferLevelSetting に　IsEnableReferLevel と ReferLevel が追加された.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                        // Appends 20 groups numbered "1" through "20" as strings after any entries
                        // the newly built setting's list already contains. Each group carries only
                        // its number.
                        for (int i = 1; i <= 20; i++)
                        {
                            DataObjectV345.Device.UserAuth.Parameter.CUserReferLicenceGroup oReferLicenceGroup = new DataObjectV345.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            oReferLicenceGroup.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(oReferLicenceGroup);
                        }
                }

                // The edit flag is mapped through CCommon.GetEditFlag rather than assigned, as the
                // two models use separate enum types.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            //2011/04/20 Add end -----------------------------------------------------------------------
            return dest;
        }

        /// <summary>
        /// 認証ユーザー情報（DataObjectV79）を認証ユーザー情報（DataObjectV345）に変換する
        /// </summary>
        /// <param name="source">データ変換元</param>
        /// <param name="dest">データ変換先</param>
        /// <param name="oAppOption"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting dest, AppOption.CAppOption oAppOption)
        {

            // ConvertItem passes a null dest, so a new setting object is created and handed back
            // both through the ref and as the return value. A non-null dest would be updated in
            // place. source is read without a null check.
            if (dest == null) { dest = new DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting(); }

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

                //認証情報 > 累積印刷枚数
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                //認証情報 > カラー出力制御 > BW出力
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                //認証情報 > カラー出力制御 > Color印刷
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                //認証情報 > カラー出力制御 > Color送信
                dest.ColorSend.IsSend = source.ColorSend.IsSend;

                //認証情報 > 機能制限
                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                        // For print, print-send, copy, scan and fax-send, the string fields
                        // override the booleans just copied. Only the exact value "Off" disables
                        // the function; any other value, including null, enables it. For example,
                        // EnableCopy2 = "Off" gives IsEnableCopy = false even when source
                        // IsEnableCopy is true. IsEnableBox, IsEnableAddressManualInput and
                        // IsEnableScanToUsb keep their copied values.
                        if ((source.FunctionLimit.EnablePrint2 == "Off"))
                        {
                            dest.FunctionLimit.IsEnablePrint = false;
                        }
                        else
                        {
                            dest.FunctionLimit.IsEnablePrint = true;
                        }

                        if ((source.FunctionLimit.EnablePrintSend2 == "Off"))
                        {
                            dest.FunctionLimit.IsEnablePrintSend = false;
                        }
                        else
                        {
                            dest.FunctionLimit.IsEnablePrintSend = true;
                        }

                        if ((source.FunctionLimit.EnableCopy2 == "Off"))
                        {
                            dest.FunctionLimit.IsEnableCopy = false;
                        }
                        else
                        {
                            dest.FunctionLimit.IsEnableCopy = true;
                        }

                        if ((source.FunctionLimit.EnableScan2 == "Off"))
                        {
                            dest.FunctionLimit.IsEnableScan = false;
                        }
                        else
                        {
                            dest.FunctionLimit.IsEnableScan = true;
                        }

                        if ((source.FunctionLimit.EnableFaxSend2 == "Off"))
                        {
                            dest.FunctionLimit.IsEnableFaxSend = false;
                        }
                        else
                        {
                            dest.FunctionLimit.IsEnableFaxSend = true;
                        }
                // These three flags are forced to true after the copies above, so the source
                // values for ColorSend.IsSend, ColorPrint.IsPrint and BwPrint.IsPrint never reach
                // the result.
                dest.ColorSend.IsSend = true;
                dest.ColorPrint.IsPrint = true;
                dest.BwPrint.IsPrint = true;

                //ユーザー情報　AuthUserSetting　> BoxNumberLimit  に IsLimitOn,Limit,LimitOn,LimitValue が追加された.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


            return dest;
        }

        //2011/04/20 Add sta ---------------------------------------

        /// <summary>
        /// タイプカウンタ情報（DataObjectV79）をタイプカウンタ情報（DataObjectV345）に変換する
        /// </summary>
        /// <param name="source">データ変換元</param>
        /// <param name="dest">データ変換先</param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV345.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV345.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // With a null ref a new counter is created and handed back both through dest and as
            // the return value. Only CounterType and Count are copied.
            if (dest == null) { dest = new DataObjectV345.Device.UserAuth.Parameter.CTypeCounter(); }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// サイズカウンタ情報（DataObjectV79）をサイズカウンタ情報（DataObjectV345）に変換する
        /// </summary>
        /// <param name="source">データ変換元</param>
        /// <param name="dest">データ変換先</param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV345.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV345.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // Same pattern as ConvertTypeCounter, copying SizeCode and Count.
            if (dest == null) { dest = new DataObjectV345.Device.UserAuth.Parameter.CSizeCounter(); }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }
        //2011/04/20 Add end ---------------------------------------

    }
}
