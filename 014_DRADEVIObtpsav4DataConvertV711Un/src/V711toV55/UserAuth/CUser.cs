/// <summary>
/// ユーザー設定(デバイスオブジェクト)
/// </summary>
/// <remarks>バージョン管理の要素として、ファイルバージョンを変更する</remarks>
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV55.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

    /// <summary>
    /// Static helpers that turn V711 user records into V55 ones. CreateCollection builds a new
    /// list, MoveCollection writes into existing edited slots, and ConvertItem with its helpers
    /// copies the fields.
    /// </summary>
    public class CUser
    {
#region ユーザー登録コレクション

        /// <summary>
        /// ユーザー登録コレクションクラスを生成する。
        /// </summary>
        /// <param name="sourceList">(IN)ユーザー登録元コレクションクラス</param>
        /// <returns>ユーザー登録先コレクションクラスを返す。</returns>
        /// <remarks></remarks>
        public static v4.DataObjectV55.Device.UserAuth.CUserInfoCollection CreateCollection(v4.DataObjectV711.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // Every source item becomes a new V55 entry, in source order, because ConvertItem is
            // given null as its target. An empty source gives an empty list, and a null source
            // makes the foreach throw.
            v4.DataObjectV55.Device.UserAuth.CUserInfoCollection userList = new v4.DataObjectV55.Device.UserAuth.CUserInfoCollection();
            //空なのでエラーチェックもしない
            //移動
            foreach (v4.DataObjectV711.Device.UserAuth.CUserInfo item in sourceList)
            {
                // A null item comes back from ConvertItem as null, and that null is passed to Add
                // as it is.
                userList.Add(ConvertItem(item, null, oAppOption));
            }
            return userList;
        }

        /// <summary>
        /// ユーザー登録コレクションの移動処理を行う。
        /// </summary>
        /// <param name="sourceList">(IN)ユーザー登録元コレクションクラス</param>
        /// <param name="destList">(IN/OUT)ユーザー登録先コレクションクラス</param>
        /// <param name="intStartIndex">(IN)処理開始ユーザーインデックス番号</param>
        /// <returns>処理したユーザー登録先コレクションの数を返す。</returns>
        /// <remarks></remarks>
        public static int MoveCollection(v4.DataObjectV711.Device.UserAuth.CUserInfoCollection sourceList, ref v4.DataObjectV55.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            int intIndex = default(int); //一般的インデックス
            // Number of destination slots flagged Appended or Modified from intStartIndex on; it
            // is also the length of intIndexList.
            int intCountOfEditUser = 0; //編集されたユーザー登録数
            v4.DataObjectV711.Device.UserAuth.CUserInfo userAddNow = default(v4.DataObjectV711.Device.UserAuth.CUserInfo);
            // Indexes of those slots in ascending order; it stays null when none is found.
            int[] intIndexList = null; //編集リスト保存領域

            // Number of source items written into slots so far. It is the return value and also
            // the next read position in intIndexList.
            int intEditUserCount1 = 0; //ユーザー登録数

                // Runs only when the start index is not past the last index of destList.
                // Otherwise nothing is touched and 0 is returned.
                if (intStartIndex <= destList.Count - 1)
                {
                    // Only slots flagged Appended or Modified are collected; Registered, Deleted
                    // and any other flag are passed over. The array grows by one element for each
                    // hit.
                    for (intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
                    {
                        switch (destList[intIndex].EditFlag)
                        {
                            case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified:
                                System.Array.Resize(ref intIndexList, intCountOfEditUser + 1);
                                intIndexList[intCountOfEditUser] = intIndex;
                                intCountOfEditUser += 1;
                            break;
                        }
                    }


                    //リストに追加データがある場合
                    if (0 < intCountOfEditUser)
                    {
                        // Source items are paired with the collected slots by position. For
                        // example, with slots 2 (Modified) and 4 (Appended) collected and source
                        // flags Registered, Deleted, Appended, Modified: the Deleted item fills
                        // slot 2, the Appended item fills slot 4, the Modified item finds no slot
                        // left, and 2 is returned.
                        foreach (var userAddNow_ in sourceList)
                        {
                            // Each enumerated element is cast to the V711 CUserInfo; an element of
                            // another type throws InvalidCastException.
                            userAddNow = (v4.DataObjectV711.Device.UserAuth.CUserInfo)userAddNow_;
                            switch (userAddNow.EditFlag)
                            {
                                // Deleted source items use up a slot as well, although Deleted
                                // destination slots are not collected above.
                                case v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                case v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    //追加データ処理
                                    if (intEditUserCount1 >= intCountOfEditUser) break;
                                    // Once every slot is used, the break above leaves only the
                                    // switch. The foreach then runs over the rest of sourceList
                                    // without converting anything. ConvertItem fills the existing
                                    // slot object in place, so its return value is not needed. Its
                                    // AuthUserSetting and EditFlag are replaced, and its
                                    // AuthCounter is replaced when the source has one.
                                    ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo)userAddNow, destList[intIndexList[intEditUserCount1]], oAppOption);

                                    intEditUserCount1 += 1;
                                    break;
                                default:
                                break;
                            }
                        }
                    }
                }

                // At most the number of collected slots. It is 0 when intStartIndex is past the
                // end or no slot is flagged as edited.
                return intEditUserCount1;

        }
#endregion

#region ユーザー設定

        /// <summary>
        /// ユーザー設定クラスを変換する。
        /// </summary>
        /// <param name="source">(IN)変換元クラスオブジェクト</param>
        /// <param name="dest">(IN/OUT)変換先クラスオブジェクト</param>
        /// <returns>処理されたユーザー設定クラスを返す。</returns>
        /// <remarks></remarks>
        public static v4.DataObjectV55.Device.UserAuth.CUserInfo ConvertItem(v4.DataObjectV711.Device.UserAuth.CUserInfo source, v4.DataObjectV55.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {
            // A null source returns null before dest is touched. Otherwise the given dest is
            // updated in place, or a new one is made when dest is null, and that object is
            // returned. i is the index shared by the five counter-list loops.
            int i = default(int);
            //設定チェック
            if (source == null) { return null; }

            //２． DestがNothingの場合（Copy時、移動後に処理させるため）
            if (dest == null)
            {
                // This new object is reachable only through the return value, which is why
                // CreateCollection adds the result of this call.
                dest = new v4.DataObjectV55.Device.UserAuth.CUserInfo();
            }

                //３．ユーザー認証設定
                DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // AuthUserSetting is always replaced by a new object, because refNull1 is null and
                // ConvertAuthUserSetting then creates one. source.AuthUserSetting must not be
                // null, since its members are read without a check.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

                //ユーザー認証情報
                if (source.UserAuthData != null)
                {


                        // Card data is copied only when the method is exactly "CardAuth", compared
                        // case-sensitively. For any other value, or a null UserAuthData,
                        // dest.UserAuthData is left as it was. No UserAuthData object is created
                        // here, so dest must already hold one.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // CardAuthData goes into the AuthUserSetting built above, so this line
                            // must stay after that call; the call would otherwise overwrite it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }

                }


                // When source.AuthCounter is null, dest.AuthCounter is left unchanged. The
                // refer-level copy and the refer-group list inside this block are also skipped.
                if (source.AuthCounter != null)
                {
                    int j = default(int);
                    // A new counter object replaces any existing one, so counters already in a
                    // reused slot are not mixed with the source's counters.
                    dest.AuthCounter = new v4.DataObjectV55.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        //CounterList
                        i = 0;
                        // Each of the five lists is rebuilt empty and filled with new converted
                        // copies. A source list with Count 0 runs no iterations and leaves an
                        // empty list, but a null source list throws.
                        dest.AuthCounter.TotalCounterList = new v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            // refNull2 is null, so ConvertTypeCounter allocates a new counter for
                            // each element; the same holds for the later lists.
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }

                        //CopyCounterList
                        dest.AuthCounter.CopyCounterList = new v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }

                        //PrintCounterList
                        dest.AuthCounter.PrintCounterList = new v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }

                        //ScanFaxCounterList
                        dest.AuthCounter.ScanFaxCounterList = new v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }

                        //TotalSizeCounterList
                        dest.AuthCounter.TotalSizeCounterList = new v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            // Size counters go through ConvertSizeCounter, which copies SizeCode
                            // and Count.
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }

                    //参照レベル制限
                        // This writes into the AuthUserSetting built above. The source's
                        // ReferLicence and ReferLevelSetting must be present.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                    //参照グループ制限
                        //20個参照グループリストを作成
                        for (j = 1; j <= 20; j += 1)
                        {
                            // Groups numbered "1" to "20", as strings, are appended to the list of
                            // the AuthUserSetting made in this call. Nothing is taken from the
                            // source's groups.
                            v4.DataObjectV55.Device.UserAuth.Parameter.CUserReferLicenceGroup refgroup = new v4.DataObjectV55.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            refgroup.ReferGroupNo = j.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(refgroup);
                        }
                }

                // EditFlag is set after all content is copied. The mapping is done by
                // V711toV55.Common.CCommon.GetEditFlag.
                dest.EditFlag = V711toV55.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// 認証ユーザー設定情報クラスの変換する。
        /// </summary>
        /// <param name="source">(IN)変換元クラスオブジェクト</param>
        /// <param name="dest">(IN/OUT)変換先クラスオブジェクト</param>
        /// <returns>処理された認証ユーザー設定クラスを返す。</returns>
        /// <remarks></remarks>
        public static v4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting source, ref v4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {
            //3. UserAuthSetting
            if (dest == null) { dest = new v4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting(); }
                // dest is passed by ref, so an object created above also reaches the caller's
                // variable. source must not be null. The nested objects TotalPrint, BwPrint,
                // ColorPrint, ColorSend, FunctionLimit and BoxNumberLimit are not created here, so
                // source and dest must already hold them or the copies below throw.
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
                dest.AccountStop = source.AccountStop;

                //3-1 TotalPrint
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                //3.3 BwPrint
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                //3.3 ColorPrint
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                //3.4 ColorSend
                    dest.ColorSend.IsSend = source.ColorSend.IsSend;

                //3.5 Function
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
                    // The three print-related limits EnableCopy2, EnablePrint2 and
                    // EnablePrintSend2 go through ConvertFunctionLimitV711toV55forPrint with the
                    // app option. EnableScan2 and EnableFaxSend2 below are copied unchanged.
                    dest.FunctionLimit.EnableCopy2 = V711toV55.Common.CCommon.ConvertFunctionLimitV711toV55forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                    dest.FunctionLimit.EnablePrint2 = V711toV55.Common.CCommon.ConvertFunctionLimitV711toV55forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                    dest.FunctionLimit.EnablePrintSend2 = V711toV55.Common.CCommon.ConvertFunctionLimitV711toV55forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                //3.6 UserBoxLimit
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


            // The same object that dest now refers to.
            return dest;
        }

        /// <summary>
        /// タイプカウンター情報クラスの変換する。
        /// </summary>
        /// <param name="source">(IN)変換元クラスオブジェクト</param>
        /// <param name="dest">(IN/OUT)変換先クラスオブジェクト</param>
        /// <returns>処理されたサイズカウンター情報クラスを返す。</returns>
        /// <remarks></remarks>
        public static v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter source, ref v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // When the caller passes null, the new counter is also written back through ref.
            // Otherwise the given counter is overwritten and returned.
            if (dest == null) { dest = new v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter(); }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// サイズカウンター情報クラスの変換する。
        /// </summary>
        /// <param name="source">(IN)変換元クラスオブジェクト</param>
        /// <param name="dest">(IN/OUT)変換先クラスオブジェクト</param>
        /// <returns>処理されたサイズカウンター情報クラスを返す。</returns>
        /// <remarks></remarks>
        public static v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter source, ref v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Same pattern as ConvertTypeCounter, with SizeCode in place of CounterType.
            if (dest == null) { dest = new v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }


#endregion

    }
}
