


/*
 * Converts user-authentication records from DataObjectV79 objects into DataObjectV66s objects.
 * CreateCollection builds a new list by passing each source entry to ConvertItem with no
 * destination. MoveCollection instead finds the destination entries flagged Modified or Deleted
 * from a start index and converts qualifying source entries into those existing objects, in order.
 * ConvertItem fills one destination user from the user setting (ConvertAuthUserSetting), card
 * authentication data, and the counter lists (ConvertTypeCounter and ConvertSizeCounter), then
 * maps the edit flag through CCommon.GetEditFlag. The helpers take dest by reference, create it
 * when it is null, and return the object they filled; all methods are static and share no state.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV66s.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV66s.Common;
    using DRADEVIO.bt.psa.v2.Plugin;



    /// <summary>
    /// Converts user-authentication records from the V74 data objects into V66s data objects,
    /// either as a new list or by overwriting entries of an existing list.
    /// </summary>
    public class CUser
    {


        //----------------------------------------------------------------------------------------------
        // 機能：条件指定された要素をコレクション配列に変換する
        //----------------------------------------------------------------------------------------------
        public static DataObjectV66s.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            // The result is always a fresh collection, and sourceList itself is not changed;
            // sourceList must not be null, because the foreach over it would throw.
            DataObjectV66s.Device.UserAuth.CUserInfoCollection destCollection = new DataObjectV66s.Device.UserAuth.CUserInfoCollection();

            // Each source entry becomes a new destination entry, in source order; a Nothing entry
            // is added as Nothing, because ConvertItem returns Nothing for it.
            foreach (DataObjectV79.Device.UserAuth.CUserInfo item in ((System.Collections.CollectionBase)(sourceList)))
            {

                //デストコレクションに追加
                destCollection.Add(ConvertItem(item, null, oAppOption));

            }


            //Return
            return destCollection;

        }


        //----------------------------------------------------------------------------------------------
        // 機能：条件指定された要素をコレクション配列に変換する
        //----------------------------------------------------------------------------------------------
        public static int MoveCollection(DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV66s.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            // Overwrites the Change/Delete entries of destList from intStartIndex onward with
            // converted source entries, and returns how many were overwritten.

            //出力先オブジェクトの変更／削除リストを作成する
            int[] ModifyDeletePosition = null; //変更／削除データのコレクション上の配置座標数値
            // MDPNum counts the collected positions; ii counts the destination entries actually
            // overwritten and also serves as the index into ModifyDeletePosition, so it is what
            // the method returns.
            int MDPNum = 0; //配列に格納する数値のカウンタ
            int i = default(int);
            int ii = 0;



                // Nothing is written and 0 is returned when intStartIndex is past the last index.
                if (intStartIndex <= (((System.Collections.ICollection)(destList)).Count - 1))
                {
                    // Example: with intStartIndex 2 and a five-entry destList flagged Modified at
                    // 2, Deleted at 4 and something else at 3, the positions become {2, 4} and
                    // MDPNum becomes 2.
                    for (i = intStartIndex; i <= ((System.Collections.ICollection)(destList)).Count - 1; i++)
                    {
                        // Every destList entry from intStartIndex onward is read here, so none of
                        // them may be null.
                        switch (destList[i].EditFlag)
                        {
                            case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // The array grows by one slot per match, so it holds the matching
                                // indices in ascending order.
                                System.Array.Resize(ref ModifyDeletePosition, MDPNum + 1);
                                ModifyDeletePosition[MDPNum] = i;
                                MDPNum += 1;
                            break;
                        }
                    }

                    // When no Modified or Deleted entry was found, sourceList is not read at all
                    // and 0 is returned.
                    if (MDPNum > 0)
                    {

                        foreach (DataObjectV79.Device.UserAuth.CUserInfo sourceItem in ((System.Collections.CollectionBase)(sourceList)))
                        {

                            // Source entries flagged NoChanged, Add or Change take the next
                            // collected position in turn; any other flag takes no position.
                            switch (sourceItem.EditFlag)
                            {
                                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // The existing destination object is converted in place, so no
                                    // entry is added to or removed from destList.
                                    if (ii >= MDPNum) break;
                                    // Continuing the example, three qualifying source entries
                                    // overwrite destList[2] and destList[4], and the third is
                                    // skipped by the check above, so 2 is returned. ConvertItem's
                                    // return value is not needed because it fills the supplied
                                    // object, but that object still receives new AuthUserSetting
                                    // and AuthCounter objects.
                                    ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo)sourceItem, destList[ModifyDeletePosition[ii]], oAppOption);
                                    ii += 1;
                                    break;
                                default:
                                break;
                            }

                        }

                    }
                }


            //Return
            return ii;

        }

        //----------------------------------------------------------------------------------------------
        // 機能：コピー元の要素をコピー先にコピーする
        //----------------------------------------------------------------------------------------------
        public static DataObjectV66s.Device.UserAuth.CUserInfo ConvertItem(DataObjectV79.Device.UserAuth.CUserInfo source, DataObjectV66s.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            // A Nothing source yields Nothing and leaves dest untouched.
            if (source == null) { return null; }

            // A new destination user is created only when the caller passes none, as
            // CreateCollection does.
            if (dest == null) { dest = new DataObjectV66s.Device.UserAuth.CUserInfo(); }
            // When dest is supplied, its fields are overwritten in place and the same object is
            // returned.

                //ユーザ情報
                DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // refNull1 is always null, so ConvertAuthUserSetting always creates a new setting
                // object; even when dest was supplied, its previous AuthUserSetting is replaced
                // rather than updated. source.AuthUserSetting must not be null.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

                //ユーザ認証情報
                if (source.UserAuthData != null)
                {
                        // Authentication data is copied only for "CardAuth"; for any other method
                        // dest's UserAuthData keeps its existing values.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            // These writes go into the UserAuthData object dest already holds; it
                            // is not created here, so it must exist on dest.
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // This must run after the AuthUserSetting assignment above, because it
                            // writes into the newly created setting object.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }

                }


                // パラメータ格納クラス生成
                if (source.AuthCounter != null)
                {

                    // The counter object and all its lists are rebuilt from the source, so
                    // counters already on dest are discarded.
                    dest.AuthCounter = new DataObjectV66s.Device.UserAuth.Parameter.CAuthCounter();

                        //認証番号
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        //ユーザ種別
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        //総合ページ
                        int I = 0;
                        // Each of the five counter lists is replaced by a new empty collection and
                        // refilled in source order, so the destination ends with exactly as many
                        // counters as the source list has.
                        dest.AuthCounter.TotalCounterList = new DataObjectV66s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // An empty source list gives a loop bound of -1, so no counters are added.
                        for (I = 0; I <= ((System.Collections.ICollection)(source.AuthCounter.TotalCounterList)).Count - 1; I++)
                        {
                            // A new null variable is declared in each pass so that
                            // ConvertTypeCounter creates a separate counter each time; a single
                            // variable reused across passes would be non-null after the first
                            // call, and the same object would be overwritten and added again.
                            DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(  ConvertTypeCounter(source.AuthCounter.TotalCounterList[I], ref refNull2));
                        }

                        //コピーページ
                        dest.AuthCounter.CopyCounterList = new DataObjectV66s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (I = 0; I <= ((System.Collections.ICollection)(source.AuthCounter.CopyCounterList)).Count - 1; I++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(  ConvertTypeCounter(source.AuthCounter.CopyCounterList[I], ref refNull3));
                        }
                        //プリントページ
                        dest.AuthCounter.PrintCounterList = new DataObjectV66s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (I = 0; I <= ((System.Collections.ICollection)(source.AuthCounter.PrintCounterList)).Count - 1; I++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(  ConvertTypeCounter(source.AuthCounter.PrintCounterList[I], ref refNull4));
                        }
                        //スキャン／FAXページ
                        dest.AuthCounter.ScanFaxCounterList = new DataObjectV66s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (I = 0; I <= ((System.Collections.ICollection)(source.AuthCounter.ScanFaxCounterList)).Count - 1; I++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(  ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[I], ref refNull5));
                        }

                        //総合サイズ
                        dest.AuthCounter.TotalSizeCounterList = new DataObjectV66s.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (I = 0; I <= ((System.Collections.ICollection)(source.AuthCounter.TotalSizeCounterList)).Count - 1; I++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(  ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[I], ref refNull6));
                        }


                    // 参照権限
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        // These reference-level values, and the groups below, are written only
                        // when source.AuthCounter is not null, because they sit inside that block.
                        // They go into the setting object created at the AuthUserSetting
                        // assignment, so they must follow it.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                        // Groups "1" to "20" are appended each time. The source's group list is
                        // never read.
                        for (int i = 1; i <= 20; i++)
                        {
                            // Group numbers are stored as the strings "1" to "20" from
                            // i.ToString(), and they are appended after whatever entries the new
                            // setting's ReferGroupList already holds.
                            DataObjectV66s.Device.UserAuth.Parameter.CUserReferLicenceGroup group = new DataObjectV66s.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            group.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(group);
                        }

                }


                //オブジェクト間相違処理フラグ
                dest.EditFlag = V79toV66s.Common.CCommon.GetEditFlag(source.EditFlag);

                //共通
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


            // The returned object is the supplied dest when one was given, otherwise the one
            // created above.
            return dest;

        }

        //----------------------------------------------------------------------------------------------
        // 機能：ユーザ設定情報をコピーする
        //----------------------------------------------------------------------------------------------
        public static DataObjectV66s.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV66s.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            // source is read without a Nothing check, so it must not be Nothing. Because dest is
            // ByRef, the caller's variable also receives the new object.
            if (dest == null) { dest = new DataObjectV66s.Device.UserAuth.Parameter.CAuthUserSetting(); }

                // Fields are copied one by one onto dest. Sub-objects such as TotalPrint,
                // FunctionLimit and BoxNumberLimit are not created here, so they must already
                // exist on dest and on source.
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


                //総ページ印刷可能枚数
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                //モノクロ印刷
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                //カラー印刷
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                //カラー送信制御
                dest.ColorSend.IsSend = source.ColorSend.IsSend;

                //機能制限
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

                    // ここから追加分 2014/01/06
                    dest.FunctionLimit.EnableCopy2 = V79toV66s.Common.CCommon.ConvertFunctionLimitV79toV66sforPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                    // EnablePrint2 and EnablePrintSend2, like EnableCopy2 on the line above, are
                    // converted through CCommon with oAppOption rather than copied directly.
                    dest.FunctionLimit.EnablePrint2 = V79toV66s.Common.CCommon.ConvertFunctionLimitV79toV66sforPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                    dest.FunctionLimit.EnablePrintSend2 = V79toV66s.Common.CCommon.ConvertFunctionLimitV79toV66sforPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
                    // The scan and fax limits are copied unchanged, unlike the three print-related
                    // values above.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;


                //ボックス使用可能数制限
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    // Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                    // each keeps its own value.
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


            // Because dest is passed by reference, the caller's variable already points at this
            // object; ConvertItem relies on the return value instead.
            return dest;

        }

        //----------------------------------------------------------------------------------------------
        // 機能：カウント変更情報をコピーする（種類別カウント）
        //----------------------------------------------------------------------------------------------
        public static DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // source is read without a Nothing check. A new counter is created when the caller
            // passes Nothing.
            if (dest == null) { dest = new DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter(); }
                //カウント種類
                dest.CounterType = source.CounterType;
                // Only the counter type and count are carried over, so a counter created here has
                // nothing else taken from the source.
                dest.Count = source.Count;

            return dest;

        }

        //----------------------------------------------------------------------------------------------
        // 機能：カウント変更情報をコピーする（サイズ別カウント）
        //----------------------------------------------------------------------------------------------
        public static DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // source is read without a Nothing check. A new counter is created when the caller
            // passes Nothing.
            if (dest == null) { dest = new DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter(); }
                //サイズ種類
                dest.SizeCode = source.SizeCode;
                // Only the size code and count are carried over; as in ConvertTypeCounter, a
                // supplied dest is updated in place and returned.
                dest.Count = source.Count;

            return dest;

        }

    }


}
