
/*
 * Converts V711 user-authentication records into V64 ones, either into a new collection or by
 * writing over chosen slots of an existing V64 collection. CreateCollection and MoveCollection
 * both pass each record to ConvertItem. ConvertItem builds or fills one V64 user from its
 * authentication setting, optional card data, counters and refer-group list, then maps the edit
 * flag. ConvertItem calls ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter with a
 * null dest each time, so every nested V64 object it installs is newly created. The app option is
 * passed down only to translate the print-related function limits.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV64.UserAuth
{
    using V64Common = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common;
    using V64UserAuth = DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth;
    using V64Parameter = DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter;
    using V711Common = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;
    using V711UserAuth = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
    using V711Parameter = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;


    public class CUser
    {

#region CollectionConvert
        /// <summary>
        /// Converts the source records in order into new V64 items, so the result has as many
        /// elements as sourceList and an empty source gives an empty collection. A null record
        /// becomes a null element, because ConvertItem returns null for it.
        /// </summary>
        public static V64UserAuth.CUserInfoCollection CreateCollection(V711UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            V64UserAuth.CUserInfoCollection userInfoCollection = new V64UserAuth.CUserInfoCollection();

            foreach (V711UserAuth.CUserInfo userInfo in sourceList)
            {
                // A null dest makes ConvertItem create a new V64 item rather than fill an existing
                // one.
                userInfoCollection.Add(ConvertItem(userInfo, null, oAppOption));
            }

            return userInfoCollection;
        }
        /// <summary>
        /// Writes converted records into free slots of destList, starting at intStartIndex, and
        /// returns how many were written. If intStartIndex is past the last index, nothing is
        /// written and 0 is returned.
        /// </summary>
        public static int MoveCollection(V711UserAuth.CUserInfoCollection sourceList, ref V64UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // targetArray collects the indices of writable slots and yCounter is how many were
            // found. zCounter is how many have been filled, and it is the value returned.
            int i = default(int);
            int yCounter = default(int);
            int zCounter = default(int);
            int[] targetArray = null;

            yCounter = 0;
            zCounter = 0;
                //推定拡張されたデータを編集することはできないため、Yの個数のみカウントするので始点はオリジナルのデータ数
                if (intStartIndex <= (destList.Count - 1))
                {
                    // Only indices from intStartIndex to the end are scanned. A slot is writable
                    // when its V64 flag is Deleted or Registered; slots with other flags are left
                    // alone. Example: Count 6, start 2, flags Registered, Appended, Deleted,
                    // Registered at indices 2 to 5 give targetArray {2, 4, 5} and yCounter 3.
                    for (i = intStartIndex; i <= (destList.Count - 1); i++)
                    {
                        //編集フラグで条件分け
                        switch ((destList[i]).EditFlag)
                        {
                            case V64Common.CEnumDefine.EEditFlag.Deleted:
                            case V64Common.CEnumDefine.EEditFlag.Registered:
                                // Array.Resize on a null array creates a one-element array, so the
                                // table grows by one per writable slot and stays null when none is
                                // found.
                                System.Array.Resize(ref targetArray, yCounter + 1);
                                targetArray[yCounter] = i;
                                yCounter = yCounter + 1;
                                break;
                            default:
                                //処理なし
                            break;
                        }
                    }
                    // With no writable slot the source is never read and 0 is returned.
                    if (yCounter > 0)
                    {
                        //編集フラグが「入力済」「追加」の場合
                        foreach (V711UserAuth.CUserInfo userInfo in sourceList)
                        {
                            // Only V711 records flagged Appended or Modified are written, in
                            // source order, each into the next writable slot. Continuing the
                            // example, sources Modified, Registered, Appended, Appended go to
                            // slots 2, 4 and 5. The last Appended record finds zCounter equal to 3
                            // and is skipped, and 3 is returned.
                            switch (userInfo.EditFlag)
                            {
                                case V711Common.CEnumDefine.EEditFlag.Appended:
                                case V711Common.CEnumDefine.EEditFlag.Modified:
                                    // This break leaves only the switch, so the loop still visits
                                    // the remaining records but writes none of them once every
                                    // slot is used.
                                    if (zCounter >= yCounter) break;
                                    // The existing slot object is passed as dest, so ConvertItem
                                    // updates it in place and its return value is not needed here.
                                    ConvertItem(userInfo, destList[targetArray[zCounter]], oAppOption);
                                    zCounter = zCounter + 1;
                                    break;
                                default:
                                    //処理なし
                                break;
                            }
                        }
                    }
                }
            return (zCounter);
        }
#endregion

#region ItemConvert
        /// <summary>
        /// Fills dest, or a new item when dest is null, from source and returns it. A null source
        /// returns null and dest is not touched. Fields not assigned here keep whatever dest
        /// already held.
        /// </summary>
        public static V64UserAuth.CUserInfo ConvertItem(V711UserAuth.CUserInfo source, V64UserAuth.CUserInfo dest, CAppOption oAppOption)
        {
            int i = default(int);
            int iStart = default(int);
            V64Parameter.CUserReferLicenceGroup referLicence = default(V64Parameter.CUserReferLicenceGroup);
            //3版からのコンバートの場合、CUserInfoオブジェクトは生成済みになっている
            //それ以外(2版からのコンバートの場合)は生成部分からスタートする
            if (source == null)
            {
                return (null);
            }
            if (dest == null) { dest = new V64UserAuth.CUserInfo(); }
                DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // AuthUserSetting is always replaced by a newly created V64 object, because the
                // ref argument is null, so anything dest held there is discarded. This must run
                // before the card and refer-licence steps below, which write into the new object.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);
                if ((source.UserAuthData != null))
                {
                        // Card data is copied only when the method string is exactly "CardAuth".
                        // For any other method, dest.UserAuthData keeps its existing content.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // CardAuthData goes onto the setting created above, so the replacement
                            // made earlier in this call does not wipe it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }
                // The counter block is built only when the source has one. Otherwise
                // dest.AuthCounter keeps its previous value, and the refer-licence steps inside
                // this branch are skipped as well.
                if (source.AuthCounter != null)
                {
                    dest.AuthCounter = new V64Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;
                        i = 0;
                        // Each counter list is replaced by a new collection and refilled with new
                        // counters, one per source entry in the same order. An empty source list
                        // gives an empty destination list.
                        dest.AuthCounter.TotalCounterList = new V64Parameter.CTypeCounterCollection();
                        for (i = 0; i <= (source.AuthCounter.TotalCounterList.Count - 1); i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }
                        dest.AuthCounter.CopyCounterList = new V64Parameter.CTypeCounterCollection();
                        for (i = 0; i <= (source.AuthCounter.CopyCounterList.Count - 1); i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }
                        dest.AuthCounter.PrintCounterList = new V64Parameter.CTypeCounterCollection();
                        for (i = 0; i <= (source.AuthCounter.PrintCounterList.Count - 1); i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }
                        dest.AuthCounter.ScanFaxCounterList = new V64Parameter.CTypeCounterCollection();
                        for (i = 0; i <= (source.AuthCounter.ScanFaxCounterList.Count - 1); i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }
                        dest.AuthCounter.TotalSizeCounterList = new V64Parameter.CSizeCounterCollection();
                        for (i = 0; i <= (source.AuthCounter.TotalSizeCounterList.Count - 1); i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }
                        // Refer-level settings are copied only inside the counter branch. A source
                        // without AuthCounter leaves them as the new AuthUserSetting created them.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                        // Appends groups numbered "1" through "20" as strings, whatever groups the
                        // source has. These go into the list of the AuthUserSetting created
                        // earlier in this call, not into a list left over from an earlier
                        // conversion.
                        for (iStart = 1; iStart <= 20; iStart++)
                        {
                            referLicence = new V64Parameter.CUserReferLicenceGroup();
                            referLicence.ReferGroupNo = iStart.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(referLicence);
                        }
                }
                // The edit flag and the counter-clear flag are set for every non-null source,
                // outside the optional branches.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return (dest);
        }

        /// <summary>
        /// Copies the V711 setting field by field into dest, creating dest when it is null, and
        /// returns it. source and each sub-object read here must be non-null. The three
        /// print-related limits go through the shared Common converter with oAppOption, while
        /// EnableScan2 and EnableFaxSend2 are copied unchanged. Sub-objects such as TotalPrint and
        /// FunctionLimit are the ones dest already holds; they are filled in, not replaced.
        /// </summary>
        public static V64Parameter.CAuthUserSetting ConvertAuthUserSetting(V711Parameter.CAuthUserSetting source, ref V64Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {
            if (dest == null) { dest = new V64Parameter.CAuthUserSetting(); }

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
                    dest.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitV711toV64forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                    dest.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitV711toV64forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                    dest.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV711toV64forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
                //AuthCounterItemに関しては特に処理なし
            return (dest);
        }

        /// <summary>
        /// Reuses dest when the caller supplies one and otherwise creates it. It copies the type
        /// and count and returns the same object that the ref argument now holds.
        /// </summary>
        public static V64Parameter.CTypeCounter ConvertTypeCounter(V711Parameter.CTypeCounter source, ref V64Parameter.CTypeCounter dest)
        {
            if (dest == null) { dest = new V64Parameter.CTypeCounter(); }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return (dest);
        }
        /// <summary>
        /// Same pattern as ConvertTypeCounter, for size code and count. ConvertItem always passes a
        /// null dest, so it gets a new counter for each source entry.
        /// </summary>
        public static V64Parameter.CSizeCounter ConvertSizeCounter(V711Parameter.CSizeCounter source, ref V64Parameter.CSizeCounter dest)
        {
            if (dest == null) { dest = new V64Parameter.CSizeCounter(); }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return (dest);
        }

#endregion
    }
}
