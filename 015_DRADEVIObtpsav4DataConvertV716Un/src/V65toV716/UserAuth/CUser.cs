// Written from the V65toV79 copy of this class in DataConvertV79 (020), read as V7.16.

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V65toV716.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
    using AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using v65 = DRADEVIO.bt.psa.v4.DataObjectV65;
    using v69 = DRADEVIO.bt.psa.v4.DataObjectV716;

    /// <summary>
    /// Converts V65 user authentication entries to V716. It either builds a new collection or
    /// overwrites selected entries of an existing one, and IsMonochrome is handed down to the
    /// setting conversion.
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// Creates one new V716 entry per source entry, in source order, by calling ConvertItem
        /// with a null destination. An empty source gives an empty collection, and a null source
        /// entry is added as null.
        /// </summary>
        public static v69.Device.UserAuth.CUserInfoCollection CreateCollection(v65.Device.UserAuth.CUserInfoCollection sourceList, AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            v69.Device.UserAuth.CUserInfoCollection ret = new v69.Device.UserAuth.CUserInfoCollection();
            foreach (v65.Device.UserAuth.CUserInfo source in sourceList)
            {
                ret.Add(ConvertItem(source, null, oAppOption, IsMonochrome));
            }
            return ret;
        }

        //UnityToUnity-03-002
        public static int MoveCollection(v65.Device.UserAuth.CUserInfoCollection sourceList, ref v69.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // index lists the destination slots to overwrite and len is how many it holds. jj
            // counts source entries written, which is also the next slot in index and the value
            // returned.
            int[] index = null;
            int len = 0;
            int jj = 0;
                //ソース情報によって更新が必要なリストを検索
                if (intStartIndex <= destList.Count - 1)
                {
                    // Scanning happens only when intStartIndex is not past the last index of
                    // destList. All slot indices are gathered before any conversion, so the
                    // EditFlag that ConvertItem rewrites cannot change which slots are chosen.
                    for (int ii = intStartIndex; ii <= destList.Count - 1; ii++)
                    {
                        // Slots here are destination entries flagged Modified or Registered;
                        // destination entries with any other flag, Appended included, are never
                        // overwritten.
                        switch (destList[ii].EditFlag)
                        {
                            case v69.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case v69.Device.Common.CEnumDefine.EEditFlag.Registered:

                                // Array.Resize allocates the array on the first match, when index
                                // is still null, and then grows it by one element per further
                                // match.
                                System.Array.Resize(ref index, len + 1);
                                index[len] = ii;
                                len += 1;
                            break;
                        }
                    }

                    //転送すべき要素が存在する場合
                    if (len > 0)
                    {
                        // Example: destination flags Modified, Deleted, Registered from
                        // intStartIndex 0 give slots 0 and 2. Source flags Registered, Deleted,
                        // Appended, Modified write the first source entry into slot 0 and the
                        // third into slot 2, and the Deleted one is skipped. Nothing is written
                        // for the fourth, and 2 is returned.
                        foreach (v65.Device.UserAuth.CUserInfo source in sourceList)
                        {
                            // Source entries flagged Appended, Modified or Registered qualify; any
                            // other flag, such as Deleted, is passed over without using a slot.
                            switch (source.EditFlag)
                            {
                                case v65.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case v65.Device.Common.CEnumDefine.EEditFlag.Modified:
                                case v65.Device.Common.CEnumDefine.EEditFlag.Registered:

                                    // Pairing is by order, not by key: the nth source entry
                                    // flagged Add, Update or Both overwrites the nth destination
                                    // entry found above. Qualifying source entries beyond the
                                    // slots found are not written. Slots beyond the qualifying
                                    // source entries are left unchanged.
                                    if (jj >= len) break;
                                    // Writes into the existing destination object in place, so the
                                    // returned reference is not kept. ConvertItem also replaces
                                    // that object's AuthUserSetting with a new one and sets its
                                    // EditFlag from the source entry.
                                    ConvertItem(source, destList[index[jj]], oAppOption, IsMonochrome);
                                    jj += 1;
                                break;
                            }
                        }
                    }
                }

            // Never larger than len, and 0 when intStartIndex is past the end of destList or no
            // slot matched.
            return jj;
        }

        /// <summary>
        /// Fills dest, or a new entry when dest is null, from source and returns it; a null source
        /// returns null without touching dest. The setting is converted first because the card data
        /// and ReferLicence copies below write into the new AuthUserSetting it produces.
        /// </summary>
        public static v69.Device.UserAuth.CUserInfo ConvertItem(v65.Device.UserAuth.CUserInfo source, v69.Device.UserAuth.CUserInfo dest, AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            if (source == null) { return null; }
            if (dest == null) { dest = new v69.Device.UserAuth.CUserInfo(); }
                // Passing a null local makes ConvertAuthUserSetting build a new setting object, so
                // even a reused dest gets a fresh AuthUserSetting instead of keeping its old one.
                DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);

                // When the source has no UserAuthData, none of it is copied and dest.UserAuthData
                // is left as it was.
                if (source.UserAuthData != null)
                {
                        // Only the exact, case-sensitive method "CardAuth" is copied. For any
                        // other value, null included, neither the fields below nor CardAuthData
                        // are written, so a reused entry keeps its earlier card values.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            //2011/11/07 UReq-070430 Add start -------------------------------------------
                            //認証デバイスが「なし」の場合は保持しない
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            //2011/11/07 UReq-070430 Add end   -------------------------------------------
                            //UnityToUnity-04-001
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }

                if (source.AuthCounter != null)
                {
                    // Everything in this block runs only when the source has counters, including
                    // the ReferLevel copy and the ReferGroup list. Without counters,
                    // dest.AuthCounter is left as it was, and this method copies no ReferLevel
                    // values and adds no ReferGroup entries.
                    dest.AuthCounter = new v69.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        // The five counter lists are rebuilt as new collections of new items in
                        // source order; the loops run from 0 to Count - 1, so an empty source list
                        // leaves an empty collection.
                        int ii = 0;
                        dest.AuthCounter.TotalCounterList = new v69.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (ii = 0; ii <= source.AuthCounter.TotalCounterList.Count - 1; ii++)
                        {
                            //2011/12/07 UReq-780 Chg Start -------------------------------------------
                            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[ii], ref refNull2));
                            //2011/12/07 UReq-780 Chg End   -------------------------------------------
                        }

                        dest.AuthCounter.CopyCounterList = new v69.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (ii = 0; ii <= source.AuthCounter.CopyCounterList.Count - 1; ii++)
                        {
                            //2011/12/07 UReq-780 Chg Start -------------------------------------------
                            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[ii], ref refNull3));
                            //2011/12/07 UReq-780 Chg End   -------------------------------------------
                        }

                        dest.AuthCounter.PrintCounterList = new v69.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (ii = 0; ii <= source.AuthCounter.PrintCounterList.Count - 1; ii++)
                        {
                            //2011/12/07 UReq-780 Chg Start -------------------------------------------
                            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[ii], ref refNull4));
                            //2011/12/07 UReq-780 Chg End   -------------------------------------------
                        }

                        dest.AuthCounter.ScanFaxCounterList = new v69.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (ii = 0; ii <= source.AuthCounter.ScanFaxCounterList.Count - 1; ii++)
                        {
                            //2011/12/07 UReq-780 Chg Start -------------------------------------------
                            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[ii], ref refNull5));
                            //2011/12/07 UReq-780 Chg End   -------------------------------------------
                        }

                        // Size counters copy SizeCode and Count through ConvertSizeCounter, while
                        // the lists above copy CounterType and Count.
                        dest.AuthCounter.TotalSizeCounterList = new v69.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (ii = 0; ii <= source.AuthCounter.TotalSizeCounterList.Count - 1; ii++)
                        {
                            //2011/12/07 UReq-780 Chg Start -------------------------------------------
                            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[ii], ref refNull6));
                            //2011/12/07 UReq-780 Chg End   -------------------------------------------
                        }

                    //UnityToUnity-03-002
                    // eve-CR047 Add start -------------------------------------------
                    //ReferLevel制限
                        //保護オブジェクトの操作権限拡張の有効／無効state
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        //保護オブジェクトの操作権限上限状態state
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                    // eve-CR047 Add end   -------------------------------------------
                    // eve-391 Add Start --------------------------------------

                    //ReferGroup制限
                        v69.Device.UserAuth.Parameter.CUserReferLicenceGroup referLicencegroup = default(v69.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                        // Appends twenty group entries with ReferGroupNo "1" through "20" to the
                        // ReferGroupList of the AuthUserSetting created earlier in this call. Only
                        // the group number is set on each entry, and nothing is read from the
                        // source's groups.
                        for (int i = 1; i <= 20; i++)
                        {
                            referLicencegroup = new v69.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            // The number is written as plain decimal text with no padding, for
                            // example "7".
                            referLicencegroup.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(referLicencegroup);
                        }
                    // eve-391 Add end   --------------------------------------
                }

                // Mapped by name through CCommon.GetEditFlag; for a slot reused by MoveCollection,
                // this replaces its Modified or Registered flag with the source entry's flag.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                // 2013/02/04 FullHD_caradt-88 Add Start --------------------------------------
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
                // 2013/02/04 FullHD_caradt-88 Add End   --------------------------------------
            return dest;
        }

        /// <summary>
        /// Copies a V65 user setting into dest and returns it, creating dest when null and writing
        /// the new object back through the ref parameter. Nested limit objects of dest are kept and
        /// only their listed fields are assigned, so any field of theirs not named here keeps its
        /// prior or initial value.
        /// </summary>
        public static v69.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(v65.Device.UserAuth.Parameter.CAuthUserSetting source, ref v69.Device.UserAuth.Parameter.CAuthUserSetting dest, AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            if (dest == null) { dest = new v69.Device.UserAuth.Parameter.CAuthUserSetting(); }
                dest.AuthNo = source.AuthNo;
                dest.UserType = source.UserType;
                dest.Address = source.Address;
                dest.UserName = source.UserName;
                dest.OverWritePassword = source.OverWritePassword; // 2012/07/05 Memory Leak Add
                dest.Password = source.Password;
                dest.TargetTrackType = source.TargetTrackType;
                dest.TrackID = source.TrackID;
                dest.TrackName = source.TrackName;
                dest.IconID = source.IconID;
                dest.AccountStop = source.AccountStop;

                    // TotalPrint, BwPrint and ColorPrint are written field by field, so each Limit
                    // and IsLimitOn pair is copied as it stands, without one being checked against
                    // the other.
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                    dest.ColorSend.IsSend = source.ColorSend.IsSend;

                    // Only the function limit members named here are copied; any other member of
                    // dest.FunctionLimit keeps the value it already had.
                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    //2011/11/30 UReq-070432 Add start -------------------------------------------
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    //2011/11/30 UReq-070432 Add end   -------------------------------------------
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy; //Unity-CR091 Add End
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    //2011/10/14 Unit-CR100 Add Start --------------------------------------------
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput; // 2012/02/14 Unit-CR231 Add
                    //2011/10/14 Unit-CR100 Add End   --------------------------------------------
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    //2012/04/25 GUD-184 Add end --------------------------------------------------

                    // UnityToUnity-01-001 Add Start --------------------------------------------
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    // UnityToUnity-01-001 Add End   --------------------------------------------
                    //2013/10/18 FullHD-CR065 Add Start --------------------------------------------
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                    //2013/10/18 FullHD-CR065 Add End --------------------------------------------
                    if (!IsMonochrome)
                    {
                        //2012/09/18 FL-753-83 Add Start ----------------------------------------------
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    } //2012/09/18 FL-753-83 Add End   ----------------------------------------------
                    else //2012/09/18 FL-753-83 Add End   ----------------------------------------------
                    {
                        //2012/09/18 FL-753-83 Add Start ----------------------------------------------
                        //白黒仕向けの場合はBlackOnlyをAllで補正する
                        //2013/10/18 FullHD-CR065 Add Start --------------------------------------------
                        //黒単色以外はそのままRGBを設定する.
                        if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {
                            // Example: with IsMonochrome true, an EnableCopy2 of "BlackOnly"
                            // becomes "All". Any other string, null included, falls to the else
                            // branch and is copied unchanged, because the comparison is ordinal
                            // and case-sensitive.
                            dest.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            //2013/10/18 FullHD-CR065 Add End --------------------------------------------
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }
                        // The same rule is applied on its own to EnablePrint2 and, below, to
                        // EnablePrintSend2, so each of the three values can be rewritten
                        // independently.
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
                            //2013/10/18 FullHD-CR065 Add End --------------------------------------------
                            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        }
                        //2013/10/18 FullHD-CR065 Add End --------------------------------------------
                    }

                    // Scan and fax-send values are copied in both modes; only the copy, print and
                    // print-send values are subject to the monochrome rule.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
                    //2012/09/18 FL-753-83 Add End ------------------------------------------------
                    //UnityToUnity-04-002

                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    // The four box-number fields are copied independently, with no check that the
                    // flag pair or the value pair agree.
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        /// <summary>
        /// Copies CounterType and Count into dest, creating it when null; every caller in this file
        /// passes a null local, so each call returns a new counter.
        /// </summary>
        public static v69.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(v65.Device.UserAuth.Parameter.CTypeCounter source, ref v69.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null) { dest = new v69.Device.UserAuth.Parameter.CTypeCounter(); }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Same pattern for size counters, copying SizeCode and Count.
        /// </summary>
        public static v69.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(v65.Device.UserAuth.Parameter.CSizeCounter source, ref v69.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null) { dest = new v69.Device.UserAuth.Parameter.CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }
    }
}
