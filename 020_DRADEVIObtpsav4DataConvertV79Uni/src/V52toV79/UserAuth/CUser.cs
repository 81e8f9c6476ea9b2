

/*
 * Converts user records, with their authentication settings, card data and usage counters, from
 * the V52 object model to the V79 model. CreateCollection builds a new list element by element.
 * MoveCollection overwrites existing destination elements in place, pairing them by edit flag;
 * both call ConvertItem. ConvertItem replaces the auth setting with a fresh one from
 * ConvertAuthUserSetting and only then adds card data and reference-licence values onto it, so
 * that order matters. IsMonochrome changes only the copy, print and print-send restriction
 * strings.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V52toV79.UserAuth
{

    /// <summary>
    /// Every member is static, and no data is shared between calls.
    /// </summary>
    public class CUser
    {

        /// <summary>
        /// Returns a new list in source order. For a null source element ConvertItem returns null,
        /// and that null is passed to Add.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo source in sourceList)
            {
                destList.Add(ConvertItem(source, null, oAppOption, IsMonochrome));
            }
            return destList;
        }

        /// <summary>
        /// Fills existing destination elements at or after intStartIndex whose flag is Added or
        /// Deleted, using source elements whose flag is Registered, Modified or Deleted, paired in
        /// order, and returns how many were filled. For example, destination flags Deleted, Added,
        /// Added with start 1 give targets 1 and 2. Source flags Registered, Appended, Modified
        /// then fill index 1 from source 0 and index 2 from source 2, returning 2.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // Target indexes in ascending order. Array.Resize creates the array on the first hit
            // and grows it by one each time after that.
            int[] editIndexes = null;
            int editRows = 0;
            int moveRows = 0;

            // With intStartIndex past the last destination element, nothing is scanned and 0 is
            // returned.
            if (intStartIndex <= destList.Count - 1)
            {
                for (int index = intStartIndex; index <= destList.Count - 1; index++)
                {
                    switch (destList[index].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Added:
                        case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            System.Array.Resize(ref editIndexes, editRows + 1);
                            editIndexes[editRows] = index;
                            editRows += 1;
                        break;
                    }
                }

                if (editRows > 0)
                {
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo source in sourceList)
                    {
                        // Once every target has been filled, the remaining source elements are
                        // left unconverted.
                        if (moveRows >= editRows)
                        {
                            break;
                        }
                        // Source elements with any other flag, such as Appended or NotRegistered,
                        // are skipped and use no target slot.
                        switch (source.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // ConvertItem writes into the destination element passed to it, so
                                // its return value is not needed here.
                                ConvertItem(source, destList[editIndexes[moveRows]], oAppOption, IsMonochrome);
                                moveRows += 1;
                            break;
                        }
                    }
                }
            }
            return moveRows;

        }

        /// <summary>
        /// VO(5.2)からVO(7.4)へ変換する
        /// </summary>
        /// <param name="source">変換元VO(5.2)</param>
        /// <param name="dest">変換先VO(7.4)</param>
        /// <returns>変換結果のVO(7.4)</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // A null source yields null and leaves a passed dest untouched.
            if (source == null) { return null; }
            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo(); }
                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // A null local makes ConvertAuthUserSetting build a new setting, so a reused dest
                // loses its previous AuthUserSetting. The card data and reference-licence values
                // below are written onto this new object and would be lost if set before this
                // line.
                dest.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);

                if (source.UserAuthData != null)
                {
                        // Card data is copied only when the method is exactly the string CardAuth;
                        // for any other method, UserAuthData stays as the destination already
                        // holds it. dest.UserAuthData is written into, not created, so it must
                        // already exist.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }

                if (source.AuthCounter != null)
                {

                    // The counter is rebuilt only when the source has one. A reused dest with a
                    // null source counter keeps its old AuthCounter.
                    dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;
                        int index = 0;
                        dest.AuthCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each of the five source lists is read without a null check and copied
                        // element by element, in order, into a new list.
                        for (index = 0; index <= source.AuthCounter.TotalCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList[index], ref refNull2));
                        }
                        dest.AuthCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.AuthCounter.CopyCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList[index], ref refNull3));
                        }
                        dest.AuthCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.AuthCounter.PrintCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList[index], ref refNull4));
                        }
                        dest.AuthCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.AuthCounter.ScanFaxCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[index], ref refNull5));
                        }
                        dest.AuthCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (index = 0; index <= source.AuthCounter.TotalSizeCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[index], ref refNull6));
                        }

                        // These reference-licence values are set only inside the AuthCounter
                        // branch. A source without a counter leaves them as the newly built
                        // CAuthUserSetting holds them, and the ReferLicence chain must exist on
                        // both objects.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                        //ReferGroupListは20件固定で返すようにする
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup referUserLicenceGroup = default(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                        // Appends twenty new groups whose ReferGroupNo is the string 1, 2 and so
                        // on up to 20. Nothing from the source groups is copied, and entries
                        // already in the list stay ahead of the new ones.
                        for (int intIndex = 1; intIndex <= 20; intIndex++)
                        {
                            referUserLicenceGroup = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            referUserLicenceGroup.ReferGroupNo = intIndex.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(referUserLicenceGroup);
                        }

                }
                dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V52toV79.Common.CCommon.GetEditFlag(source.EditFlag);
                // EditFlag and IsExecuteCounterClear are set for every non-null source, with the
                // flag translated by name through GetEditFlag.
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// Copies scalar fields onto dest, creating it when null. TotalPrint, BwPrint, ColorPrint,
        /// ColorSend, FunctionLimit and BoxNumberLimit are written into without being created, so
        /// they must already exist on both objects, and source must not be null.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting(); }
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
                    // With a monochrome target, a BlackOnly restriction on copy, print or
                    // print-send is widened to All by case-sensitive string equality. Other
                    // values, including null, are copied as is; for example, EnableCopy2 BlackOnly
                    // gives All.
                    if (IsMonochrome == false)
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        if ((source.FunctionLimit.EnableCopy2 == "BlackOnly"))
                        {
                            dest.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }
                        if ((source.FunctionLimit.EnablePrint2 == "BlackOnly"))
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
                    // Scan and fax restrictions are copied unchanged whatever IsMonochrome is.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            // dest is also handed back through the ref parameter.
            return dest;

        }

        /// <summary>
        /// Copies CounterType and Count into dest, creating dest when null. The callers here pass a
        /// null local, so each call yields a new element.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter(); }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Follows the same scheme as ConvertTypeCounter for size counters, copying SizeCode and
        /// Count.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }

    }
}
