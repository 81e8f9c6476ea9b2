/*
 * Converts user-authentication records from the V65 data objects to the V711 data objects.
 * CreateCollection builds a fresh V711 list. MoveCollection writes V65 records over chosen slots
 * of an existing V711 list. Both hand each record to ConvertItem. ConvertItem rebuilds the
 * record's user setting through ConvertAuthUserSetting, copies card authentication data, rebuilds
 * the counter lists through ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag. The
 * IsMonochrome flag is passed down to ConvertAuthUserSetting, where it decides how the
 * colour-dependent function limits are copied.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V65toV711.UserAuth
{

    /// <summary>
    /// Holds only static methods and no fields, so calls need no set-up and may come in any order.
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// G[|V`\zΝꊷ
        /// </summary>
        /// <param name="sourceList">RN[GX|Wbg</param>
        /// <returns>Ro[[GX|Wbg</returns>
        /// <remarks>R[GX|Wbg̏ōŌɈU</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // The result is always a new list with one entry per source entry, in source order; an
            // empty source gives an empty list.
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfo obj in sourceList)
            {
                // Passing null as the destination makes ConvertItem allocate a new V711 record. A
                // null element in the source list comes back as null from ConvertItem and is added
                // to the result as a null entry.
                destList.Add(CUser.ConvertItem(obj, null, oAppOption, IsMonochrome));
            }
            return destList;
        }

        /// <summary>
        /// ݒ̒geۂɕϊif[^ړ
        /// </summary>
        /// <param name="sourceList">RN[GX|Wbg</param>
        /// <param name="destList">R[GX|Wbg</param>
        /// <returns>Ouf[^</returns>
        /// <remarks>R[GX|Wbḡ̏ōŌɈU</remarks>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // Grows by one for each matching slot and ends holding destination indexes in
            // ascending order; it stays null when no slot matches.
            int[] arrIndex = null;
            int intCount = 0;
            // Counts the records actually written, which is also the position in arrIndex of the
            // next slot to fill.
            int intOutCount = 0;
                // Nothing is scanned when intStartIndex is past the last index; the result is then
                // 0.
                if (intStartIndex <= destList.Count - 1)
                {
                    for (int index = intStartIndex; index <= destList.Count - 1; index++)
                    {
                        // Only slots flagged Appended or Registered are open for overwriting; a
                        // slot with any other flag is left untouched.
                        switch (destList[index].EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                                System.Array.Resize(ref arrIndex, intCount + 1);
                                arrIndex[intCount] = index;
                                intCount = intCount + 1;
                            break;
                        }
                    }
                    // With no open slot the source list is not read at all and the result is 0.
                    if (intCount > 0)
                    {
                        // Example: destList has five entries, intStartIndex is 1, and entries 1 to
                        // 4 are flagged Registered, Deleted, Appended, NotRegistered, so arrIndex
                        // is {1, 3}. Source flags Modified, Appended, Deleted, Registered then
                        // give: Modified writes slot 1, Appended is ignored, Deleted writes slot
                        // 3, Registered finds no slot left, and the method returns 2.
                        foreach (DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfo obj in sourceList)
                        {
                            switch (obj.EditFlag)
                            {
                                case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified:
                                case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                    // Each qualifying source record overwrites the next collected
                                    // slot in place, in order. Source records flagged No, Change
                                    // or Delete beyond the slots found are not written. Source
                                    // records flagged Add are skipped and take no slot.
                                    if (intOutCount >= intCount) break;
                                    // ConvertItem fills the existing record in place and its
                                    // return value is discarded. The break above only leaves the
                                    // switch, so once the slots run out the loop keeps running
                                    // without writing anything.
                                    ConvertItem(obj, destList[arrIndex[intOutCount]], oAppOption, IsMonochrome);
                                    intOutCount = intOutCount + 1;
                                break;
                            }
                        }
                    }
                }
            return intOutCount;
        }

        /// <summary>
        /// R[hA҂̕ϊsB
        /// </summary>
        /// <param name="source">ϊ肱Ƃ҃R[h</param>
        /// <param name="dest">lݒoRN[GX|Wbg</param>
        /// <returns>ԂlɕϊꂽR[h</returns>
        /// <remarks>
        /// </remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // A null source gives null and leaves any supplied dest untouched.
            if (source == null)
            {
                return null;
            }

            // A supplied dest is filled in place and returned, which is how MoveCollection
            // overwrites list slots.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo();
            }

                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // The setting is always rebuilt as a new object because refNull1 is null, so a
                // supplied dest loses its previous AuthUserSetting. source.AuthUserSetting must
                // not be null, since ConvertAuthUserSetting reads its members directly.
                dest.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);
                if (source.UserAuthData == null)
                {
                }
                else
                {
                        // Card data is copied only when the method text equals "CardAuth" exactly,
                        // compared case-sensitively. For any other method, or a null UserAuthData,
                        // dest.UserAuthData keeps what it already held.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // This copy must come after the rebuild at the top of the method,
                            // which would otherwise replace the copied CardAuthData.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }

                // With no source counter, dest.AuthCounter is not assigned: a new record keeps its
                // default and a reused record keeps its old counters. The refer level and refer
                // groups below are also set only in the other branch.
                if (source.AuthCounter == null)
                {
                }
                else
                {
                    // The counter is rebuilt rather than updated. Each of the five lists is
                    // replaced by a new one filled in source order, so no old counts from a reused
                    // record survive. Each source list must be non-null, because its Count is
                    // read.
                    dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;
                        int intIndex = 0;

                        dest.AuthCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();

                        for (intIndex = 0; intIndex <= source.AuthCounter.TotalCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intIndex], ref refNull2));
                        }

                        dest.AuthCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();

                        for (intIndex = 0; intIndex <= source.AuthCounter.CopyCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intIndex], ref refNull3));
                        }

                        dest.AuthCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();

                        for (intIndex = 0; intIndex <= source.AuthCounter.PrintCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intIndex], ref refNull4));
                        }

                        dest.AuthCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();

                        for (intIndex = 0; intIndex <= source.AuthCounter.ScanFaxCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intIndex], ref refNull5));
                        }

                        dest.AuthCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounterCollection();

                        for (intIndex = 0; intIndex <= source.AuthCounter.TotalSizeCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intIndex], ref refNull6));
                        }
                        // These refer-level values are copied only when the source has a counter,
                        // since they sit inside this branch.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CUserReferLicenceGroup referLicenceGroup = default(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                        // Appends twenty groups, numbered "1" to "20" as text and otherwise left
                        // at their constructor values, to the group list of the freshly built
                        // AuthUserSetting.
                        for (int i = 1; i <= 20; i++)
                        {
                            referLicenceGroup = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            referLicenceGroup.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(referLicenceGroup);
                        }
                }
                // The edit flag is mapped through the V65-to-V711 helper rather than copied,
                // because the two enums are separate types.
                dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V65toV711.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;

        }

        /// <summary>
        /// R[hײݒ̕ϊsB
        /// </summary>
        /// <param name="source">ϊ肱Ƃײݒ̓R[h</param>
        /// <param name="dest">lݒoRN[GXׂ̂ߓ͂l</param>
        /// <returns>ԂlɕϊꂽR[h</returns>
        /// <remarks>
        /// </remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // A null dest is replaced by a new setting, and because dest is passed by ref the
            // caller's variable then points to it. ConvertItem always passes null, so it always
            // gets a new object.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting();
            }

                // Scalar values are copied straight across. The nested objects TotalPrint,
                // BwPrint, ColorPrint, ColorSend, FunctionLimit and BoxNumberLimit are written
                // into but not created here, so they must already exist on dest.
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

                    //2F P\2ĉ̏ꍇƁA2F\̐ݒƂȂ
                    if (IsMonochrome == false)
                    {
                        // On a colour device the three colour-dependent limits pass through
                        // unchanged, including "BlackOnly".
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        //RrƁAQF{PF\Ƃ⌇"BlackOnly"͗płȂׁA͂ŕϊA
                        //Prosystemłu2F"վر"w肵܂v鎖A
                        if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {
                            // On a monochrome device "BlackOnly" becomes "All", and any other
                            // value passes through. Example: EnableCopy2 "BlackOnly", EnablePrint2
                            // "All" and EnablePrintSend2 "BlackOnly" all come out as "All". The
                            // comparison is exact and case-sensitive.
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

                    // The scan and fax-send limits are copied the same way whatever the
                    // IsMonochrome value.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;


                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        /// <summary>
        /// ƕʃJE^[ݒbv̕ϊsB
        /// </summary>
        /// <param name="source">ϊ肱Ƃƃ[U[̊ƕʃJE^[ݒbv</param>
        /// <param name="dest">lݒoQƂ̂ߓ͂l</param>
        /// <returns>ԂlɕϊꂽƕʃJE^[ݒbv</returns>
        /// <remarks>
        /// </remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter();
            }

                // Copies the counter type and count onto dest, creating dest first when it is
                // null. ConvertItem always passes null, so each list entry is a new object.
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// ƕʃJE^[ݒbv̕ϊsB
        /// </summary>
        /// <param name="source">ϊ肱Ƃƃ[U[̊ƕʃJE^[ݒbv</param>
        /// <param name="dest">lݒoQƂ̂ߓ͂l</param>
        /// <returns>ԂlɕϊꂽƕʃJE^[ݒbv</returns>
        /// <remarks>
        /// </remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter();
            }

                // Follows the same pattern for size counters: the size code and count are copied,
                // and a null dest is replaced by a new object that the by-ref argument then holds.
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }
    }
}
