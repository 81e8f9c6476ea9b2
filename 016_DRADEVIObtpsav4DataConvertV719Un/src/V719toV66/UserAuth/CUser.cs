// Written from the V79toV66 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV66.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV66;
    using static DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine;
    using DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

    /// <summary>
    /// User変換クラス
    /// </summary>
    /// <remarks></remarks>
    public class CUser
    {
        /// <summary>
        /// Userのコレクションの変換を行う
        /// </summary>
        /// <param name="sourceList">変換元(V74)</param>
        /// <returns>変換後(V66)UserInfoCollection</returns>
        /// <remarks></remarks>
        public static DataObjectV66.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            //コレクション生成
            DataObjectV66.Device.UserAuth.CUserInfoCollection list = new DataObjectV66.Device.UserAuth.CUserInfoCollection();
            // Each user is converted with a null destination, so every entry is newly allocated. A
            // null source user yields a null entry, and the entries keep the source order.
            foreach (DataObjectV719.Device.UserAuth.CUserInfo targetUser in sourceList)
            {
                list.Add(ConvertItem(targetUser, null, oAppOption));
            }
            return list;
        }

        /// <summary>
        /// Userのコレクションの変換を行う
        /// </summary>
        /// <param name="sourceList">変換元(V74)</param>
        /// <param name="destList">変換後(V66)UserInfoCollection</param>
        /// <param name="intStartIndex">開始位置</param>
        /// <returns>移動件数</returns>
        /// <remarks></remarks>
        public static int MoveCollection(DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV66.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            //editFlag==1,2であったインデックス位置
            int[] iEditIndex = null;
            // This counter is the number of valid entries in iEditIndex and the upper bound for
            // iCnt below.
            int intEdidIndexCount = 0;
            //変換元処理件数
            int iCnt = 0;
            // When intStartIndex is past the last index of destList, nothing is scanned or moved
            // and 0 is returned.
            if (intStartIndex <= destList.Count - 1)
            {
                // Entries flagged Appended or Deleted in destList, from intStartIndex onward,
                // become the slots that source users may overwrite.
                for (int iIndex = intStartIndex; iIndex <= destList.Count - 1; iIndex++)
                {
                    //ターゲットの場合
                    switch (destList[iIndex].EditFlag)
                    {
                        case EEditFlag.Appended:
                        case EEditFlag.Deleted:
                            //データ有
                            System.Array.Resize(ref iEditIndex, intEdidIndexCount + 1);
                            iEditIndex[intEdidIndexCount] = iIndex;
                            intEdidIndexCount = intEdidIndexCount + 1;
                        break;
                    }
                }
                // For example, destList flags [Appended, Registered, Deleted] with start 0 give
                // slots [0, 2]. Source users whose flags match Registered, Modified, Appended and
                // Appended then send the first into destList[0] and the third into destList[2].
                // The second is skipped and the fourth finds no slot left, so the method returns
                // 2.
                if (intEdidIndexCount > 0)
                {
                    // Matching source items fill the collected slots in order, so the n-th item
                    // with None, New_ or Detail goes into the n-th InsertDiff/RemoveDiff slot.
                    // Matching source items beyond the collected slots are not written.
                    foreach (DataObjectV719.Device.UserAuth.CUserInfo sourceItem in sourceList)
                    {
                        switch (sourceItem.EditFlag)
                        {
                            // The V66 enum values are cast to the V719 enum type. The match is
                            // therefore made on the underlying numeric value, not on the member
                            // name.
                            case (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag)EEditFlag.Registered:
                            case (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag)EEditFlag.Appended:
                                //確定更新/新規ログイン情報/詳細ログイン情報
                                if (iCnt >= intEdidIndexCount) break;
                                // The slot object is filled in place and the returned reference is
                                // ignored. The break above only leaves the switch, so the loop
                                // continues without writing.
                                ConvertItem(sourceItem, destList[iEditIndex[iCnt]], oAppOption);
                                //移動件数加算
                                iCnt = iCnt + 1;
                            break;
                        }
                    }
                }
            }

            // The count of users converted into slots, never more than the number of collected
            // slots.
            return iCnt;

        }

        /// <summary>
        /// User変換を行う
        /// </summary>
        /// <param name="source">変換元(V74)</param>
        /// <returns>変換後(V66)UserInfo</returns>
        /// <remarks></remarks>
        public static DataObjectV66.Device.UserAuth.CUserInfo ConvertItem(DataObjectV719.Device.UserAuth.CUserInfo source, DataObjectV66.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {
            // A null source returns null before dest is touched, leaving a reused slot unchanged.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new DataObjectV66.Device.UserAuth.CUserInfo();
            }

                // The null local makes ConvertAuthUserSetting build a new setting. It replaces any
                // AuthUserSetting already on dest.
                DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);
                if (source.UserAuthData != null)
                {
                        // Card data is copied only on an exact, case-sensitive match with
                        // "CardAuth". Its values are written into the UserAuthData object dest
                        // already holds, which is not created here.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // This copy must come after AuthUserSetting is replaced above.
                            // Otherwise the new setting object would discard it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }
                //カウンタが作成される機種の場合のみ更新
                if (source.AuthCounter != null)
                {
                    // The counter is replaced only when the source has one. Otherwise a reused
                    // dest keeps its old counters.
                    dest.AuthCounter = new DataObjectV66.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;
                        int iLoop = 0;
                        //累計用タイプごとカウンタ項目コレクション
                        dest.AuthCounter.TotalCounterList = new DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each counter list is rebuilt in source order. The source lists must be
                        // non-null because their Count is read directly.
                        for (iLoop = 0; iLoop <= source.AuthCounter.TotalCounterList.Count - 1; iLoop++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[iLoop], ref refNull2));
                        }

                        //外部コピー用タイプごとカウンタ項目コレクション
                        dest.AuthCounter.CopyCounterList = new DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (iLoop = 0; iLoop <= source.AuthCounter.CopyCounterList.Count - 1; iLoop++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[iLoop], ref refNull3));
                        }

                        //プリント用タイプごとカウンタ情報リスト
                        dest.AuthCounter.PrintCounterList = new DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (iLoop = 0; iLoop <= source.AuthCounter.PrintCounterList.Count - 1; iLoop++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[iLoop], ref refNull4));
                        }


                        //SCAN/FAX用タイプごとカウンタ情報リスト
                        dest.AuthCounter.ScanFaxCounterList = new DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (iLoop = 0; iLoop <= source.AuthCounter.ScanFaxCounterList.Count - 1; iLoop++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[iLoop], ref refNull5));
                        }

                        //サイズごとカウンタ項目コレクション
                        dest.AuthCounter.TotalSizeCounterList = new DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (iLoop = 0; iLoop <= source.AuthCounter.TotalSizeCounterList.Count - 1; iLoop++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[iLoop], ref refNull6));
                        }

                    //ユーザー参照レベルの設定
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        // The refer-level values, like the refer groups below, are copied only
                        // inside the AuthCounter branch. A source without a counter leaves them at
                        // whatever the new AuthUserSetting holds.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                    //ユーザー参照グループ使用設定
                        DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup referLicenceGroup = default(DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                        // Adds twenty groups numbered "1" through "20", each with only its group
                        // number set. They are appended to the list on the AuthUserSetting created
                        // above.
                        for (int iIndex = 1; iIndex <= 20; iIndex++)
                        {
                            referLicenceGroup = new DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            referLicenceGroup.ReferGroupNo = iIndex.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(referLicenceGroup);
                        }

                }
                // The edit flag and counter-clear flag are set after everything else, whether or
                // not card or counter data was copied.
                dest.EditFlag = UnityToUnity.V719toV66.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// Userの情報の変換を行う
        /// </summary>
        /// <param name="source">変換元(V74)</param>
        /// <returns>変換後(V66)AuthUserSetting</returns>
        /// <remarks></remarks>
        public static DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {
            // source is dereferenced without a check, so it must not be null. Nested parts such as
            // TotalPrint and FunctionLimit are written into but not created, so dest must already
            // carry them.
            if (dest == null)
            {
                dest = new DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting();
            }

                dest.AuthNo = source.AuthNo;
                dest.UserType = source.UserType;
                dest.Address = source.Address;
                dest.UserName = source.UserName;
                dest.OverWritePassword = source.OverWritePassword;
                dest.Password = source.Password;
                // TRACK識別子, TRACKID, TRACK基本情報設定値, アイコンID　追加
                dest.TargetTrackType = source.TargetTrackType;
                dest.TrackID = source.TrackID;
                dest.TrackName = source.TrackName;
                dest.IconID = source.IconID;

                dest.AccountStop = source.AccountStop;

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
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                    // Copy, print and print-and-send limits go through the common conversion
                    // helper with the application option. Unlike the track conversion, no
                    // monochrome flag is passed here.
                    dest.FunctionLimit.EnableCopy2 = UnityToUnity.V719toV66.Common.CCommon.ConvertFunctionLimitV719toV66forPrint(  source.FunctionLimit.EnableCopy2, oAppOption);
                    dest.FunctionLimit.EnablePrint2 = UnityToUnity.V719toV66.Common.CCommon.ConvertFunctionLimitV719toV66forPrint(  source.FunctionLimit.EnablePrint2, oAppOption);
                    dest.FunctionLimit.EnablePrintSend2 = UnityToUnity.V719toV66.Common.CCommon.ConvertFunctionLimitV719toV66forPrint(  source.FunctionLimit.EnablePrintSend2, oAppOption);
                    // Scan and fax limits are copied verbatim without the helper.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;


                    // Both pairs of box-number limit fields are copied, so either pair can be read
                    // from the V66 object.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;

                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        /// <summary>
        /// TypeCounterの情報の変換を行う
        /// </summary>
        /// <param name="source">変換元(V74)</param>
        /// <returns>変換後(V66)TypeCounter</returns>
        /// <remarks></remarks>
        public static DataObjectV66.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV66.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // A null dest gets a new counter through the ref parameter, and both the caller's
            // variable and the return value point to it.
            if (dest == null)
            {
                dest = new DataObjectV66.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// SizeCounterの情報の変換を行う
        /// </summary>
        /// <param name="source">変換元(V74)</param>
        /// <returns>変換後(V66)SizeCounter</returns>
        /// <remarks></remarks>
        public static DataObjectV66.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV66.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Works the same way as ConvertTypeCounter for size counters. Only the size code and
            // count are carried over.
            if (dest == null)
            {
                dest = new DataObjectV66.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }

    }
}
