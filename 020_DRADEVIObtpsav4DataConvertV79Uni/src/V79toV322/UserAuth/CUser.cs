
/*
 * Turns V79 user authentication records into V322 ones, either by building a new collection or by
 * rewriting selected items of an existing one. CreateCollection and MoveCollection both pass each
 * item to ConvertItem. ConvertItem fills or creates the destination user, replaces its
 * AuthUserSetting through ConvertAuthUserSetting, and rebuilds its counter lists through
 * ConvertTypeCounter and ConvertSizeCounter. Conversion writes into destination objects field by
 * field and replaces nested collections, so a reused destination item keeps only the fields
 * ConvertItem never assigns. The edit flag is mapped near the end, after all data fields are in
 * place.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV322.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;

    /// <summary>
    /// Converts user authentication entries from the V74 data objects to the V322 data objects,
    /// either into new items or into existing ones.
    /// </summary>
    public class CUser
    {
#region Create Function...

#region CreateCollection
        /// <summary>
        /// Builds a fresh collection with one converted item per source item, in source order.
        /// ConvertItem gets no destination, so each result is a new object. An empty source gives
        /// an empty collection, and a null source item yields a null result that is still passed to
        /// Add.
        /// </summary>
        public static DataObjectV322.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            DataObjectV322.Device.UserAuth.CUserInfoCollection destList = new DataObjectV322.Device.UserAuth.CUserInfoCollection();
            foreach (DataObjectV79.Device.UserAuth.CUserInfo sourceItem in sourceList)
            {
                destList.Add(ConvertItem(sourceItem, null, oAppOption));
            }
            return destList;
        }
#endregion

#region MoveCollection
        /// <summary>
        /// Reuses destination slots instead of appending. From intStartIndex onward, every item
        /// flagged Deleted or Modified becomes a slot, and the Registered, Appended and Modified
        /// source items are converted into those slots in order until either side runs out. The
        /// return value is the number of items written. For example, with five destination items,
        /// start 1, Deleted at 1 and Modified at 3, the slots are [1, 3]. Source flags Appended,
        /// Deleted, Registered, Modified then put the first item in slot 1 and the third in slot 3,
        /// skip the fourth, and return 2.
        /// </summary>
        public static int MoveCollection(DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV322.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            int intDestIndex = default(int);
            // Holds the destination indexes of the reusable slots; it stays null until the first
            // match, then grows by one per slot through Array.Resize.
            int[] intIndex = default(int[]);
            int intAddCount = 0;
            int intMoveCount = 0;

                // Nothing is written and 0 is returned when intStartIndex is past the last index.
                if (intStartIndex <= (destList.Count - 1))
                {
                    for (intDestIndex = intStartIndex; intDestIndex <= destList.Count - 1; intDestIndex++)
                    {
                        switch (destList[intDestIndex].EditFlag)
                        {
                            case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Resize on the null array creates it with one element, and each
                                // later call adds one, so its length always equals intAddCount.
                                System.Array.Resize(ref intIndex, intAddCount + 1);
                                intIndex[intAddCount] = intDestIndex;
                                intAddCount += 1;
                            break;
                        }
                    }
                    // With no slot found the source is never read and 0 is returned, so this
                    // method never appends source items.
                    if (intAddCount > 0)
                    {
                        foreach (DataObjectV79.Device.UserAuth.CUserInfo sourceItem in sourceList)
                        {
                            switch (sourceItem.EditFlag)
                            {
                                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // This break leaves only the switch, so once every slot is
                                    // used the foreach still walks the remaining source items but
                                    // converts none of them.
                                    if (intMoveCount >= intAddCount) break;
                                    // ConvertItem writes into the existing destination item, so
                                    // the slot's Deleted or Modified flag is replaced by the flag
                                    // mapped from this source item.
                                    ConvertItem(sourceItem, destList[intIndex[intMoveCount]], oAppOption);
                                    intMoveCount += 1;
                                break;
                            }
                        }
                    }
                }
            return intMoveCount;
        }
#endregion

#endregion

#region Convert Function...

#region ConvertItem
        /// <summary>
        /// Copies one V79 user into dest, creating dest when it is null, and returns it; a null
        /// source returns null and leaves dest untouched. Card data is copied only for card
        /// authentication with a Felica or Mifare card. The counter block and the refer settings
        /// are copied only when the source has an AuthCounter. The edit flag and the counter clear
        /// flag are set in every case.
        /// </summary>
        public static DataObjectV322.Device.UserAuth.CUserInfo ConvertItem(DataObjectV79.Device.UserAuth.CUserInfo source, DataObjectV322.Device.UserAuth.CUserInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            int i = default(int);
            if (source == null) { return null; }
            if (dest == null) { dest = new DataObjectV322.Device.UserAuth.CUserInfo(); }
                DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // The null reference makes ConvertAuthUserSetting build a new setting, so any
                // AuthUserSetting already on dest is replaced rather than merged. Every later
                // write to dest.AuthUserSetting must stay after this line, or it would be lost.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

                //CUserInfo.UserAuthData()
                if (source.UserAuthData != null)
                {
                        //認証方法がカード認証の場合は認証情報の変換処理を行なう
                        if ((source.UserAuthData.DeviceAuthMethod == "CardAuth"))
                        {
                            //カード種別によって出力先が異なる
                            switch (source.UserAuthData.CardType)
                            {
                                case "Felica":
                                case "Mifare":
                                    // Any other card type, or any other authentication method,
                                    // leaves dest.UserAuthData as it was.
                                    dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                                    dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                                    dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                                    dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                                    dest.UserAuthData.CardType = source.UserAuthData.CardType;
                                    // CardAuthData goes into the setting created above and is read
                                    // from source.AuthUserSetting, not from UserAuthData.
                                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                                break;
                            }
                        }
                }
                //CUserInfo.AuthCounter()
                if (source.AuthCounter != null)
                {
                    // A new counter object replaces the one on dest and each list below is rebuilt
                    // from scratch, so no counters from a reused destination survive.
                    dest.AuthCounter = new DataObjectV322.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;
                        i = 0;
                        //CUserInfo.AuthCounter.TotalCounterList
                        dest.AuthCounter.TotalCounterList = new DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // The loop runs Count times from index 0, so an empty source list leaves
                        // an empty destination list.
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            // The reference is null on every pass, so ConvertTypeCounter creates a
                            // distinct counter for each element.
                            DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }
                        //CUserInfo.AuthCounter.CopyCounterList
                        dest.AuthCounter.CopyCounterList = new DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }
                        //CUserInfo.AuthCounter.PrintCounterList
                        dest.AuthCounter.PrintCounterList = new DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }
                        //CUserInfo.AuthCounter.ScanFaxCounterList
                        dest.AuthCounter.ScanFaxCounterList = new DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }
                        //CUserInfo.AuthCounter.TotalSizeCounterList
                        dest.AuthCounter.TotalSizeCounterList = new DataObjectV322.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }

                    //5574_v3.1新規
                    //---start---
                    //参照権限情報 旧参照レベル機能有効/無効と参照レベル値を設定
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        // With the line above, these refer level values are copied only inside the
                        // AuthCounter check. A source without counters therefore leaves the refer
                        // level and the group list as the new setting from ConvertAuthUserSetting
                        // holds them.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                    //参照許可グループNo設定 V231DBをみて設定する項目 ★V231DB内以外はDefault値を設定
                        // Appends 20 group entries numbered "1" to "20", stored as strings,
                        // whatever the source groups are.
                        for (i = 1; i <= 20; i++)
                        {
                            // A new group object on every pass keeps the 20 entries separate; for
                            // i equal to 7 the stored number is the string "7".
                            DataObjectV322.Device.UserAuth.Parameter.CUserReferLicenceGroup setting = new DataObjectV322.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            setting.ReferGroupNo = i.ToString(); //V231DB内の数値をそのまま設定
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(setting);
                        }
                    //----end----
                }

                // GetEditFlag translates the V79 flag into the V322 enum. This flag and the
                // counter clear flag are set for every non-null source, with or without counters
                // or card data.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }
#endregion

#region ConvertAuthUserSetting
        /// <summary>
        /// Fills dest from a V79 setting, creating dest when it is null; because dest is passed by
        /// reference, the caller's variable then points at the new object. Scalars are copied
        /// straight across, and the nested limit objects of dest are written in place rather than
        /// replaced. The source and each nested object it reads are accessed without null checks,
        /// so all of them must be present.
        /// </summary>
        public static DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(CAuthUserSetting source, ref DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            if (dest == null) { dest = new DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting(); }
                //Default設定
                dest.AuthNo = source.AuthNo; //V23DB内以外はDefault値を設定
                dest.UserType = source.UserType; //V23DB内以外はDefault値を設定

                //-----------------------
                //名称変更 and 方法変更
                //-----------------------
                dest.Address = source.Address; //V23DB内以外はDefault値を設定
                dest.UserName = source.UserName;
                //[?] V23DB内以外のパラメータは作成時になし [?]
                dest.OverWritePassword = source.OverWritePassword;
                dest.Password = source.Password;

                // Tracking fields are copied unchanged, with no translation of TargetTrackType
                // values.
                dest.TargetTrackType = source.TargetTrackType;
                dest.TrackID = source.TrackID;
                dest.TrackName = source.TrackName;

                //----------------------
                //制限設定
                //----------------------

                //Total
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                //Bw
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    // BwPrint.IsPrint, and below it ColorPrint.IsPrint and ColorSend.IsSend, are
                    // copied here but later set to true again, so the source values of these three
                    // never reach the result.
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                //Color
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                //Color送信
                    dest.ColorSend.IsSend = source.ColorSend.IsSend;

                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    //----------↓V230追加--------
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    //----------↑V230追加--------
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

                    // For print, print send, copy, scan and fax, the string fields decide the
                    // result and overwrite the booleans copied above. Any value other than exactly
                    // "Off", including an empty value, turns the function on. Box, manual address
                    // input and scan to USB keep the copied booleans.
                        //機能制限
                        if (source.FunctionLimit.EnablePrint2 == "Off")
                        {
                            dest.FunctionLimit.IsEnablePrint = false;
                        }
                        else
                        {
                            dest.FunctionLimit.IsEnablePrint = true;
                        }

                        if (source.FunctionLimit.EnablePrintSend2 == "Off")
                        {
                            dest.FunctionLimit.IsEnablePrintSend = false;
                        }
                        else
                        {
                            dest.FunctionLimit.IsEnablePrintSend = true;
                        }

                        if (source.FunctionLimit.EnableCopy2 == "Off")
                        {
                            dest.FunctionLimit.IsEnableCopy = false;
                        }
                        else
                        {
                            dest.FunctionLimit.IsEnableCopy = true;
                        }

                        if (source.FunctionLimit.EnableScan2 == "Off")
                        {
                            dest.FunctionLimit.IsEnableScan = false;
                        }
                        else
                        {
                            dest.FunctionLimit.IsEnableScan = true;
                        }

                        if (source.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            dest.FunctionLimit.IsEnableFaxSend = false;
                        }
                        else
                        {
                            dest.FunctionLimit.IsEnableFaxSend = true;
                        }

                        //V310
                        dest.ColorSend.IsSend = true;
                        // With the line above, these three flags are forced to true whatever the
                        // source held, after every source boolean has already been read.
                        dest.ColorPrint.IsPrint = true;
                        dest.BwPrint.IsPrint = true;


                    // BoxNumberLimit carries both the IsLimitOn and Limit pair and the LimitOn and
                    // LimitValue pair, each copied without conversion.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }
#endregion
#region ConvertTypeCounter
        /// <summary>
        /// Copies the counter type and count into dest, creating it when the caller passes null;
        /// ConvertItem always passes null, so each call there yields a new counter.
        /// </summary>
        public static DataObjectV322.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV322.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null) { dest = new DataObjectV322.Device.UserAuth.Parameter.CTypeCounter(); }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }
#endregion
#region ConvertSizeCounter
        /// <summary>
        /// Same pattern as ConvertTypeCounter, keyed by SizeCode instead of CounterType;
        /// ConvertItem likewise always gets a new object from it.
        /// </summary>
        public static DataObjectV322.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV322.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null) { dest = new DataObjectV322.Device.UserAuth.Parameter.CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }
#endregion

#endregion

    }
}
