
/*
 * Converts user records from the V613 user-auth data objects into V79 objects, either building a
 * new collection or overwriting selected entries of an existing V79 collection. Both collection
 * methods go through ConvertItem. ConvertItem builds a fresh auth-user setting with
 * ConvertAuthUserSetting, copies card data for card-authenticated users, rebuilds the counter
 * lists with ConvertTypeCounter and ConvertSizeCounter, adds refer-group entries, and maps the
 * edit flag through CCommon. IsMonochrome affects only three function limits inside
 * ConvertAuthUserSetting.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V613toV79.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter;


    /// <summary>
    /// CUserクラスの変換を担うクラス
    /// </summary>
    /// <remarks></remarks>
    public class CUser
    {
        /// <summary>
        /// CUserInfoCollectionを変換する
        /// </summary>
        /// <param name="sourceList">変換元のCollection</param>
        /// <param name="oAppOption">AppOption</param>
        /// <returns>Ver7.4のCUserInfoCollection</returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.UserAuth.CUserInfoCollection CreateCollection(CUserInfoCollection sourceList, CAppOption oAppOption, bool IsMonochrome)
        {

            DataObjectV79.Device.UserAuth.CUserInfoCollection oDestList = new DataObjectV79.Device.UserAuth.CUserInfoCollection();

            // Adds one entry per source item in order, and a null entry for a null source item,
            // since ConvertItem returns null for it. An empty source gives an empty collection.
            foreach (CUserInfo oSource in sourceList)
            {
                oDestList.Add(ConvertItem(oSource, null, oAppOption, IsMonochrome));
            }

            return oDestList;

        }

        /// <summary>
        /// CUserInfoCollectionの各要素を移し変える
        /// </summary>
        /// <param name="sourceList">移し変え元のCollection</param>
        /// <param name="destList">移し変え先のCollection</param>
        /// <returns>編集した項目の数</returns>
        /// <remarks></remarks>
        public static int MoveCollection(CUserInfoCollection sourceList, ref DataObjectV79.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption, bool IsMonochrome)
        {

            // Holds the destination indices that may be overwritten and grows one slot per match.
            // intCount is its length, and intResultCount is the number of entries already written.
            int[] intIndex = null;
            int intCount = 0;
            int intResultCount = 0;
            int i = default(int);

                // A start index past the last destination entry skips all work and returns 0.
                if (intStartIndex <= destList.Count - 1)
                {
                    // Unlike CTrack.MoveCollection, the eligible destination flags here are
                    // Modified and Registered, and the source flags below are compared as V613
                    // members directly, not through casts.
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        switch (destList[i].EditFlag)
                        {
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                                // Array.Resize on a null array allocates a new one, so the first
                                // match creates the index array with a single slot.
                                System.Array.Resize(ref intIndex, intCount + 1);
                                intIndex[intCount] = i;
                                intCount += 1;
                                break;
                            default:
                            break;
                        }
                    }

                    if (intCount > 0)
                    {
                        // Sources and destinations are paired by position. The n-th source flagged
                        // none, delete or add is converted into the n-th edited or re-got entry
                        // collected above. Such sources beyond the collected indices are not
                        // converted.
                        foreach (CUserInfo oSource in sourceList)
                        {
                            // Example: with slots at destination indices 3 and 5, sources flagged
                            // Appended, Modified, Deleted and Registered convert the first into
                            // index 3 and the third into index 5. The loop then stops at the
                            // fourth and returns 2.
                            if (intResultCount >= intCount)
                            {
                                break;
                            }
                            switch (oSource.EditFlag)
                            {
                                // Only these three source flags are converted. Sources with any
                                // other flag are skipped without using up a slot.
                                case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended:
                                    //編集／再取得のフラグが立っている項目について処理を行う
                                    ConvertItem(oSource, destList[intIndex[intResultCount]], oAppOption, IsMonochrome);
                                    intResultCount += 1;
                                    break;
                                default:
                                break;
                            }
                        }
                    }
                }

            // This count is never more than the number of eligible destination entries.
            return intResultCount;

        }

        /// <summary>
        /// CUserInfoを変換する
        /// </summary>
        /// <param name="source">変換元のCUserInfo</param>
        /// <param name="dest">変換したCUserInfo</param>
        /// <returns>Ver7.4のCUserInfo</returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.UserAuth.CUserInfo ConvertItem(CUserInfo source, DataObjectV79.Device.UserAuth.CUserInfo dest, CAppOption oAppOption, bool IsMonochrome)
        {

            // A null source returns null and leaves any passed dest untouched. Otherwise dest is
            // filled in place, or created when null.
            if (source == null) { return null; }

            if (dest == null)
            {
                dest = new DataObjectV79.Device.UserAuth.CUserInfo();
            }

                // A null reference makes ConvertAuthUserSetting create a new setting, so
                // dest.AuthUserSetting is always replaced, discarding any setting a reused dest
                // held.
                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);

                if (source.UserAuthData != null)
                {
                        // Card data is copied only when the method equals CardAuth exactly, using
                        // C#'s ordinal, case-sensitive string comparison. For any other method,
                        // dest.UserAuthData keeps its existing values and the new setting keeps
                        // its default CardAuthData.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            // dest.UserAuthData is written into, not created, so a newly created
                            // V79 CUserInfo must already provide that object.
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // Card auth data is read from the source setting, not from
                            // UserAuthData, and written into the setting assigned above, so this
                            // step must run after that assignment.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }

                // Without a source counter, dest keeps its existing AuthCounter, which for a
                // reused entry is the old one.
                if (source.AuthCounter != null)
                {
                    dest.AuthCounter = new DataObjectV79.Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        int i = 0;

                        // Each of the five lists is replaced by a new collection and refilled in
                        // source order. The source lists are read without null checks, so a
                        // present source counter must carry all of them.
                        dest.AuthCounter.TotalCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }

                        dest.AuthCounter.CopyCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }

                        dest.AuthCounter.PrintCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }

                        dest.AuthCounter.ScanFaxCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }

                        dest.AuthCounter.TotalSizeCounterList = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }


                    //2014.01.22 オプションアプリケーションの権限レベル追加
                        // Refer level and the group list below are set only when source has an
                        // AuthCounter. Otherwise they keep the defaults of the setting created at
                        // the start of this method.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                    //2014.04.09 オプションアプリケーションの所属グループ追加
                        DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup _ReferLic = default(DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                        // Appends twenty group entries, numbered 1 to 20 as strings, to the group
                        // list of the setting created at the start of this method. Each entry
                        // carries only its number; for example, the first has ReferGroupNo "1" and
                        // the last "20".
                        for (i = 1; i <= 20; i++)
                        {
                            _ReferLic = new DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            _ReferLic.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(_ReferLic);
                        }
                }

                // Maps the flag by member name, and a value matching no case becomes the zero
                // value of the V79 enum.
                dest.EditFlag = UnityToUnity.V613toV79.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// CAuthUserSettingを変換する
        /// </summary>
        /// <param name="source">変換元のCAuthUserSetting</param>
        /// <param name="dest">変換したCAuthUserSetting</param>
        /// <returns>Ver7.4のCAuthUserSetting</returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(CAuthUserSetting source, ref DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption, bool IsMonochrome)
        {

            // A null dest reference is replaced by a new setting, which the caller's variable then
            // holds. source is read without a null check.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting();
            }

                // Identity, password and track fields are copied as they are, and the password
                // value is copied whatever OverWritePassword holds.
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

                    // The nested limit objects are filled in place and none is replaced, so a new
                    // setting must already hold each of them.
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

                    // On a monochrome device, BlackOnly in the copy, print and print-send limits
                    // becomes All, and other values pass through unchanged. Example: with
                    // IsMonochrome true and an EnablePrint2 of BlackOnly, the result is All. With
                    // IsMonochrome false, every value is copied as is.
                    if (IsMonochrome == false)
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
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
                    // Scan and fax-send limits are copied unchanged whatever IsMonochrome is.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;


                    // Both the IsLimitOn/LimitOn pair and the Limit/LimitValue pair are copied, so
                    // the destination keeps whatever combination the source held.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


            return dest;
        }

        /// <summary>
        /// CTypeCounterを変換する
        /// </summary>
        /// <param name="source">変換元のCTypeCounter</param>
        /// <param name="dest">変換したCTypeCounter</param>
        /// <returns>Ver7.4のCTypeCounter</returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(CTypeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Creates the counter when the reference is null, then copies the type and count.
            // source is read without a null check.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounter();
            }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// CSizeCounterを変換する
        /// </summary>
        /// <param name="source">変換元のCSizeCounter</param>
        /// <param name="dest">変換したCSizeCounter</param>
        /// <returns>Ver7.4のCSizeCounter</returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(CSizeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Follows the same pattern as ConvertTypeCounter, copying the size code and count into
            // a new counter when the reference is null.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounter();
            }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }

    }
}
