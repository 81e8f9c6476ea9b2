// Written from the V79toV64 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV64.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
    using SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV64.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter;
    using DestCommon = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common;

    /// <summary>
    /// Static converters that copy user-authentication data from the source object model
    /// (SrcUserAuth, SrcParameter) into the destination model, field by field. ConvertItem handles
    /// one user and calls ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter for the
    /// nested parts. The collection methods call ConvertItem for each user.
    /// </summary>
    public class CUser
    {

        /// <summary>
        /// Builds a new destination collection with one converted entry per source user, in source
        /// order. Passing null as dest makes ConvertItem create each entry. An empty source gives
        /// an empty collection, and a null source entry adds null because ConvertItem returns null
        /// for it.
        /// </summary>
        public static CUserInfoCollection CreateCollection(SrcUserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            CUserInfoCollection destList = new CUserInfoCollection();
            foreach (SrcUserAuth.CUserInfo obj in sourceList)
            {
                destList.Add(ConvertItem(obj, null, oAppOption));
            }
            return destList;
        }

        /// <summary>
        /// Writes converted source users over existing destination entries instead of adding new
        /// ones, and returns how many were overwritten. Destination entries from intStartIndex on
        /// that are flagged Modified or Deleted are the reusable slots. Source users flagged
        /// Appended, Registered or Modified fill those slots in order. Example with intStartIndex
        /// 0: dest flags [Registered, Modified, Deleted] give slots 1 and 2. Source flags
        /// [Appended, Deleted, Modified, Modified] put the Appended user in 1 and the first
        /// Modified user in 2. The last Modified user finds no slot, so the result is 2.
        /// </summary>
        public static int MoveCollection(SrcUserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // arrEditFlag collects the destination indexes that may be overwritten. It starts null
            // and grows by one element per hit through Array.Resize, which allocates the array on
            // the first hit.
            int[] arrEditFlag = null;
            int intEditFlagCount = 0;
            int intResultCount = 0;

                // Nothing is written when intStartIndex is past the last index of destList.
                if (intStartIndex > destList.Count - 1) { return 0; }

                // Scans from intStartIndex to the end of destList. Entries with any other flag are
                // neither recorded nor overwritten.
                for (int intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
                {
                    switch (destList[intIndex].EditFlag)
                    {
                        case DestCommon.CEnumDefine.EEditFlag.Modified:
                        case DestCommon.CEnumDefine.EEditFlag.Deleted:
                            System.Array.Resize(ref arrEditFlag, intEditFlagCount + 1);
                            arrEditFlag[intEditFlagCount] = intIndex;
                            intEditFlagCount += 1;
                            break;
                        case DestCommon.CEnumDefine.EEditFlag.Appended:
                        case DestCommon.CEnumDefine.EEditFlag.Registered:
                            continue;
                        break;
                    }
                }

                // With no reusable slot, the source list is not read and 0 is returned.
                if (intEditFlagCount <= 0) { return 0; }
                foreach (SrcUserAuth.CUserInfo obj in sourceList)
                {
                    switch (obj.EditFlag)
                    {
                        case SrcCommon.CEnumDefine.EEditFlag.Appended:
                        case SrcCommon.CEnumDefine.EEditFlag.Registered:
                        case SrcCommon.CEnumDefine.EEditFlag.Modified:
                            // Once every recorded slot is filled, the remaining source users are
                            // passed over, so the result never exceeds the number of slots.
                            if (intResultCount >= intEditFlagCount) break;
                            // The return value of ConvertItem is not needed because the existing
                            // destination object is updated in place. Source users with flags
                            // matched by no case, such as NotRegistered or OnError, are skipped
                            // like Deleted ones.
                            ConvertItem(obj, destList[arrEditFlag[intResultCount]], oAppOption);
                            intResultCount += 1;
                            break;
                        case SrcCommon.CEnumDefine.EEditFlag.Deleted:
                            continue;
                        break;
                    }
                }

            return intResultCount;
        }

        /// <summary>
        /// Converts one user. It copies the auth setting, the card data of card-authenticated
        /// users, the counters and the refer settings, then the edit flag and the counter-clear
        /// flag. When dest is null a new object is created; otherwise the given object is filled in
        /// place and returned. A null source returns null and leaves dest untouched.
        /// </summary>
        public static CUserInfo ConvertItem(SrcUserAuth.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
        {
            if (source == null) { return null; }
            if (dest == null) { dest = new CUserInfo(); }

                // A null holder is passed by ref so that ConvertAuthUserSetting creates a new
                // setting object. Any AuthUserSetting already on dest is therefore replaced rather
                // than updated.
                DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

                //20110325 課題@667対応 --->
                //AuthData
                if (source.UserAuthData != null)
                {
                        // Card fields are copied only when the source method equals "CardAuth"
                        // exactly (ordinal, case-sensitive string comparison). For any other
                        // method, the destination's UserAuthData is left as it was.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // This must run after ConvertAuthUserSetting has assigned
                            // dest.AuthUserSetting, because that method does not copy CardAuthData
                            // itself.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }
                //<--- 20110325 課題@667対応

                //Auth Counter
                if (source.AuthCounter != null)
                {
                    // A new counter object replaces any counters dest already had, so a reused
                    // destination entry ends up with exactly the source's counters.
                    dest.AuthCounter = new CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        // i is shared by the four type-counter loops, the size-counter loop and
                        // the refer-group loop, and each loop resets it.
                        int i = 0;

                        //Total list
                        dest.AuthCounter.TotalCounterList = new CTypeCounterCollection();
                        // Each counter list is rebuilt entry by entry in source order, and an
                        // empty source list yields an empty destination list. Each null refNull
                        // holder makes ConvertTypeCounter allocate a fresh destination counter per
                        // entry.
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }

                        //Copy list
                        dest.AuthCounter.CopyCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }

                        //Print list
                        dest.AuthCounter.PrintCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }

                        //ScanFax list
                        dest.AuthCounter.ScanFaxCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }

                        //TotalSize list
                        dest.AuthCounter.TotalSizeCounterList = new CSizeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            // Size counters go through ConvertSizeCounter, which copies the size
                            // code and the count.
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }

                    //■ReferLevel系

                        //▼ReferLevel系
                            // The refer level is copied only when the source has an AuthCounter,
                            // because this block sits inside that check.
                            dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                            dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                        //▼ReferGroupNo(1～20)系
                            // Twenty default groups are appended, numbered "1" to "20" as strings,
                            // whatever groups the source had.
                            for (i = 1; i <= 20; i++)
                            {
                                // Each group object is new and only its number is set, so its
                                // other fields keep their constructor values. The groups are added
                                // to the list already on dest, so a destination that already holds
                                // groups gets twenty more.
                                CUserReferLicenceGroup obj = new CUserReferLicenceGroup();
                                obj.ReferGroupNo = i.ToString();
                                dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(obj);
                            }


                }

                // The edit flag and the counter-clear flag are set for every non-null source,
                // whether or not it had AuthCounter or UserAuthData. In MoveCollection this gives
                // an overwritten slot the flag of the source user written into it.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// Copies the source auth setting field by field into dest, creating dest when the caller
        /// passes a null reference. Because dest is by ref, the caller's variable then points to
        /// the new object, and the same object is returned. The nested parts (TotalPrint, BwPrint,
        /// ColorPrint, ColorSend, FunctionLimit, BoxNumberLimit) are written into sub-objects that
        /// dest already holds and are not recreated here.
        /// </summary>
        public static CAuthUserSetting ConvertAuthUserSetting(SrcParameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
        {
            CAuthUserSetting objUserSetting = default(CAuthUserSetting);

            if (dest == null) { dest = new CAuthUserSetting(); }
            // objUserSetting is only an alias of dest, so every write below changes dest.
            objUserSetting = dest;

                objUserSetting.AuthNo = source.AuthNo;
                objUserSetting.UserType = source.UserType;
                objUserSetting.Address = source.Address;
                objUserSetting.UserName = source.UserName;
                objUserSetting.OverWritePassword = source.OverWritePassword;
                // OverWritePassword and Password are copied as given, with no transformation.
                objUserSetting.Password = source.Password;
                objUserSetting.TargetTrackType = source.TargetTrackType;
                objUserSetting.TrackID = source.TrackID;
                objUserSetting.TrackName = source.TrackName;
                objUserSetting.IconID = source.IconID;
                objUserSetting.AccountStop = source.AccountStop;

                    objUserSetting.TotalPrint.Limit = source.TotalPrint.Limit;
                    objUserSetting.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                //BW Print Limit
                    objUserSetting.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    objUserSetting.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    objUserSetting.BwPrint.Limit = source.BwPrint.Limit;

                //Color Print Limit
                    objUserSetting.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    objUserSetting.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    objUserSetting.ColorPrint.Limit = source.ColorPrint.Limit;

                //Color Send Limit
                objUserSetting.ColorSend.IsSend = source.ColorSend.IsSend;

                    objUserSetting.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    objUserSetting.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    objUserSetting.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    objUserSetting.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    objUserSetting.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    objUserSetting.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    objUserSetting.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    objUserSetting.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    objUserSetting.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    objUserSetting.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    objUserSetting.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    objUserSetting.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    objUserSetting.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    objUserSetting.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                    // The three print-related Enable*2 values are mapped through CCommon using the
                    // app options. EnableScan2 and EnableFaxSend2 are copied unchanged.
                    objUserSetting.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitV719toV64forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                    objUserSetting.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitV719toV64forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                    objUserSetting.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitV719toV64forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
                    objUserSetting.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    objUserSetting.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                    objUserSetting.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    objUserSetting.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    objUserSetting.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    objUserSetting.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        /// <summary>
        /// Copies the counter type and count into dest, allocating dest when the caller's reference
        /// is null. Because the parameter is by ref, the caller sees the new object as well as
        /// receiving it as the result.
        /// </summary>
        public static CTypeCounter ConvertTypeCounter(SrcParameter.CTypeCounter source, ref CTypeCounter dest)
        {
            if (dest == null) { dest = new CTypeCounter(); }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// Follows the same pattern as ConvertTypeCounter, for counters keyed by size code.
        /// </summary>
        public static CSizeCounter ConvertSizeCounter(SrcParameter.CSizeCounter source, ref CSizeCounter dest)
        {
            if (dest == null) { dest = new CSizeCounter(); }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }

    }

}
