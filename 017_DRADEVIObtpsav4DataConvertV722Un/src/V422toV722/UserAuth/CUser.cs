// Written from the V422toV74 copy of this class in DataConvertV74 (108), read as V7.22.


namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V422toV722.UserAuth
{
    using SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth;
    using DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth;
    using SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter;
    using DestParameter = DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter;
    using SrcEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine;
    using DestEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;


    /// <summary>
    ///  ユーザー情報変換クラス
    /// </summary>
    public class CUser
    {

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public void New()
        {
        }

        /// <summary>
        ///  変換・コレクション作成
        /// </summary>
        /// <param name="sourceList">変換元ユーザー情報コレクション</param>
        /// <param name="oAppOption">アプリ全体の設定</param>
        /// <returns>変換後ユーザー情報クラス</returns>
        public static DestUserAuth.CUserInfoCollection CreateCollection(SrcUserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // Converts every source user into a new V7.22 user, keeping order. A null entry in
            // sourceList becomes a null entry here, since ConvertItem returns null for it.
            // oAppOption is only passed along, and ConvertAuthUserSetting reads its colour option.
            DestUserAuth.CUserInfoCollection destList = new DestUserAuth.CUserInfoCollection();

            // コレクション変換

            foreach (SrcUserAuth.CUserInfo tempUserInfo in sourceList)
            {
                // dest is null here, so ConvertItem always creates the object it returns.
                destList.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo)tempUserInfo, null, oAppOption));
            }

            return destList;

        }

        /// <summary>
        ///  変換・コレクション移送
        /// </summary>
        /// <param name="sourceList">変換元ユーザー情報コレクション</param>
        /// <param name="destList">移送先ユーザー情報コレクション</param>
        /// <param name="intStartIndex">移送先の開始インデックス値</param>
        /// <param name="oAppOption">アプリ全体の設定</param>
        /// <returns>移送済データ数</returns>
        public static int MoveCollection(SrcUserAuth.CUserInfoCollection sourceList, ref DestUserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // 移送先において、変更("U")と新規追加("A")のフラグをもつデータの位置を配列に格納する
            int[] arrDestIndex = null;
            // intArrIndex counts the collected target rows. intCount first serves as the row index
            // of the search loop, is then reset to 0 to count the written sources, and that count
            // is what the function returns.
            int intArrIndex = 0;
            int intCount = 0;

                // Rows from intStartIndex on are searched, and only when intStartIndex is not past
                // Count - 1; otherwise nothing is written and 0 is returned.
                if (intStartIndex <= destList.Count - 1)
                {
                    // Only rows from intStartIndex to the end are searched, and only rows whose
                    // flag is Registered are collected as targets.
                    for (intCount = intStartIndex; intCount <= destList.Count - 1; intCount++)
                    {
                        // The switch has a single case, so rows with any other flag are passed
                        // over.
                        switch (destList[intCount].EditFlag)
                        {
                            case DestEnumDefine.EEditFlag.Registered:
                                // arrDestIndex starts as null. Array.Resize creates it on the
                                // first hit and then grows it by one each time, so its length
                                // equals intArrIndex.
                                System.Array.Resize(ref arrDestIndex, intArrIndex + 1);
                                arrDestIndex[intArrIndex] = intCount;
                                intArrIndex = intArrIndex + 1;
                            break;
                        }
                    }

                    // 移送先に変更("U")と新規追加("A")のフラグを行をもっている場合はデータ移送を行う
                    intCount = 0;
                    // With no target rows, the source list is never read and 0 is returned.
                    if (intArrIndex > 0)
                    {
                        // 「変換元」のEditFlagが"追加(A)","変更(U)","更新(R)","参照(D)"の場合
                        foreach (SrcUserAuth.CUserInfo tempUserInfo in sourceList)
                        {
                            // Only source users flagged Registered are written. Any other flag is
                            // skipped without using up a target.
                            switch (tempUserInfo.EditFlag)
                            {
                                case SrcEnumDefine.EEditFlag.Registered:
                                    // This break only leaves the switch. The foreach goes on, but
                                    // once every target is used no more sources are written, so
                                    // intCount never exceeds intArrIndex.
                                    if (intCount >= intArrIndex) break;
                                    // The target row object is filled in place through
                                    // ConvertItem, so the returned reference is not needed.
                                    ConvertItem(tempUserInfo, destList[arrDestIndex[intCount]], oAppOption);
                                    intCount = intCount + 1;
                                break;
                            }
                        }
                    }
                }

            // Example: intStartIndex 0 and destination flags Registered, another flag, Registered,
            // with three Registered sources. Rows 0 and 2 become targets, the first two sources go
            // to them, the third is skipped, and 2 is returned.
            return intCount;

        }

        /// <summary>
        ///  ユーザー情報変換
        /// </summary>
        /// <param name="source">変換元ユーザー情報クラス</param>
        /// <param name="dest">移送先ユーザー情報クラス</param>
        /// <param name="oAppOption">アプリ全体の設定</param>
        /// <returns>変換後ユーザー情報クラス</returns>
        public static DestUserAuth.CUserInfo ConvertItem(SrcUserAuth.CUserInfo source, DestUserAuth.CUserInfo dest, CAppOption oAppOption)
        {
            // destItem holds the result and stays null only when source is null.
            DestUserAuth.CUserInfo destItem = default(DestUserAuth.CUserInfo);

            if (source == null)
            {
                destItem = null;
            }
            else
            {
                // クラスが生成されていなければ生成する
                if (dest == null) { dest = new DestUserAuth.CUserInfo(); }

                // 処理に使うクラスを固定する
                destItem = dest;

                    // 認証ユーザ設定
                    DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                    // refNull1 is null, so a new setting is always built, replacing any setting on
                    // a reused dest. The card data and ReferLicence steps below write into this
                    // new setting, so this step must come first.
                    destItem.AuthUserSetting =  ConvertAuthUserSetting(source.AuthUserSetting,  ref refNull1,  oAppOption);

                    // 認証情報
                    if (source.UserAuthData != null)
                    {

                            // Authentication data is copied only when the method is exactly
                            // "CardAuth", compared case-sensitively. For any other method, or a
                            // null UserAuthData, destItem.UserAuthData is left as it was and no
                            // card data is copied.
                            if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                            {

                                // These values go into the UserAuthData object destItem already
                                // holds; no new one is created.
                                destItem.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                                destItem.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                                destItem.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                                destItem.UserAuthData.AuthData = source.UserAuthData.AuthData;
                                // dest and destItem are the same object here, so the card data
                                // copied below lands in the setting assigned at the start.
                                destItem.UserAuthData.CardType = source.UserAuthData.CardType;
                                // カード情報
                                //カード認証でのみCARDAUTHDATAに登録データがある場合ありデータ取得
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                            }

                    }

                    // カウンタ
                    if (source.AuthCounter != null)
                    {
                        // 認証カウンタクラス生成
                        destItem.AuthCounter = new DestParameter.CAuthCounter();

                            // 認証番号
                            destItem.AuthCounter.AuthNo = source.AuthCounter.AuthNo;

                            // ユーザー種別
                            destItem.AuthCounter.UserType = source.AuthCounter.UserType;

                            // intCnt is shared by the five loops and reset at the start of each
                            // one.
                            int intCnt = 0;

                            // トータルカウント
                            destItem.AuthCounter.TotalCounterList = new DestParameter.CTypeCounterCollection();
                            // Every counter list is rebuilt as a new collection holding one new
                            // entry per source entry, in order. An empty source list gives an
                            // empty list.
                            for (intCnt = 0; intCnt <= source.AuthCounter.TotalCounterList.Count - 1; intCnt++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                                // The fresh null ref per entry makes ConvertTypeCounter create a
                                // separate counter each time.
                                destItem.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intCnt], ref refNull2));
                            }

                            // コピーカウント
                            destItem.AuthCounter.CopyCounterList = new DestParameter.CTypeCounterCollection();
                            for (intCnt = 0; intCnt <= source.AuthCounter.CopyCounterList.Count - 1; intCnt++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                                destItem.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intCnt], ref refNull3));
                            }

                            // プリントカウント
                            destItem.AuthCounter.PrintCounterList = new DestParameter.CTypeCounterCollection();
                            for (intCnt = 0; intCnt <= source.AuthCounter.PrintCounterList.Count - 1; intCnt++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                                destItem.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intCnt], ref refNull4));
                            }

                            // スキャン・ファクスカウント
                            destItem.AuthCounter.ScanFaxCounterList = new DestParameter.CTypeCounterCollection();
                            for (intCnt = 0; intCnt <= source.AuthCounter.ScanFaxCounterList.Count - 1; intCnt++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                                destItem.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intCnt], ref refNull5));
                            }

                            // トータルサイズカウント
                            destItem.AuthCounter.TotalSizeCounterList = new DestParameter.CSizeCounterCollection();
                            for (intCnt = 0; intCnt <= source.AuthCounter.TotalSizeCounterList.Count - 1; intCnt++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                                // Size counters go through ConvertSizeCounter in the same way.
                                destItem.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intCnt], ref refNull6));
                            }



                        // 2012-06-25 CF変換対応 -->
                            // These values go into the ReferLicence of the setting built above, so
                            // they also depend on that step running first.
                            destItem.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                            destItem.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                            // This block sits inside the AuthCounter check, so a user without a
                            // source counter gets neither the refer level values nor these groups.
                            for (int intLoopcnt = 1; intLoopcnt <= 20; intLoopcnt++)
                            {
                                DestParameter.CUserReferLicenceGroup dispLicenceGroup = new DestParameter.CUserReferLicenceGroup();
                                // Twenty groups are appended, numbered "1" to "20" as text, each
                                // with only ReferGroupNo set. No group data is read from the
                                // source.
                                dispLicenceGroup.ReferGroupNo = intLoopcnt.ToString();
                                destItem.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(dispLicenceGroup);
                            }
                        // 2012-06-25 CF変換対応 <--

                    }


                    // EditFlag and the counter-clear flag are set for every non-null source, after
                    // all content is copied.
                    destItem.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                    destItem.IsExecuteCounterClear = source.IsExecuteCounterClear;

            }

            // When the caller passed a dest, that same object is returned, so the caller may
            // ignore the result in that case.
            return destItem;

        }

        /// <summary>
        ///  認証ユーザー設定変換
        /// </summary>
        /// <param name="source">変換元認証ユーザー設定クラス</param>
        /// <param name="dest">処理に使うクラス</param>
        /// <param name="oAppOption">アプリ全体の設定</param>
        /// <returns>変換後認証ユーザー設定クラス</returns>
        public static DestParameter.CAuthUserSetting ConvertAuthUserSetting(SrcParameter.CAuthUserSetting source, ref DestParameter.CAuthUserSetting dest, CAppOption oAppOption)
        {
            //クラスが生成されていなければ生成する
            if (dest == null) { dest = new DestParameter.CAuthUserSetting(); }

            //処理に使うクラスを固定する()
                // dest is ByRef, so when the caller passes Nothing, the caller's variable receives
                // the newly created setting.
                dest.AuthNo = source.AuthNo;
                // Identity, password and track fields are copied as they are, with no checks.
                // source is read without a null check.
                dest.UserType = source.UserType;
                // ---S 2023/03/20 基本_Master画像_認証プロファイル名称追加
                dest.Address = source.Address;
                // ---E 2023/03/20 基本_Master画像_認証プロファイル名称追加
                dest.UserName = source.UserName;
                dest.OverWritePassword = source.OverWritePassword;
                dest.Password = source.Password;
                dest.TargetTrackType = source.TargetTrackType;
                dest.TrackID = source.TrackID;
                dest.TrackName = source.TrackName;
                dest.IconID = source.IconID;
                dest.AccountStop = source.AccountStop;
                //2012-06-30 BugNo.489 追加 --->
                // TrackNameがあるにもかかわらず、SynchronizedTrackがOffになっていた。
                // Offということはトラック連動設定していないという意味である。
                // 故に、TrackNameがあればSynchronizedTrackを無条件にOnにするため、下記を追記した。
                if (!string.IsNullOrEmpty(dest.TrackName))
                {
                    dest.SynchronizedTrack = "On";
                }
                else
                {
                    // IsNullOrEmpty decides here: null or "" gives "Off", while any other name,
                    // even one made only of spaces, gives "On". The value is derived from
                    // TrackName alone.
                    dest.SynchronizedTrack = "Off";
                }
                //<--- 2012-06-30 BugNo.489 追加

            // 機能制限
                // The old boolean flags are still copied as they are, so the destination holds
                // both the boolean form and the derived text form.
                dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                // Of these flags, only print, print send, scan, copy and fax send are turned into
                // a text form below. The others are carried over as booleans only.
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

                // 機能制限パラメーター色判断 ( False-->Bw True-->Color )
                if (source.FunctionLimit.IsEnablePrint)
                {
                    // The "Off" written first is always overwritten by one of the two branches, so
                    // an enabled function ends as "All" or "BlackOnly". Example: IsEnablePrint
                    // true with BulkFunctionConvertTrueIsColor false gives "BlackOnly";
                    // IsEnablePrint false gives "Off" whatever the option says.
                    dest.FunctionLimit.EnablePrint2 = "Off";
                    // oAppOption is read only inside these enabled branches. With all five flags
                    // false, a null oAppOption is never dereferenced.
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        //機能制限有Color
                        dest.FunctionLimit.EnablePrint2 = "All";
                    }
                    else
                    {
                        //機能制限有Bw
                        dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                    }
                }
                else
                {
                    //機能制限無
                    dest.FunctionLimit.EnablePrint2 = "Off";
                }

                // Print send follows the same rule as print.
                if (source.FunctionLimit.IsEnablePrintSend)
                {
                    dest.FunctionLimit.EnablePrintSend2 = "Off";
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        //機能制限有Color
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                    }
                    else
                    {
                        //機能制限有Bw
                        dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                    }
                }
                else
                {
                    //機能制限無
                    dest.FunctionLimit.EnablePrintSend2 = "Off";
                }

                // Scan follows the same rule without the preliminary "Off", and the outcome is the
                // same.
                if (source.FunctionLimit.IsEnableScan)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        //機能制限有Color
                        dest.FunctionLimit.EnableScan2 = "All";
                    }
                    else
                    {
                        //機能制限有Bw
                        dest.FunctionLimit.EnableScan2 = "BlackOnly";
                    }
                }
                else
                {
                    //機能制限無
                    dest.FunctionLimit.EnableScan2 = "Off";
                }

                // Copy follows the same rule as print.
                if (source.FunctionLimit.IsEnableCopy)
                {
                    dest.FunctionLimit.EnableCopy2 = "Off";
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        //機能制限有Color
                        dest.FunctionLimit.EnableCopy2 = "All";
                    }
                    else
                    {
                        //機能制限有Bw
                        dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                    }
                }
                else
                {
                    //機能制限無
                    dest.FunctionLimit.EnableCopy2 = "Off";
                }

                // Fax send follows the same rule as scan.
                if (source.FunctionLimit.IsEnableFaxSend)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        //機能制限有Color
                        dest.FunctionLimit.EnableFaxSend2 = "All";
                    }
                    else
                    {
                        //機能制限有Bw
                        dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                    }
                }
                else
                {
                    //機能制限無
                    dest.FunctionLimit.EnableFaxSend2 = "Off";
                }


            //3.9 Start
            // 総カウンタ制限設定
                // The counter limits and box limits are plain field-by-field copies with no range
                // checks.
                dest.TotalPrint.Limit = source.TotalPrint.Limit;
                dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            // モノクロプリントカウント制限
                dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                // IsPrint is copied here but does not feed the text limits, unlike in the track
                // conversion. Those depend only on the IsEnable flags and the app option.
                dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                dest.BwPrint.Limit = source.BwPrint.Limit;

            // カラープリントカウント制限
                dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                dest.ColorPrint.Limit = source.ColorPrint.Limit;

            // カラースキャンカウント制限（プロトコルが作られていない）
                dest.ColorSend.IsSend = source.ColorSend.IsSend;

            // ボックス個数制限
                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                // Both pairs, IsLimitOn with Limit and LimitOn with LimitValue, are copied
                // independently, and nothing keeps them in agreement.
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
            //3.9 End

            return dest;

        }

        /// <summary>
        ///  カウンタ変換
        /// </summary>
        /// <param name="source">変換元カウンタクラス</param>
        /// <param name="dest">変換後カウンタクラス</param>
        /// <returns>変換後カウンタクラス</returns>
        public static DestParameter.CTypeCounter ConvertTypeCounter(SrcParameter.CTypeCounter source, ref DestParameter.CTypeCounter dest)
        {

            //クラスが生成されていなければ生成する
            if (dest == null) { dest = new DestParameter.CTypeCounter(); }

            //処理に使うクラスを固定する()
                // A plain value copy; a new counter is created only when dest is Nothing.
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            // The returned object is the same one the caller's variable now holds.
            return dest;

        }

        /// <summary>
        ///  サイズカウンタ変換
        /// </summary>
        /// <param name="source">変換元サイズカウンタクラス</param>
        /// <param name="dest">変換後サイズカウンタクラス</param>
        /// <returns>変換後サイズカウンタクラス</returns>
        public static DestParameter.CSizeCounter ConvertSizeCounter(SrcParameter.CSizeCounter source, ref DestParameter.CSizeCounter dest)
        {

            //クラスが生成されていなければ生成する
            if (dest == null) { dest = new DestParameter.CSizeCounter(); }

            //処理に使うクラスを固定する()
                dest.SizeCode = source.SizeCode;
                // SizeCode and Count are copied as they are; a new counter is made only when dest
                // is null, and the caller's variable then receives it.
                dest.Count = source.Count;

            return dest;

        }


    }

}
