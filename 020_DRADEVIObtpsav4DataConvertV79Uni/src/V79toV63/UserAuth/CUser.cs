
/*
 * Converts authenticated user records from the V79 data objects into V63 ones. CreateCollection
 * produces a new V63 collection with one converted user per source user. MoveCollection writes
 * source users into existing destination users, chosen by their edit flags. Both rely on
 * ConvertItem, which replaces the user's auth setting through ConvertAuthUserSetting, copies card
 * data only for card authentication, and rebuilds the auth counter and its lists through
 * ConvertTypeCounter and ConvertSizeCounter. The copy, print and print-send limit strings go
 * through CCommon.ConvertFunctionLimitV79toV63forPrint, so every value other than "Off" is set
 * from the application option alone.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV63.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV63.Common;
    using SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
    using SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
    using DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth;
    using DestParameter = DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter;
    using DestCommon = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common;

    public class CUser
    {

        /// <summary>
        /// ユーザー情報リスト生成処理
        /// </summary>
        /// <param name="sourceList">ユーザー情報リスト</param>
        /// <param name="oAppOption">アプリケーション機能オプション</param>
        /// <returns>ユーザー情報リスト(V63)</returns>
        public static DestUserAuth.CUserInfoCollection CreateCollection(SrcUserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {

            // sourceList must not be null; an empty list gives an empty collection, and a null
            // element is added as null because ConvertItem returns null for it.
            DestUserAuth.CUserInfoCollection oUserInfoCollection = new DestUserAuth.CUserInfoCollection();

            foreach (SrcUserAuth.CUserInfo oSourceUserInfo in sourceList)
            {
                // ユーザー情報変換
                oUserInfoCollection.Add(ConvertItem(oSourceUserInfo, null, oAppOption));
            }

            return oUserInfoCollection;

        }

        /// <summary>
        /// ユーザー情報設定チェック処理
        /// </summary>
        /// <param name="sourceList">ユーザー情報リスト</param>
        /// <param name="destList">ユーザー情報リスト(V63)</param>
        /// <param name="intStartIndex">設定開始インデックス</param>
        /// <param name="oAppOption">アプリケーション機能オプション</param>
        /// <returns>(戻り値=移送した件数)</returns>
        public static int MoveCollection(SrcUserAuth.CUserInfoCollection sourceList, ref DestUserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {

            // aryIndex holds the collected destination positions and lngIndexCount its length;
            // lngMoveCount is both the next slot to fill and the return value.
            int[] aryIndex = null;
            int lngIndexCount = 0;
            int lngMoveCount = 0;

            // 未設定の領域があるかチェック
            if (intStartIndex <= (destList.Count - 1))
            {

                // 未設定領域インデックス検証
                int lngDestTempIndex = default(int);
                // Scans in ascending index order from intStartIndex; an intStartIndex past the
                // last index skips all work and returns 0.
                for (lngDestTempIndex = intStartIndex; lngDestTempIndex <= destList.Count - 1; lngDestTempIndex++)
                {

                    // 設定可能領域の場合
                    switch (destList[lngDestTempIndex].EditFlag)
                    {
                        // Only destination users flagged Appended or Modified become targets;
                        // other flags are never overwritten.
                        case DestCommon.CEnumDefine.EEditFlag.Appended:
                        case DestCommon.CEnumDefine.EEditFlag.Modified:
                            // Array.Resize creates the array on the first match and grows it by
                            // one each time, keeping its length equal to lngIndexCount.
                            System.Array.Resize(ref aryIndex, lngIndexCount + 1);
                            aryIndex[lngIndexCount] = lngDestTempIndex;
                            lngIndexCount += 1;
                        break;
                    }

                }

                // 未設定領域に設定改めて確認
                if (lngIndexCount > 0)
                {

                    // Each record flagged None, Update or Delete takes the next collected slot in
                    // order. Once every collected slot is used, the remaining source entries are
                    // not written.
                    foreach (SrcUserAuth.CUserInfo oSourceUserInfo in sourceList)
                    {

                        switch (oSourceUserInfo.EditFlag)
                        {
                            // Source users flagged Registered, Modified or Deleted are written in
                            // source order, while Appended source users are skipped. Example:
                            // targets at positions 2 and 5 and source flags [Appended, Deleted,
                            // Modified, Registered] put the Deleted user into 2 and the Modified
                            // user into 5, skip the Registered one, and return 2.
                            case SrcCommon.CEnumDefine.EEditFlag.Registered:
                            case SrcCommon.CEnumDefine.EEditFlag.Modified:
                            case SrcCommon.CEnumDefine.EEditFlag.Deleted:

                                // 未設定領域にデータ移送
                                if (lngMoveCount >= lngIndexCount) break;
                                // The break on the line above exits only the switch, so the
                                // foreach runs on without writing. ConvertItem overwrites the
                                // destination user in place, and the list reference is never
                                // changed.
                                ConvertItem(oSourceUserInfo, destList[aryIndex[lngMoveCount]], oAppOption);
                                lngMoveCount += 1;

                            break;
                        }

                    }

                }

            }

            // The result is the number of destination users overwritten, never more than
            // lngIndexCount.
            return lngMoveCount;

        }

        /// <summary>
        ///ユーザー情報変換処理
        /// </summary>
        ///<param name="source">ユーザー情報</param>
        /// <param name="oAppOption">アプリケーション機能オプション</param>
        /// <returns>ユーザー情報(V63)</returns>
        public static DestUserAuth.CUserInfo ConvertItem(SrcUserAuth.CUserInfo source, DestUserAuth.CUserInfo dest, CAppOption oAppOption)
        {
            // A null source returns null and leaves a supplied dest untouched.
            if (source == null)
            {
                return null;
            }

            // A supplied dest is filled in place, which is how MoveCollection overwrites
            // destination users.
            if (dest == null)
            {
                dest = new DestUserAuth.CUserInfo();
            }


                // 認証ユーザー設定のコピー(詳細は関数内参照)
                DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // A fresh null ref makes ConvertAuthUserSetting build a new setting, so any
                // setting already on dest is replaced. This must run before the card data and
                // restriction writes below, which go into this new object; moved after them, it
                // would discard those values.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

                // 認証データ有(カード認証有)の場合
                if ((source.UserAuthData != null))
                {
                    // 認証データのコピー(詳細は関数内参照):共通

                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {

                            // Card data is copied only when the method string is exactly
                            // "CardAuth", compared case-sensitively. For other methods, or a null
                            // UserAuthData, dest.UserAuthData keeps its existing values and
                            // CardAuthData keeps the value of the new setting. dest.UserAuthData
                            // is written into, not created, so it must already exist on the
                            // destination user.
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;

                        }


                }

                // 認証カウンター設定有(認証済ユーザー)の場合
                if ((source.AuthCounter != null))
                {
                    // 認証カウンター設定の生成
                    dest.AuthCounter = new DestParameter.CAuthCounter();
                        // The new counter replaces any counter on dest; without a source counter
                        // dest.AuthCounter is left as it was. The five source lists must be
                        // non-null, since their Count is read.
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        int intTypeCounterCount = 0;
                        // 総集計部数情報のコピー(詳細は関数内参照)
                        dest.AuthCounter.TotalCounterList = new DestParameter.CTypeCounterCollection();
                        // Each list is rebuilt in source order with one new V63 element per source
                        // element, so empty lists stay empty.
                        for (intTypeCounterCount = 0; intTypeCounterCount <= source.AuthCounter.TotalCounterList.Count - 1; intTypeCounterCount++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            // A fresh null ref per element makes ConvertTypeCounter return a new
                            // counter each time.
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intTypeCounterCount], ref refNull2));
                        }

                        // Copy部数情報のコピー(詳細は関数内参照)
                        dest.AuthCounter.CopyCounterList = new DestParameter.CTypeCounterCollection();
                        for (intTypeCounterCount = 0; intTypeCounterCount <= source.AuthCounter.CopyCounterList.Count - 1; intTypeCounterCount++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intTypeCounterCount], ref refNull3));
                        }

                        // Print部数情報のコピー(詳細は関数内参照)
                        dest.AuthCounter.PrintCounterList = new DestParameter.CTypeCounterCollection();
                        for (intTypeCounterCount = 0; intTypeCounterCount <= source.AuthCounter.PrintCounterList.Count - 1; intTypeCounterCount++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intTypeCounterCount], ref refNull4));
                        }

                        // Scan/Fax部数情報のコピー(詳細は関数内参照)
                        dest.AuthCounter.ScanFaxCounterList = new DestParameter.CTypeCounterCollection();
                        for (intTypeCounterCount = 0; intTypeCounterCount <= source.AuthCounter.ScanFaxCounterList.Count - 1; intTypeCounterCount++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intTypeCounterCount], ref refNull5));
                        }

                        // 部数情報(Total)のコピー(詳細は関数内参照)
                        dest.AuthCounter.TotalSizeCounterList = new DestParameter.CSizeCounterCollection();
                        for (intTypeCounterCount = 0; intTypeCounterCount <= source.AuthCounter.TotalSizeCounterList.Count - 1; intTypeCounterCount++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intTypeCounterCount], ref refNull6));
                        }


                    // 抑止レベルの設定
                        // The restriction level, like the groups below, is copied only for users
                        // with an auth counter. Other users keep the defaults of the new setting.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                    // 抑止グループの設定
                        int intLicenseCount = 0;
                        // Twenty groups numbered "1" to "20" are appended to the group list of the
                        // setting created above. Only ReferGroupNo is set, and no source group
                        // data is read. Example: the first pass adds a group whose ReferGroupNo is
                        // "1", and the last pass adds "20".
                        for (intLicenseCount = 1; intLicenseCount <= 20; intLicenseCount++)
                        {
                            DestParameter.CUserReferLicenceGroup oDestReferLicenceGroup = new DestParameter.CUserReferLicenceGroup();
                            oDestReferLicenceGroup.ReferGroupNo = intLicenseCount.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(oDestReferLicenceGroup);

                        }


                }

                // 編集フラグの設定
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

                // カウンタークリア実行フラグの設定
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


            // 設定変換後データを確認
            return dest;

        }

        /// <summary>
        /// 認証ユーザー設定変換
        /// </summary>
        ///<param name="source">認証ユーザー設定</param>
        ///<param name="dest">変換後データ格納変数（コレクション内格納設定時Nothing設定）</param>
        /// <param name="oAppOption">アプリケーション機能オプション</param>
        /// <returns>認証ユーザー設定変換後</returns>
        public static DestParameter.CAuthUserSetting ConvertAuthUserSetting(SrcParameter.CAuthUserSetting source, ref DestParameter.CAuthUserSetting dest, CAppOption oAppOption)
        {

            // dest is created only when null, which is every call from ConvertItem; source must be
            // non-null, since its members are read without a check.
            if (dest == null)
            {
                dest = new DestParameter.CAuthUserSetting();
            }


                // Identity, password, track and icon fields are copied unchanged.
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
                    // The nested limit objects are written into, not created, so the destination
                    // setting must already provide them.
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;
                dest.ColorSend.IsSend = source.ColorSend.IsSend;

                    // The boolean function permissions are copied straight across.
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
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                    // Unlike the boolean flags, these three strings are mapped. "Off" stays "Off",
                    // and any other value, including "BlackOnly" or null, becomes "All" when
                    // BulkFunctionConvertTrueIsColor is true and "BlackOnly" when it is false.
                    // Example: "BlackOnly" with the option true becomes "All".
                    dest.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitV79toV63forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                    dest.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitV79toV63forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                    dest.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitV79toV63forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
                    // Scan and fax-send limits are copied without mapping.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


            return dest;

        }

        /// <summary>
        /// 機能別部数情報変換
        /// </summary>
        ///<param name="source">機能別部数情報</param>
        ///<param name="dest">変換後データ格納変数（コレクション内格納設定時Nothing設定）</param>
        /// <returns>機能別部数情報</returns>
        public static DestParameter.CTypeCounter ConvertTypeCounter(SrcParameter.CTypeCounter source, ref DestParameter.CTypeCounter dest)
        {
            // dest is made only when null; source must be non-null, and only CounterType and Count
            // are carried over.
            if (dest == null)
            {
                dest = new DestParameter.CTypeCounter();
            }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// 部数カウンタ決算情報(Total部数対象)変換
        /// </summary>
        ///<param name="source">部数カウンタ決算情報(Total部数対象)</param>
        ///<param name="dest">変換後データ格納変数（コレクション内格納設定時Nothing設定）</param>
        /// <returns>部数カウンタ決算情報(Total部数対象)</returns>
        public static DestParameter.CSizeCounter ConvertSizeCounter(SrcParameter.CSizeCounter source, ref DestParameter.CSizeCounter dest)
        {
            // As above, a null dest gets a new object; only SizeCode and Count are carried over.
            if (dest == null)
            {
                dest = new DestParameter.CSizeCounter();
            }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }

    }
}
