
/*
 * Converts V63 user records into V79 user records, alongside the track converter, and also passes
 * a CAppOption through every conversion call. CreateCollection builds a new list from every source
 * item. MoveCollection overwrites existing destination entries flagged Modified or Appended with
 * converted source items. ConvertItem builds the auth settings through ConvertAuthUserSetting and
 * copies card data only for card authentication. It then rebuilds the counter lists with
 * ConvertTypeCounter and ConvertSizeCounter and fills the refer-licence settings. The class holds
 * no state between calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V63toV79.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using CUserInfoV63 = DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth;
    using CTypeCounterV63 = DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter;
    using CommonV63 = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common;
    using CUserInfoV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using CTypeCounterV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
    using CommonV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

    public class CUser
    {

        /// <summary>
        /// The result keeps source order and count; a null source item becomes a null entry, since
        /// ConvertItem returns null for it.
        /// </summary>
        public static CUserInfoV79.CUserInfoCollection CreateCollection(CUserInfoV63.CUserInfoCollection sourceList, CAppOption oAppOption, bool IsMonochrome)
        {

            CUserInfoV79.CUserInfoCollection destArray = new CUserInfoV79.CUserInfoCollection();
            foreach (CUserInfoV63.CUserInfo item in sourceList)
            {
                destArray.Add(ConvertItem(item, null, oAppOption, IsMonochrome));
            }

            return destArray;

        }

        /// <summary>
        /// The chosen slots differ from CTrack.MoveCollection. Here destination entries flagged
        /// Modified or Appended are overwritten, taking source items flagged Modified, Appended or
        /// Deleted.
        /// </summary>
        public static int MoveCollection(CUserInfoV63.CUserInfoCollection sourceList, ref CUserInfoV79.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption, bool IsMonochrome)
        {

            // intappendIndex starts null and grows by one element per matching slot through
            // Array.Resize; j counts the slots.
            int[] intappendIndex = null;
            int j = 0;
            int intCount = 0;

            // A start index past the end of destList skips all work and returns 0.
            if (intStartIndex <= destList.Count - 1)
            {

                // Collects, in ascending order, the positions from intStartIndex onward whose flag
                // is Modified or Appended.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case CommonV79.CEnumDefine.EEditFlag.Modified:
                        case CommonV79.CEnumDefine.EEditFlag.Appended:
                            System.Array.Resize(ref intappendIndex, j + 1);
                            intappendIndex[j] = i;
                            j += 1;
                        break;
                    }
                }

                if (j > 0)
                {

                    foreach (CUserInfoV63.CUserInfo item in sourceList)
                    {
                        // Once every slot has been filled, the remaining source items are not
                        // examined.
                        if (intCount >= j)
                        {
                            break;
                        }
                        // Source items with any other flag are skipped and use no slot. Example:
                        // destination flags [Appended, Deleted, Modified] give slots [0, 2].
                        // Source flags [Deleted, Modified, Appended] put the Deleted item into
                        // slot 0 and the Modified item into slot 2. The loop then stops before the
                        // Appended item and returns 2.
                        switch (item.EditFlag)
                        {
                            case CommonV63.CEnumDefine.EEditFlag.Modified:
                            case CommonV63.CEnumDefine.EEditFlag.Appended:
                            case CommonV63.CEnumDefine.EEditFlag.Deleted:
                                // The destination entry is updated in place, so the returned
                                // object is not needed.
                                ConvertItem(item, destList[intappendIndex[intCount]], oAppOption, IsMonochrome);
                                intCount += 1;
                            break;
                        }
                    }

                }

            }

            // The result is the number of destination entries overwritten.
            return intCount;

        }

        public static CUserInfoV79.CUserInfo ConvertItem(CUserInfoV63.CUserInfo source, CUserInfoV79.CUserInfo dest, CAppOption oAppOption, bool IsMonochrome)
        {

            // A null source yields null without touching dest.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new CUserInfoV79.CUserInfo();
            }


                // A null local forces a new AuthUserSetting, replacing the one on a reused dest
                // rather than updating it.
                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);

                if (source.UserAuthData != null)
                {

                        // Only the "CardAuth" method is carried over. For any other method, or
                        // when UserAuthData is null, dest.UserAuthData keeps its existing values.
                        if ((source.UserAuthData.DeviceAuthMethod == "CardAuth"))
                        {
                            // dest.UserAuthData is not allocated here, so it must already exist on
                            // dest.
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // This writes into the AuthUserSetting created at the start of this
                            // method. It must stay after that call, or the new setting would
                            // replace the card data.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }

                }

                if (source.AuthCounter != null)
                {

                    // A new counter object means no counter entries from a reused dest remain.
                    dest.AuthCounter = new CUserInfoV79.Parameter.CAuthCounter();

                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        // The same index variable is reset by each of the five loops below.
                        int intCount = 0;

                        // Each type-counter list is rebuilt in source order with one converted
                        // entry per source entry.
                        dest.AuthCounter.TotalCounterList = new CTypeCounterV79.CTypeCounterCollection();
                        for (intCount = 0; intCount <= source.AuthCounter.TotalCounterList.Count - 1; intCount++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intCount], ref refNull2));
                        }

                        dest.AuthCounter.CopyCounterList = new CTypeCounterV79.CTypeCounterCollection();
                        for (intCount = 0; intCount <= source.AuthCounter.CopyCounterList.Count - 1; intCount++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intCount], ref refNull3));
                        }

                        dest.AuthCounter.PrintCounterList = new CTypeCounterV79.CTypeCounterCollection();
                        for (intCount = 0; intCount <= source.AuthCounter.PrintCounterList.Count - 1; intCount++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intCount], ref refNull4));
                        }

                        dest.AuthCounter.ScanFaxCounterList = new CTypeCounterV79.CTypeCounterCollection();
                        for (intCount = 0; intCount <= source.AuthCounter.ScanFaxCounterList.Count - 1; intCount++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intCount], ref refNull5));
                        }

                        // Size counters use ConvertSizeCounter, which copies SizeCode and Count.
                        dest.AuthCounter.TotalSizeCounterList = new CTypeCounterV79.CSizeCounterCollection();
                        for (intCount = 0; intCount <= source.AuthCounter.TotalSizeCounterList.Count - 1; intCount++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intCount], ref refNull6));
                        }


                    // 20150204 Add for AMS Start -->
                        // The refer-licence settings are filled only when the source has an
                        // AuthCounter, because this block sits inside that check.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                    //閲覧グループ設定用初期セット処理

                        CUserInfoV79.Parameter.CUserReferLicenceGroup oUserReferLicenceGroup = default(CUserInfoV79.Parameter.CUserReferLicenceGroup);
                        // Appends twenty groups whose ReferGroupNo values are the strings "1" to
                        // "20", with no other fields set. The list belongs to the AuthUserSetting
                        // created earlier in this call, so repeated conversions do not add to the
                        // same list.
                        for (int i = 1; i <= 20; i++)
                        {
                            oUserReferLicenceGroup = new CUserInfoV79.Parameter.CUserReferLicenceGroup();
                            oUserReferLicenceGroup.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(oUserReferLicenceGroup);
                        }

                    // 20150204 Add for AMS End -->

                }

                // The V63 flag is mapped to the V79 enum through GetEditFlag.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;

        }

        public static CUserInfoV79.Parameter.CAuthUserSetting ConvertAuthUserSetting(CUserInfoV63.Parameter.CAuthUserSetting source, ref CUserInfoV79.Parameter.CAuthUserSetting dest, CAppOption oAppOption, bool IsMonochrome)
        {

            // dest is by ref, so a newly allocated setting reaches the caller through both the
            // argument and the return value.
            if (dest == null)
            {
                dest = new CUserInfoV79.Parameter.CAuthUserSetting();
            }

                // Identity, password and track fields are copied straight across with no
                // translation.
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

                    // The nested limit objects are not created here. They must already exist on
                    // both source and dest, or NullReferenceException is thrown.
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
                    // 20150302 Add Start for USBダイレクト印刷
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    // 20150302 Add End for USBダイレクト印刷
                    // 20150302 Add Start for WebBrowser
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    // 20150302 Add End for WebBrowser
                    // 20150302 Add Start for CubicGate OEM機能
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                    // 20150302 Add End for CubicGate OEM機能

                    //AMS AFIでのデバイス出力制限制御対応 20151211 Start
                    if (!IsMonochrome)
                    {
                        // In colour mode the three output-limit strings are copied unchanged.
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        if ((source.FunctionLimit.EnableCopy2 == "BlackOnly"))
                        {
                            // In monochrome mode "BlackOnly" becomes "All", while any other value,
                            // including null, is copied unchanged. For example, "BlackOnly" for
                            // copy gives "All", and "All" for print stays "All".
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
                        if ((source.FunctionLimit.EnablePrintSend2 == "BlackOnly"))
                        {
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        }
                    }
                    //AMS AFIでのデバイス出力制限制御対応 20151211 End
                    // 20150302 Add Start for ER-10471
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    // 20150302 Add End for ER-10471
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;


                    // All four box-number fields are copied, unaffected by IsMonochrome.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


            return dest;

        }

        public static CTypeCounterV79.CTypeCounter ConvertTypeCounter(CTypeCounterV63.CTypeCounter source, ref CTypeCounterV79.CTypeCounter dest)
        {

            // ConvertItem always passes a null local, so each call creates a new counter; a
            // supplied dest would be overwritten in place.
            if (dest == null)
            {
                dest = new CTypeCounterV79.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;


            return dest;

        }

        public static CTypeCounterV79.CSizeCounter ConvertSizeCounter(CTypeCounterV63.CSizeCounter source, ref CTypeCounterV79.CSizeCounter dest)
        {

            // Follows the same allocate-or-reuse pattern as ConvertTypeCounter, copying SizeCode
            // and Count.
            if (dest == null)
            {
                dest = new CTypeCounterV79.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;


            return dest;

        }

    }
}
