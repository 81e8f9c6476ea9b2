// Written from the V79toV62 copy of this class in DataConvertV79 (020), read as V7.19.
#region Imports


#endregion

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV62.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
    using V62 = DRADEVIO.bt.psa.v4.DataObjectV62;
    using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;

    /// <summary>
    /// Converts user-authentication records from the V719 data objects to the V62 ones, whether
    /// building new V62 items or overwriting items already in a V62 list.
    /// </summary>
    public class CUser
    {

        /// <summary>
        /// コレクションアイテム作成変換
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <param name="oAppOption">AppOptionクラス</param>
        /// <returns>CUserInfoCollection</returns>
        /// <remarks></remarks>
        public static V62.Device.UserAuth.CUserInfoCollection CreateCollection(V719.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            V62.Device.UserAuth.CUserInfoCollection ret = new V62.Device.UserAuth.CUserInfoCollection();
            foreach (V719.Device.UserAuth.CUserInfo item in sourceList)
            {
                ret.Add(ConvertItem(item, null, oAppOption));
            }
            return ret;
        }


        /// <summary>
        /// Move collection
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <param name="oAppOption"></param>
        /// <returns>正常転記件数</returns>
        /// <remarks></remarks>
        public static int MoveCollection(V719.Device.UserAuth.CUserInfoCollection sourceList, ref V62.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // intEditItems collects the indexes of the destList slots that may be overwritten, and
            // Array.Resize grows it by one element for each hit, starting from null. intEditCount
            // is its length. intItemCount counts the source items written into those slots and is
            // the value returned.
            int[] intEditItems = null;
            int intEditCount = 0;
            int intItemCount = 0;
                // Nothing is moved when intStartIndex is past the last index; 0 is returned.
                if (intStartIndex <= destList.Count - 1)
                {
                    // Scans from intStartIndex to the end of destList. For example, slot flags
                    // [Registered, Modified, Deleted, Appended] with intStartIndex 1 give
                    // intEditItems = {1, 2} and intEditCount = 2.
                    for (int i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        // Only Modified and Deleted slots become targets. Slots with any other
                        // flag are left untouched.
                        switch (destList[i].EditFlag)
                        {
                            case CEnumDefine.EEditFlag.Modified:
                            case CEnumDefine.EEditFlag.Deleted:
                                System.Array.Resize(ref intEditItems, intEditCount + 1);
                                intEditItems[intEditCount] = i;
                                intEditCount += 1;
                            break;
                        }
                    }
                    // With no target slot, sourceList is not read at all and 0 is returned.
                    if (intEditCount > 0)
                    {
                        // Qualifying source items are paired with target slots in order: the first
                        // goes to intEditItems[0], the second to intEditItems[1], and so on.
                        foreach (V719.Device.UserAuth.CUserInfo item in sourceList)
                        {
                            // Only Appended, Registered and Modified source items are carried. An
                            // item with any other flag is skipped without using up a slot.
                            switch (item.EditFlag)
                            {
                                case V719.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case V719.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case V719.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // This break leaves only the switch, so the loop keeps walking
                                    // the remaining source items but writes nothing more. Extra
                                    // items are dropped, not appended. For example, three
                                    // qualifying items and two slots fill indexes 1 and 2 and
                                    // return 2.
                                    if (intItemCount >= intEditCount) break;
                                    // Passing the existing slot object makes ConvertItem update it
                                    // in place. Its EditFlag is then replaced by the mapped source
                                    // flag, so a slot that was Deleted can come out as Appended.
                                    ConvertItem(item, destList[intEditItems[intItemCount]], oAppOption);
                                    intItemCount += 1;
                                break;
                            }
                        }
                    }
                }
            // At most intEditCount, and 0 when intStartIndex is past the end of destList or no
            // slot qualified.
            return intItemCount;
        }


        /// <summary>
        /// ユーザー情報変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <param name="oAppOption">AppOptionクラス</param>
        /// <returns>変換後オブジェクト</returns>
        /// <remarks></remarks>
        public static V62.Device.UserAuth.CUserInfo ConvertItem(V719.Device.UserAuth.CUserInfo source, V62.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {
            // A null source yields null and leaves dest untouched. CreateCollection would add that
            // null to its result as it is.
            if (source == null)
            {
                return null;
            }

            // CreateCollection passes null here and gets a new object. MoveCollection passes an
            // existing list item, which is then updated.
            if (dest == null)
            {
                dest = new V62.Device.UserAuth.CUserInfo();
            }

                // Passing a null ref makes ConvertAuthUserSetting build a new CAuthUserSetting.
                // dest.AuthUserSetting is therefore replaced rather than updated, even when dest
                // is an existing item. source.AuthUserSetting is read without a null check.
                DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

                // dest.UserAuthData keeps whatever it already held unless the source method is
                // card authentication.
                if (source.UserAuthData != null)
                {
                        // An ordinal, case-sensitive string match. Any other method copies none of
                        // these fields.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // This has to come after the assignment at 115. Placed earlier, it
                            // would be lost when AuthUserSetting is replaced.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData; //GPの処理
                        }
                }

                // Everything down to the refer-group loop runs only when AuthCounter is present.
                // With AuthCounter null, the refer level and the refer groups are not set either.
                if (source.AuthCounter != null)
                {
                    // A new counter object is created each time, so any counters the existing dest
                    // held are discarded rather than merged.
                    dest.AuthCounter = new V62.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        int intLoop = 0;

                        // Each list is rebuilt as a new collection in source order. Because each
                        // refNull variable is null, every element is converted into a new V62
                        // object. A null source list would throw at Count.
                        dest.AuthCounter.TotalCounterList = new V62.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intLoop = 0; intLoop <= source.AuthCounter.TotalCounterList.Count - 1; intLoop++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intLoop], ref refNull2));
                        }

                        dest.AuthCounter.CopyCounterList = new V62.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intLoop = 0; intLoop <= source.AuthCounter.CopyCounterList.Count - 1; intLoop++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intLoop], ref refNull3));
                        }

                        dest.AuthCounter.PrintCounterList = new V62.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intLoop = 0; intLoop <= source.AuthCounter.PrintCounterList.Count - 1; intLoop++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intLoop], ref refNull4));
                        }

                        dest.AuthCounter.ScanFaxCounterList = new V62.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intLoop = 0; intLoop <= source.AuthCounter.ScanFaxCounterList.Count - 1; intLoop++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intLoop], ref refNull5));
                        }

                        // Size counters go through ConvertSizeCounter, which carries SizeCode
                        // where the type counters carry CounterType.
                        dest.AuthCounter.TotalSizeCounterList = new V62.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (intLoop = 0; intLoop <= source.AuthCounter.TotalSizeCounterList.Count - 1; intLoop++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intLoop], ref refNull6));
                        }

                        // Written onto the AuthUserSetting built at 115, which is why this follows
                        // that assignment.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                        V62.Device.UserAuth.Parameter.CUserReferLicenceGroup setting = default(V62.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                        // Adds twenty groups whose ReferGroupNo runs from "1" to "20". Only the
                        // number is set on each, and no group settings are read from the source.
                        for (int i = 1; i <= 20; i++)
                        {
                            setting = new V62.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            setting.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(setting);
                        }

                }

                // The edit flag is mapped after all data is copied. In MoveCollection this mapped
                // value is what replaces the slot's Modified or Deleted flag.
                dest.EditFlag = UnityToUnity.V719toV62.Common.CCommon.GetEditFlag(source.EditFlag);

                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }


        /// <summary>
        /// ユーザー情報の参照制限及び部分的な情報
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <param name="oAppOption">AppOptionクラス</param>
        /// <returns>変換後オブジェクト</returns>
        /// <remarks></remarks>
        public static V62.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(V719.Device.UserAuth.Parameter.CAuthUserSetting source, ref V62.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {
            // Because dest is by ref, a new object created here is also written back to the
            // caller's variable. A non-null dest has its fields overwritten in place.
            if (dest == null)
            {
                dest = new V62.Device.UserAuth.Parameter.CAuthUserSetting();
            }

                // Scalar fields are copied as they are, the password included, with no conversion.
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

                    // The nested limit objects (TotalPrint, BwPrint, ColorPrint and the rest) are
                    // not created here. Values are written into the instances dest already holds,
                    // and every source sub-object is read without a null check.
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                // Only the IsSend setting of ColorSend is carried.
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

                    /// <remarks>V52追加パラメータ</remarks>

                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;

                    // The copy, print and print-send limits pass through a shared helper that also
                    // takes oAppOption, so the result can depend on the application options. The
                    // scan and fax-send limits below are copied unchanged.
                    dest.FunctionLimit.EnableCopy2 = UnityToUnity.V719toV62.Common.CCommon.ConvertFunctionLimitV719toV62forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                    dest.FunctionLimit.EnablePrint2 = UnityToUnity.V719toV62.Common.CCommon.ConvertFunctionLimitV719toV62forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                    dest.FunctionLimit.EnablePrintSend2 = UnityToUnity.V719toV62.Common.CCommon.ConvertFunctionLimitV719toV62forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                //---add start 2010.11.18 v3.5対応
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    // Both the Limit/IsLimitOn pair and the LimitOn/LimitValue pair are copied, so
                    // either one can be read from the result.
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    /// <remarks>V52追加パラメータ</remarks>
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
                //---add end

            return dest;
        }

        /// <summary>
        /// カンウンタ情報
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換後オブジェクト</returns>
        /// <remarks></remarks>
        public static V62.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V719.Device.UserAuth.Parameter.CTypeCounter source, ref V62.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // The same pattern as ConvertAuthUserSetting: a null ref gets a new object that is
            // also handed back to the caller. ConvertItem always passes null here, so each call
            // yields a new counter.
            if (dest == null)
            {
                dest = new V62.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }


        /// <summary>
        /// カンウンタ情報
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換後オブジェクト</returns>
        /// <remarks></remarks>
        public static V62.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V719.Device.UserAuth.Parameter.CSizeCounter source, ref V62.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // A null source is not checked and throws when its members are read.
            if (dest == null)
            {
                dest = new V62.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }

    }


}
