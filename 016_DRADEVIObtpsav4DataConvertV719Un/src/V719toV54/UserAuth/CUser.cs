// Written from the V79toV54 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV54.UserAuth
{
    using System.Linq;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

    /// <summary>
    /// Holds only static methods that map V7.19 user objects, with their settings, card data and
    /// counters, onto V5.4 objects. CreateCollection and MoveCollection both send each user through
    /// ConvertItem, which calls the setting and counter helpers defined here rather than CTrack's.
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// Builds a new collection with one freshly created V5.4 user per source user, in order. A
        /// null source entry becomes a null entry because ConvertItem returns null for it.
        /// oAppOption is passed on to the conversion of the print-related function limits.
        /// </summary>
        public static DataObjectV54.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            DataObjectV54.Device.UserAuth.CUserInfoCollection destColl = new DataObjectV54.Device.UserAuth.CUserInfoCollection();
            foreach (DataObjectV719.Device.UserAuth.CUserInfo sSource in sourceList)
            {
                destColl.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo)sSource, null, oAppOption));
            }

            return destColl;
        }

#region MoveCollection
        /// <summary>
        /// Fills existing destination users rather than adding new ones, and returns the number
        /// filled. Unlike the track version, the destination slots are entries from intStartIndex
        /// flagged Appended or Modified. The source users used are those flagged Registered,
        /// Appended or Modified, paired with the slots in order. Example: with five entries,
        /// intStartIndex 3 and only entry 3 Appended or Modified, the slot list is [3]. The first
        /// matching source user fills entry 3, and 1 is returned.
        /// </summary>
        public static int MoveCollection(DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV54.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            int MoveCollection = default(int);
            int[] arrIdx = null;
            int intSrcIdx = 0;
            int intDestIdx = default(int);
            int intMoveCnt = 0;

                // When intStartIndex is past the last entry, nothing is scanned, and intSrcIdx
                // stays 0 and is returned.
                if (intStartIndex <= destList.Count - 1)
                {
                    //出力対象の添え字配列を作成
                    for (intDestIdx = intStartIndex; intDestIdx <= destList.Count - 1; intDestIdx++)
                    {
                        // Modified entries count as slots here too, so a destination user that was
                        // already changed can be overwritten by a source user.
                        switch (destList[intDestIdx].EditFlag)
                        {
                            case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Array.Resize allocates the initially null array, then grows it
                                // by one for each qualifying index.
                                System.Array.Resize(ref arrIdx, intMoveCnt + 1);
                                arrIdx[intMoveCnt] = intDestIdx;
                                intMoveCnt += 1;
                            break;
                        }
                    }

                    //出力対象の項目が抽出できたら格納
                    if (intMoveCnt > 0)
                    {
                        foreach (DataObjectV719.Device.UserAuth.CUserInfo sSource in sourceList)
                        {
                            switch (sSource.EditFlag)
                            {
                                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // This break exits only the switch. After all slots are filled
                                    // the foreach keeps going, and each further matching user is
                                    // skipped here.
                                    if (intSrcIdx >= intMoveCnt) break;
                                    // The result is not kept because ConvertItem fills the passed
                                    // destination entry in place.
                                    ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo)sSource, destList[arrIdx[intSrcIdx]], oAppOption);
                                    intSrcIdx = intSrcIdx + 1;
                                break;
                            }
                        }
                    }
                }

            MoveCollection = intSrcIdx;
            return MoveCollection;
        }
#endregion


        /// <summary>
        /// Returns null for a null source; otherwise it fills dest, creating it when null, and
        /// returns it. The user setting is replaced with a new object, and so is the counter part
        /// when the source has counters. The authentication data is written into the object dest
        /// already holds, and only for card authentication.
        /// </summary>
        public static DataObjectV54.Device.UserAuth.CUserInfo ConvertItem(DataObjectV719.Device.UserAuth.CUserInfo source, DataObjectV54.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {
            DataObjectV54.Device.UserAuth.CUserInfo ConvertItem = default(DataObjectV54.Device.UserAuth.CUserInfo);
            if (source == null)
            {
                ConvertItem = null;
                return ConvertItem;
            }

            if (dest == null) { dest = new DataObjectV54.Device.UserAuth.CUserInfo(); }

            // The user setting is replaced by a new object on every call, even when dest already
            // exists. It must be assigned before the card data below, which is written onto it.
                // ユーザー設定(V-Project:1.1, R-V5:2.42, 遠隔操作:2.42)
                DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);
                // 認証データ(V-Project:1.2, R-V5:3.29, 遠隔操作:3.0)
                if (source.UserAuthData != null)
                {
                        // Only the exact string "CardAuth" copies anything. For any other method
                        // dest.UserAuthData keeps its current values. The card data on the user
                        // setting is also set only here, onto the setting recreated above.
                        switch (source.UserAuthData.DeviceAuthMethod)
                        {
                            case "CardAuth":
                                dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                                dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                                dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                                dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                                dest.UserAuthData.CardType = source.UserAuthData.CardType;

                                //Start 2023/12/18 Athene拡張対応 ユーザー情報追加対応(VI)
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                                //End 2023/12/18
                            break;
                        }
                }
                // カウンター(V-Project:1.2,R-V5:3.4)

                if (source.AuthCounter != null)
                {
                    int intCnt = default(int);
                    // The counter object and each of its lists are created anew, so converting
                    // into an existing dest replaces its counters instead of appending to them.
                    // When the source has no counters, dest keeps its old counter object.
                    dest.AuthCounter = new DataObjectV54.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;
                        intCnt = 0;

                        // Total
                        dest.AuthCounter.TotalCounterList = new DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each list is copied by index in source order. ConvertTypeCounter gets a
                        // null ref each time and so returns a new counter per entry. Example: a
                        // source total list of three counters yields three new V5.4 counters with
                        // the same types and counts.
                        for (intCnt = 0; intCnt <= source.AuthCounter.TotalCounterList.Count - 1; intCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intCnt], ref refNull2));
                        }
                        // Copy
                        dest.AuthCounter.CopyCounterList = new DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intCnt = 0; intCnt <= source.AuthCounter.CopyCounterList.Count - 1; intCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intCnt], ref refNull3));
                        }
                        // Print
                        dest.AuthCounter.PrintCounterList = new DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intCnt = 0; intCnt <= source.AuthCounter.PrintCounterList.Count - 1; intCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intCnt], ref refNull4));
                        }
                        // ScanFax
                        dest.AuthCounter.ScanFaxCounterList = new DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intCnt = 0; intCnt <= source.AuthCounter.ScanFaxCounterList.Count - 1; intCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intCnt], ref refNull5));
                        }
                        // TotalSize
                        dest.AuthCounter.TotalSizeCounterList = new DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection();
                        // Size counters use ConvertSizeCounter and a size counter collection
                        // instead of the type counter pair.
                        for (intCnt = 0; intCnt <= source.AuthCounter.TotalSizeCounterList.Count - 1; intCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intCnt], ref refNull6));
                        }

                    // Referライセンスレベル(R-V4.5:EkA024)
                        // The refer licence level and groups are set only when the source has
                        // counters. Otherwise they keep whatever the freshly created user setting
                        // holds.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                    // Referライセンスグループ(R-V4.5:HKA005)
                        // Adds groups numbered "1" to "20" without copying any group data from the
                        // source. Because the user setting was recreated above, repeated
                        // conversions into the same dest do not stack these entries.
                        for (int i = 1; i <= 20; i++)
                        {
                            DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup items = new DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            items.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(items);
                        }

                }

                // 編集フラグ(V-Project:1.6, R-V5:2.42, 遠隔操作:2.42)
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                // Add Start 2022/03/02 機能拡張対応(V開発 No.009)
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
                // Add End   2022/03/02

            ConvertItem = dest;

            return ConvertItem;
        }

        // ユーザー設定(V-Project:1.1, R-V5:2.42, 遠隔操作:2.42)
        public static DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {

            // Creates dest through the ref when it is null, so the null argument from ConvertItem
            // yields a fresh setting. source must be non-null, and its nested parts are copied
            // field by field into the sub-objects dest already holds.
            if (dest == null) { dest = new DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting(); }
                dest.AuthNo = source.AuthNo;
                dest.UserType = source.UserType;
                dest.Address = source.Address; // アドレス
                dest.UserName = source.UserName;
                dest.OverWritePassword = source.OverWritePassword;
                dest.Password = source.Password;
                // ユーザ設定(V-Project:1.1, R-V5:2.42,)
                dest.TargetTrackType = source.TargetTrackType;
                dest.TrackID = source.TrackID;
                dest.TrackName = source.TrackName;
                dest.IconID = source.IconID;
                dest.AccountStop = source.AccountStop;
                // ユーザー制限(V-Project:1.3, R-V5:2.35)
                // Total(R-V5:2.35)
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                // Bw(R-V5:2.35)
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                // Color(V-Project:1.3, R-V5:2.35)
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                dest.ColorSend.IsSend = source.ColorSend.IsSend;

                // Function(V57:EkA005, R-V5:3.5)
                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    // The boolean enable flags are copied unchanged, separately from the
                    // string-valued limits handled further down.
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    // ファンクションリミットの追加（アドレス直接入力制限）
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    // Add Start 2021/05/17 機能拡張対応(W開発) No.10
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    // Add End 2021/05/17
                    // Add Start 2021/08/03 機能拡張対応(W開発) No.23
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    // Add End 2021/08/03
                    // Add Start 2022/02/04 機能拡張対応(V開発 No.022)
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    // Add End   2022/02/04
                    // Add Start 2022/03/17 機能拡張対応(V開発 No.022)
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    // Add End   2022/03/17

                    dest.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitV719toV54forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                    // Copy, print and print-send limits go through the shared print conversion
                    // with oAppOption. The track setting instead decides on its own from
                    // IsMonochrome. Scan and fax-send values are copied unchanged.
                    dest.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitV719toV54forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                    dest.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV719toV54forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                // ボックスナンバー数制限(V-Project:1.3, R-V5:3.4)
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    // Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as
                    // they are; neither is derived from the other here.
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue; // 制限値
            return dest;
        }

        // カウンター(V-Project:1.1, R-V5:3.4, 遠隔操作:3.0)
        public static DataObjectV54.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV54.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Copies counter type and count into dest, creating it through the ref when null. The
            // local variable only carries dest to the return. ConvertItem here uses this copy,
            // while track counters use CTrack's own.
            DataObjectV54.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter = default(DataObjectV54.Device.UserAuth.Parameter.CTypeCounter);
            if (dest == null) { dest = new DataObjectV54.Device.UserAuth.Parameter.CTypeCounter(); }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            ConvertTypeCounter = dest;
            return ConvertTypeCounter;
        }

        // サイズカウンター(R-V5:3.4)
        public static DataObjectV54.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV54.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Uses the same pattern for size counters, copying size code and count into dest,
            // which is created through the ref when it is null.
            DataObjectV54.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter = default(DataObjectV54.Device.UserAuth.Parameter.CSizeCounter);
            if (dest == null) { dest = new DataObjectV54.Device.UserAuth.Parameter.CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            ConvertSizeCounter = dest;
            return ConvertSizeCounter;
        }

    }
}
