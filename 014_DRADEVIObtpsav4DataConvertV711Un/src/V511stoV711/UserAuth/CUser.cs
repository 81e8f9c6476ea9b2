
/*
 * Copies user records from the DataObjectV511s object model into the DataObjectV711 model,
 * building a new collection or writing over chosen items of an existing one. ConvertItem does the
 * per-item work. It rebuilds the user settings through ConvertAuthUserSetting, copies
 * authentication data only for card authentication, and rebuilds counter lists through
 * ConvertTypeCounter and ConvertSizeCounter. It then adds twenty numbered refer groups and maps
 * the edit flag through CCommon.GetEditFlag. CreateCollection converts every source item into a
 * new object. MoveCollection fills existing destination items flagged Registered, in order, from
 * qualifying source items and returns the number used. ConvertAuthUserSetting turns the source's
 * function switches and colour flags into the mode strings "All", "BlackOnly" and "Off".
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V511stoV711.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V511stoV711.Common;

    /// <summary>
    /// Holds only static methods and no fields, so no state is shared between calls.
    /// </summary>
    public class CUser
    {


#region  Unity function 
        /// ****************************************************************************************
        /// <summary>
        /// Create To Unity List
        /// </summary>
        /// <param name="sourceList">The To 5.11sp1 CUserInfoCollection.</param>
        /// <param name="oAppOption">The App option.</param>
        /// <returns>The To Unity CUserInfoCollection.</returns>
        /// ****************************************************************************************
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfo source in sourceList)
            {
                // The null destination makes ConvertItem allocate a new CUserInfo. A null source
                // entry yields a null entry in the result.
                destList.Add(ConvertItem(source, null, oAppOption));
            }
            return destList;
        }

        /// ****************************************************************************************
        /// <summary>
        /// To Unity「To 5.11sp1 CUserInfo 」to「To Unity CUserInfo 」
        /// </summary>
        /// <param name="sourceList">The To 5.11sp1 CUserInfoCollection.</param>
        /// <param name="destList">The To Unity CUserInfoCollection.</param>
        /// <param name="intStartIndex">The list start index.</param>
        /// <param name="oAppOption">The app option.</param>
        /// <returns>Return the consume count.</returns>
        /// ****************************************************************************************
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // Starts null and grows by one element per matching destination item through
            // Array.Resize.
            int[] selectedIndex = null;
            int selectedCount = 0;
            int consumerCount = 0;
            int loop1 = default(int);


                // Nothing is converted and 0 is returned when intStartIndex is past the last
                // index. For example, with 5 destination items a start index of 4 scans item 4
                // alone.
                if (intStartIndex <= destList.Count - 1)
                {
                    for (loop1 = intStartIndex; loop1 <= destList.Count - 1; loop1++)
                    {
                        // Only destination items flagged Registered become targets here, unlike
                        // the track conversion, which targets Appended and Modified items.
                        switch (destList[loop1].EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                                System.Array.Resize(ref selectedIndex, selectedCount + 1);
                                selectedIndex[selectedCount] = loop1;
                                selectedCount += 1;
                                break;
                            default:

                            break;
                        }
                    }

                    if (selectedCount > 0)
                    {
                        foreach (DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfo source in sourceList)
                        {
                            // Only source items flagged Registered or Appended use a slot;
                            // Modified and all other flags are skipped. Example: from the start
                            // index, destination flags [Registered, Appended, Registered] give two
                            // slots. Source flags [Appended, Modified, Registered, Registered]
                            // fill the first slot, skip one item, fill the second slot and ignore
                            // the last, so 2 is returned.
                            switch (source.EditFlag)
                            {
                                case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended:

                                    // The break exits only the switch; once all slots are filled,
                                    // the remaining source items are passed over.
                                    if (consumerCount >= selectedCount) break;
                                    // The returned object is not needed because the existing
                                    // destination item is filled in place.
                                    ConvertItem(source, destList[selectedIndex[consumerCount]], oAppOption);
                                    consumerCount += 1;

                                break;
                            }
                        }
                    }
                }

            return consumerCount;
        }

        /// ****************************************************************************************
        /// <summary>
        /// Convert「To 5.11sp1 CUserInfo 」to「To Unity CUserInfo 」
        /// </summary>
        /// <param name="source">To 5.11sp1 CUserInfo</param>
        /// <param name="dest">Destination To Unity CUserInfo</param>
        /// <returns>Return To Unity CUserInfo</returns>
        /// ****************************************************************************************
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {
            // Returns null for a null source; a null dest is replaced by a new item.
            if (source == null)
            {
                return null;
            }
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo();
            }

                // The null ref makes ConvertAuthUserSetting build a new setting, so dest's
                // previous AuthUserSetting object is replaced. The card data copied below is
                // written onto this new object.
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);
                if (source.UserAuthData != null)
                {
                        // The match is an exact, case-sensitive string comparison. For any other
                        // method, or a null UserAuthData, dest.UserAuthData is not written at all.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            //書き込み対象はカード認証のみ
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;

                            //カード認証情報は スキャン時にカードIDの読み込みを要求するのに必要なため常に設定する
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }

                // With no source counter, dest.AuthCounter keeps its prior value. The refer-level
                // copy and the refer-group list below are also skipped, because they sit inside
                // this branch.
                if (source.AuthCounter != null)
                {
                    dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        int intLoop1 = default(int);

                        // Each list is rebuilt from empty as a one-to-one copy in source order.
                        dest.AuthCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intLoop1 = 0; intLoop1 <= source.AuthCounter.TotalCounterList.Count - 1; intLoop1++)
                        {
                            // A new null local on each pass keeps ConvertTypeCounter from reusing,
                            // through ref, the object filled on the previous pass.
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intLoop1], ref refNull2));
                        }
                        dest.AuthCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intLoop1 = 0; intLoop1 <= source.AuthCounter.CopyCounterList.Count - 1; intLoop1++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intLoop1], ref refNull3));
                        }
                        dest.AuthCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intLoop1 = 0; intLoop1 <= source.AuthCounter.PrintCounterList.Count - 1; intLoop1++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intLoop1], ref refNull4));
                        }
                        dest.AuthCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intLoop1 = 0; intLoop1 <= source.AuthCounter.ScanFaxCounterList.Count - 1; intLoop1++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intLoop1], ref refNull5));
                        }

                        dest.AuthCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (intLoop1 = 0; intLoop1 <= source.AuthCounter.TotalSizeCounterList.Count - 1; intLoop1++)
                        {
                            // A new null local on each pass gives every size entry its own object,
                            // for the same reason as the type counters.
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intLoop1], ref refNull6));
                        }

                        // Reads the refer level from source.AuthUserSetting directly, not through
                        // the converted setting.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                    int intLoop2 = default(int);
                    DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CUserReferLicenceGroup oReferLicenceGroup = default(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                        // Appends twenty new groups numbered "1" to "20" as strings, each with
                        // only ReferGroupNo set. No group data is read from the source. The
                        // entries are added to whatever list the new AuthUserSetting holds.
                        for (intLoop2 = 1; intLoop2 <= 20; intLoop2++)
                        {
                            string sReferGroupNo = default(string);
                            sReferGroupNo = intLoop2.ToString();
                            oReferLicenceGroup = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            oReferLicenceGroup.ReferGroupNo = sReferGroupNo;
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(oReferLicenceGroup);
                        }
                }
                // The edit flag is mapped into the V711 enum through CCommon.GetEditFlag rather
                // than copied directly.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// ****************************************************************************************
        /// <summary>
        /// Convert「To 5.11sp1 CAuthUserSetting」to「To Unity CAuthUserSetting」
        /// </summary>
        /// <param name="source">To 5.11sp1 CAuthUserSetting</param>
        /// <param name="dest">Destination To Unity CAuthUserSetting</param>
        /// <returns>Return To Unity CAuthUserSetting</returns>
        /// ****************************************************************************************
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {
            // The source is read without a null check, so callers must pass a non-null setting.
            // The nested objects such as FunctionLimit, ColorPrint and BoxNumberLimit are written
            // into, not created here.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting();
            }

                dest.AuthNo = source.AuthNo;
                dest.UserType = source.UserType;
                dest.Address = source.Address;
                dest.UserName = source.UserName;
                dest.OverWritePassword = source.OverWritePassword; //v50:P-5
                dest.Password = source.Password;
                dest.TargetTrackType = source.TargetTrackType; //v50:P-5
                dest.TrackID = source.TrackID;
                dest.TrackName = source.TrackName;

                dest.IconID = source.IconID;
                // Tested after the copy above, so a non-empty track name gives "On" and a null or
                // empty one gives "Off".
                if (string.IsNullOrEmpty(dest.TrackName) == false)
                {
                    dest.SynchronizedTrack = "On";
                }
                else
                {
                    dest.SynchronizedTrack = "Off";
                }
                    // The boolean switches are copied as-is; the mode strings below are derived
                    // from the source, not from these copies.
                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    // Print mode: "Off" when printing is disabled. When it is enabled, the mode is
                    // "All" if colour printing is allowed, else "BlackOnly" if b/w printing is
                    // allowed, else "Off". Example: enabled, colour false and b/w true give
                    // "BlackOnly".
                    if (source.FunctionLimit.IsEnablePrint)
                    {
                        dest.FunctionLimit.EnablePrint2 = "Off";
                        if (source.ColorPrint.IsPrint)
                        {
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else if (source.BwPrint.IsPrint)
                        {
                            dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrint2 = "Off";
                    }
                    // Print-send follows the same rule as print, driven by IsEnablePrintSend.
                    if (source.FunctionLimit.IsEnablePrintSend)
                    {
                        dest.FunctionLimit.EnablePrintSend2 = "Off";
                        if (source.ColorPrint.IsPrint)
                        {
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else if (source.BwPrint.IsPrint)
                        {
                            dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrintSend2 = "Off";
                    }


                    // Scan mode is "Off" when disabled; otherwise ColorSend.IsSend alone picks
                    // "All" or "BlackOnly".
                    if (source.FunctionLimit.IsEnableScan)
                    {
                        if (source.ColorSend.IsSend)
                        {
                            dest.FunctionLimit.EnableScan2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableScan2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        dest.FunctionLimit.EnableScan2 = "Off";
                    }
                    // Copy mode uses the print rule: colour gives "All", b/w only gives
                    // "BlackOnly", and neither gives "Off".
                    if (source.FunctionLimit.IsEnableCopy)
                    {
                        dest.FunctionLimit.EnableCopy2 = "Off";
                        if (source.ColorPrint.IsPrint)
                        {
                            dest.FunctionLimit.EnableCopy2 = "All";
                        }
                        else if (source.BwPrint.IsPrint)
                        {
                            dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        dest.FunctionLimit.EnableCopy2 = "Off";
                    }
                    // Fax-send mirrors scan: "Off" when disabled, otherwise "All" or "BlackOnly"
                    // by ColorSend.IsSend.
                    if (source.FunctionLimit.IsEnableFaxSend)
                    {
                        if (source.ColorSend.IsSend)
                        {
                            dest.FunctionLimit.EnableFaxSend2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "Off";
                    }

                    // These limits are copied after the mode strings. That order does not affect
                    // the result, because the strings were computed from the source values.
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
        /// Copies the counter type and count. A non-null dest is reused; otherwise a new object is
        /// created and stored back through ref.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter dest)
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
        /// Copies the size code and count. A non-null dest is reused; otherwise a new object is
        /// created and stored back through ref.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter dest)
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
