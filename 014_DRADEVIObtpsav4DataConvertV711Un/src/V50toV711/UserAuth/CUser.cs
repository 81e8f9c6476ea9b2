/*
 * Converts user-authentication records from the V50 data-object model into the V711 model.
 * CreateCollection builds a new V711 collection item by item, while MoveCollection writes
 * converted source items into existing V711 entries that are flagged Modified or Deleted. Both
 * rely on ConvertItem, which builds each user's setting through ConvertAuthUserSetting, copies
 * card-auth data and the counters through ConvertTypeCounter and ConvertSizeCounter, and maps the
 * edit flag. The monochrome flag only changes how the colour-mode function limits are carried
 * over. The class keeps no fields, so every call works only on its arguments.
 */
#region Imports

#endregion

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V50toV711.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
    using DataObj50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;
    using DataObj69 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;

    public class CUser
    {
#region Common
        /// <summary>
        /// Each source item is converted with no existing target, so every entry in the result is a
        /// new V711 object, in source order. An empty source gives an empty collection, and a null
        /// item yields a null entry because ConvertItem returns null for a null source.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo source in sourceList)
            {
                dest.Add(ConvertItem(source, null, oAppOption, IsMonochrome));
            }
            return dest;
        }

        /// <summary>
        /// Pairs source items with flagged target slots by position and returns how many were
        /// converted. For example, with five target entries, a start index of 1 and entries 2 and 4
        /// flagged Modified, the slot list is [2, 4]. Source items flagged Registered, Deleted and
        /// Modified then fill slot 2 from the first item and slot 4 from the third item, and the
        /// method returns 2. Source items with other flags take no slot, and target entries are
        /// updated in place.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            int[] modifiedIndexList = null;
            int index = 0;
            int modifiedIndex = 0;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection destCollection = destList;
            int convertIndex = 0;
            // A start index past the last entry converts nothing and returns 0.
            if (intStartIndex <= destCollection.Count - 1)
            {
                // 更新データの有無を検索し、そのインデックスを格納する
                for (index = intStartIndex; index <= destCollection.Count - 1; index++)
                {
                    // 更新データ、削除データの場合
                    switch (destCollection[index].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            // The index array starts as null and grows by one element for each
                            // flagged entry, so its length always equals modifiedIndex.
                            System.Array.Resize(ref modifiedIndexList, modifiedIndex + 1);
                            modifiedIndexList[modifiedIndex] = index;
                            modifiedIndex += 1;
                        break;
                    }
                }

                // 更新データがあった場合はデータ更新
                if (modifiedIndex > 0)
                {
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo source in sourceList)
                    {
                        switch (source.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // This break leaves only the switch. Once every flagged slot is
                                // filled, the foreach keeps running but skips every remaining
                                // item.
                                if (convertIndex >= modifiedIndex) break;
                                // The returned object is discarded because the existing target
                                // entry is filled in place. Its AuthUserSetting is still replaced
                                // with a new object inside ConvertItem.
                                ConvertItem(source, destCollection[modifiedIndexList[convertIndex]], oAppOption, IsMonochrome);
                                convertIndex += 1;
                            break;
                        }
                    }
                }
            }
            return convertIndex;
        }

        /// <summary>
        /// 差分クラスのプロパティをコピー
        /// </summary>
        /// <param name="source">入力</param>
        /// <param name="dest">出力</param>
        /// <returns>出力結果</returns>
        /// <remarks>差分は追加/更新/変更不明のため、データがある場合は常に上書き</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // A null source returns null before any target is created, so nothing on a supplied
            // target is touched.
            if (source == null)
            {
                return null;
            }
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo();
            }

                // Passing a null ref makes ConvertAuthUserSetting create a new setting object, so
                // whatever AuthUserSetting the target held before is replaced rather than merged.
                // This must run before the card-auth and refer-licence steps below, which write
                // into the new object.
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);
                if (source.UserAuthData != null)
                {
                        // Only the "CardAuth" method is copied. For any other method value, the
                        // target's UserAuthData is left as it was.
                        switch (source.UserAuthData.DeviceAuthMethod)
                        {
                            case "CardAuth":
                                dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                                dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                                dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                                dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                                dest.UserAuthData.CardType = source.UserAuthData.CardType;
                                // Card-auth data goes into the setting object just created above.
                                // Setting it before that call would lose it when AuthUserSetting
                                // is replaced.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                            break;
                        }
                }
                if (source.AuthCounter != null)
                {
                    // The counter block and its lists are always rebuilt from scratch, so counters
                    // already on an existing target are discarded. The loops read each source
                    // list's Count without a null check.
                    dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;
                        int index = 0;
                        dest.AuthCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each entry gets its own new V711 counter, because a null ref makes
                        // ConvertTypeCounter allocate one. Order is kept, and an empty source list
                        // gives an empty target list.
                        for (index = 0; index <= source.AuthCounter.TotalCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[index], ref refNull2));
                        }
                        dest.AuthCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.AuthCounter.CopyCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[index], ref refNull3));
                        }
                        dest.AuthCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.AuthCounter.PrintCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[index], ref refNull4));
                        }
                        dest.AuthCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.AuthCounter.ScanFaxCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[index], ref refNull5));
                        }
                        // Size counters follow the same pattern through ConvertSizeCounter,
                        // copying size code and count per entry.
                        dest.AuthCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (index = 0; index <= source.AuthCounter.TotalSizeCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[index], ref refNull6));
                        }

                    // ReferLevelSetting
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        // The refer-level copy and the group list below sit inside the AuthCounter
                        // null check. When the source has no AuthCounter, neither is set on the
                        // new AuthUserSetting.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                        index = default(int);
                        // Adds twenty refer groups numbered "1" through "20" as strings, with no
                        // other values set. They are appended to whatever list the new
                        // AuthUserSetting already holds.
                        for (index = 1; index <= 20; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CUserReferLicenceGroup list = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            list.ReferGroupNo = index.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(list);
                        }
                }
                // The edit flag and counter-clear flag are set in every case, even when the source
                // has no UserAuthData or AuthCounter.
                dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V50toV711.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }
#endregion

#region UserAuth

        /// <summary>
        /// Copies one user's settings into a target supplied by ref, creating the target when it is
        /// null, and returns that same object. The source is read without a null check. Nested
        /// objects such as FunctionLimit, TotalPrint and BoxNumberLimit are not replaced; their
        /// members are written into the target's existing instances.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting();
            }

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

                // SynchronizedTrack is derived from the TrackName just copied. A name such as
                // "Sales" gives "On", and null or an empty string gives "Off".
                if (!string.IsNullOrEmpty(dest.TrackName))
                {
                    dest.SynchronizedTrack = "On";
                }
                else
                {
                    dest.SynchronizedTrack = "Off";
                }
                    // Function-limit flags are copied one member at a time into the target's own
                    // FunctionLimit object.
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
                    // On a colour device, the three colour-mode limits are copied unchanged.
                    if (IsMonochrome == false)
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        // On a monochrome device, a "BlackOnly" limit becomes "All", and any other
                        // value is copied as is. The same rule is applied separately to copy,
                        // print and print-send.
                        if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }
                        if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        }
                        if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        }
                    }
                    // Scan and fax-send modes are copied whatever the monochrome flag says.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
                    // Print limits for total, black-and-white and colour output, the colour-send
                    // flag and the box-number limit are copied field by field.
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;
                    dest.ColorSend.IsSend = source.ColorSend.IsSend;
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        /// <summary>
        /// Reuses the supplied target when it is not null, otherwise allocates one, then copies the
        /// counter type and count. It writes through the ref, so the caller's variable ends up
        /// holding the returned object.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Works like ConvertTypeCounter but copies the size code and count of a size counter.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }

#endregion

    }

}
