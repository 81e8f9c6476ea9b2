/*
 * Converts V711 user authentication records into V421 ones. CreateCollection builds a new list
 * with one converted entry per source entry. MoveCollection instead writes converted source
 * entries into destination entries that already exist and have been edited, pairing them by
 * position. Both go through ConvertItem, which calls ConvertAuthUserSetting for the settings,
 * ConvertTypeCounter and ConvertSizeCounter for each counter, and finally sets the edit flag. The
 * oAppOption argument is passed from the collection methods down to ConvertItem and
 * ConvertAuthUserSetting.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV421.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV421.Common;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

    /// <summary>
    /// Has only static members, so calls share no instance state.
    /// </summary>
    public class CUser
    {
#region Shared
#region 全件変換/一部変換

        /// <summary>
        /// CUserInfoCollectionからCUserInfoCollectionの全件変換を行う
        /// </summary>
        /// <param name="sourceList">ソース用リスト</param>
        /// <returns>変換済みのCUserInfoCollectionオブジェクト</returns>
        /// <remarks>GetCreate</remarks>
        /// <history>
        /// [Declared]2011/01/17
        /// </history>
        public static DataObjectV421.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV711.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // Entries keep their source order. No edit flag is checked here, so deleted source
            // entries are converted as well.
            DataObjectV421.Device.UserAuth.CUserInfoCollection destList = new DataObjectV421.Device.UserAuth.CUserInfoCollection();
            foreach (DataObjectV711.Device.UserAuth.CUserInfo oUserInfo in sourceList)
            {
                // Passing null as dest gives every entry a fresh object. A null source entry makes
                // ConvertItem return null, and that null is added to the list.
                destList.Add(ConvertItem(oUserInfo, null, oAppOption));
            }
            return destList;
        }


        /// <summary>
        /// CUserInfoCollectionからCUserInfoCollectionの部分更新変換を行う
        /// </summary>
        /// <param name="sourceList">ソース用リスト</param>
        /// <param name="destList">デスティネーション用リスト(This)</param>
        /// <param name="intStartIndex">destListの移動開始インデックス</param>
        /// <param name="oAppOption">AppOptionを返却します。</param>
        /// <returns>変換を行なった個数</returns>
        /// <remarks>GetWithoutCreate</remarks>
        /// <history>
        /// [Declared]2010/08/31
        /// </history>
        public static int MoveCollection(DataObjectV711.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV421.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {

            int i = default(int);
            // Holds the indices of destination entries that may receive data. Array.Resize grows
            // it by one for each hit and creates the array on the first call, while it is still
            // null.
            int[] intDestIndex = null;
            int intDestCount = 0;
            int intConvertedCount = 0;

            // destは基本的に編集済みであるため、間引かれた状態なので
            // 更新先インデックスを作成しておく。
                // Runs only when intStartIndex is below Count - 1. For example, with Count 5, a
                // start of 0 to 3 is processed, while a start of 4 or more returns 0 without
                // converting anything.
                if (intStartIndex <= destList.Count - 1)
                {
                    // Scans from intStartIndex to the last entry inclusive. With Count 5, a start
                    // of 0 to 4 is scanned, while a start of 5 or more skips everything and
                    // returns 0.
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        // Appended, Registered and Modified slots qualify. Deleted slots and any
                        // flag not listed are skipped, so those indices never receive data.
                        switch (destList[i].EditFlag)
                        {
                            case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified:
                                System.Array.Resize(ref intDestIndex, intDestCount + 1);
                                intDestIndex[intDestCount] = i;
                                intDestCount += 1;
                                break;
                            case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // 削除されたものなので、インデックスにしない。
                            break;
                        }
                    }

                    // 更新先が1件もない場合、全て削除されているため、変換なし
                    if (intDestCount > 0)
                    {
                        // Source and dest are paired purely by position among non-deleted entries.
                        // Non-deleted source entries beyond intDestIndex are not written.
                        foreach (DataObjectV711.Device.UserAuth.CUserInfo oUserInfo in sourceList)
                        {
                            // Worked example: dest flags are [Registered, Deleted, Modified,
                            // Appended] with start 1, which gives intDestIndex [2, 3]. Source
                            // flags are [Modified, Deleted, Appended, Registered]. Source 0 goes
                            // to dest 2, source 1 is skipped, source 2 goes to dest 3, and source
                            // 3 finds no slot left. The method returns 2.
                            switch (oUserInfo.EditFlag)
                            {
                                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // 前項にも記載があれ百ように、addはUpdとして扱われる
                                    if (intConvertedCount >= intDestCount) break;
                                    // The break on the line above leaves only the switch. Once
                                    // every slot is filled, the loop still walks the rest of
                                    // sourceList but writes nothing.
                                    ConvertItem(oUserInfo, destList[intDestIndex[intConvertedCount]], oAppOption);
                                    intConvertedCount += 1;
                                    break;
                                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                    // 削除のため何もしない
                                break;
                            }
                        }
                    }
                }

            // The result is 0 when the start is out of range or no slot qualifies. Otherwise it is
            // at most the number of qualifying slots.
            return intConvertedCount;
        }
#endregion

#region 単一インスタンス変換

        /// <summary>
        /// CUserInfoをCUserInfoに変換する
        /// </summary>
        /// <param name="source">ソース</param>
        /// <param name="dest">デスティネーション</param>
        /// <returns>変換値</returns>
        /// <remarks>GetCreateSingle</remarks>
        /// <history>
        /// [Declared]2010/08/31
        /// </history>
        public static DataObjectV421.Device.UserAuth.CUserInfo ConvertItem(DataObjectV711.Device.UserAuth.CUserInfo source, DataObjectV421.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {
            // A null source yields null and leaves dest untouched.
            if (source == null)
            {
                return null;
            }

            // A supplied dest is filled in place and the same object is returned. Fields not
            // assigned below keep their earlier values.
            if (dest == null)
            {
                dest = new DataObjectV421.Device.UserAuth.CUserInfo();
            }
            DataObjectV421.Device.UserAuth.CUserInfo oDestination = dest;

            // 1.AuthUserSettingの変換
            DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
            // A null ref makes ConvertAuthUserSetting build a new settings object, so any
            // AuthUserSetting already on dest is replaced, not updated. This must run before the
            // card branch and the refer-level copy, because both write into this new object.
            oDestination.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

            // 2.UserAuthDataの変換
            if (source.UserAuthData != null)
            {
                DataObjectV421.Device.UserAuth.Parameter.CUserAuthData oUserAuthData = oDestination.UserAuthData;
                // Card data is copied only when the method is exactly "CardAuth", compared
                // case-sensitively. For any other method the destination UserAuthData stays as it
                // was.
                if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                {
                    oUserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    oUserAuthData.AuthNo = source.UserAuthData.AuthNo;
                    oUserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    oUserAuthData.AuthData = source.UserAuthData.AuthData;
                    oUserAuthData.CardType = source.UserAuthData.CardType;
                    // This card data is read from source.AuthUserSetting rather than from
                    // UserAuthData. It is written onto the settings object created above.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
                // Clearing the local drops only this reference; the destination object keeps its
                // values.
                oUserAuthData = null;
            }

            // 2.AuthCounterの変換
            if (source.AuthCounter != null)
            {
                // A new AuthCounter replaces any existing one, so all five counter lists are
                // rebuilt from the source, not merged. When the source has no AuthCounter, the
                // destination's counters are left alone.
                oDestination.AuthCounter = new DataObjectV421.Device.UserAuth.Parameter.CAuthCounter();

                    oDestination.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                    oDestination.AuthCounter.UserType = source.AuthCounter.UserType;

                    int i = default(int);

                    i = 0;
                    oDestination.AuthCounter.TotalCounterList = new DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection();
                    // Each counter becomes a new object because a null ref is passed. An empty
                    // source list gives an empty destination list.
                    for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        oDestination.AuthCounter.TotalCounterList.Add(  ConvertTypeCounter(  source.AuthCounter.TotalCounterList[i], ref refNull2  )  );
                    }

                    oDestination.AuthCounter.CopyCounterList = new DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        oDestination.AuthCounter.CopyCounterList.Add(  ConvertTypeCounter(  source.AuthCounter.CopyCounterList[i], ref refNull3  )  );
                    }

                    oDestination.AuthCounter.PrintCounterList = new DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        oDestination.AuthCounter.PrintCounterList.Add(  ConvertTypeCounter(  source.AuthCounter.PrintCounterList[i], ref refNull4  )  );
                    }

                    oDestination.AuthCounter.ScanFaxCounterList = new DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        oDestination.AuthCounter.ScanFaxCounterList.Add(  ConvertTypeCounter(  source.AuthCounter.ScanFaxCounterList[i], ref refNull5  )  );
                    }

                    // Size counters go through ConvertSizeCounter, which carries SizeCode where
                    // the type counters carry CounterType.
                    oDestination.AuthCounter.TotalSizeCounterList = new DataObjectV421.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        oDestination.AuthCounter.TotalSizeCounterList.Add(  ConvertSizeCounter(  source.AuthCounter.TotalSizeCounterList[i], ref refNull6  )  );
                    }

                // 3.ReferLicense の変換
                    oDestination.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    // Together with the line above, this refer-level copy sits inside the
                    // AuthCounter check. It happens only when the source has an AuthCounter.
                    oDestination.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                    DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup oReferGroup = default(DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                    // Appends twenty groups whose ReferGroupNo values are the strings "1" through
                    // "20". Nothing else is set on these groups.
                    for (int intCnt = 1; intCnt <= 20; intCnt++)
                    {
                        oReferGroup = new DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                        oReferGroup.ReferGroupNo = intCnt.ToString();
                        oDestination.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(oReferGroup);
                    }
            }
                // EditFlag and IsExecuteCounterClear are set whether or not the source has
                // counters or auth data.
                oDestination.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                oDestination.IsExecuteCounterClear = source.IsExecuteCounterClear;


            return dest;
        }

        /// <summary>
        /// CAuthUserSettingをCAuthUserSettingに変換する
        /// </summary>
        /// <param name="source">ソース</param>
        /// <param name="dest">デスティネーション</param>
        /// <returns>変換値</returns>
        /// <remarks>GetCreateSingle</remarks>
        /// <history>
        /// [Declared]2010/12/08
        /// </history>
        public static DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {
            // A supplied dest is filled in place. ConvertItem always passes null here, so in that
            // path a new object is built.
            if (dest == null)
            {
                dest = new DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting();
            }

                // Identity and password fields are copied unchanged. The nested limit objects
                // below are written into whatever instances dest already holds.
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

                    // These boolean copies are only starting values. Print, print-send, copy, scan
                    // and fax-send are overwritten just below from the string settings.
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
                        //--2017/02/01 PMLA機能 Start--
                        if (source.FunctionLimit.EnablePrint2 == "Off")
                        {
                            // Only the exact string "Off" disables a function; "On", an empty
                            // string, null or any other text enables it. For example, EnablePrint2
                            // "off" in lower case still sets IsEnablePrint to true.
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
                        //--2017/02/01 PMLA機能 End--

                        dest.ColorSend.IsSend = true;
                        // Together with the line above, the send permission and both print
                        // permissions are forced to true. This replaces the values copied earlier
                        // from ColorSend, ColorPrint and BwPrint, whatever the source held.
                        dest.ColorPrint.IsPrint = true;
                        dest.BwPrint.IsPrint = true;

                    // Both forms of the box limit are carried over unchanged, IsLimitOn with
                    // LimitOn and Limit with LimitValue.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        /// <summary>
        /// CTypeCounterをCTypeCounterに変換する
        /// </summary>
        /// <param name="source">ソース</param>
        /// <param name="dest">デスティネーション</param>
        /// <returns>変換値</returns>
        /// <remarks>GetCreateSingle</remarks>
        /// <history>
        /// [Declared]2010/12/08
        /// </history>
        public static DataObjectV421.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV711.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV421.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // ConvertItem passes null here, so every counter it converts is a new object.
            if (dest == null)
            {
                dest = new DataObjectV421.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// CSizeCounterをCSizeCounterに変換する
        /// </summary>
        /// <param name="source">ソース</param>
        /// <param name="dest">デスティネーション</param>
        /// <returns>変換値</returns>
        /// <remarks>GetCreateSingle</remarks>
        /// <history>
        /// [Declared]2010/12/08
        /// </history>
        public static DataObjectV421.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV711.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV421.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // As with type counters, a null dest gets a new object. Only SizeCode and Count are
            // carried over.
            if (dest == null)
            {
                dest = new DataObjectV421.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }
#endregion

#endregion

    }
}
