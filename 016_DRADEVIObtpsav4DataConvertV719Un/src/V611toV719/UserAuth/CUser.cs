// Written from the V611toV79 copy of this class in DataConvertV79 (020), read as V7.19.
/// <summary>
/// Module: DataConvert
///     V611toV719
///     UnityToUnity
///         UserAuth
///             CUser
/// </summary>
/// <remarks>
/// data convert between V611 and V74 class
/// </remarks>
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V611toV719.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using InterfaceDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
    using Parameter = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;

    public class CUser
    {
        /// <summary>
        /// Create Collection
        /// </summary>
        /// <param name="sourceList">Collection Type v611</param>
        /// <param name="oAppOption">oAppOption</param>
        /// <param name="IsMonochrome">IsMonochrome</param>
        /// <returns>Collection Type v74</returns>
        public static CUserInfoCollection CreateCollection(DataObjectV611.Device.UserAuth.CUserInfoCollection sourceList, InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // Builds a new list with one converted entry per source entry, in source order;
            // oAppOption and IsMonochrome are passed unchanged to every ConvertItem call, and null
            // source entries become null entries.
            CUserInfoCollection oCUserInfoCollection = new CUserInfoCollection();
            foreach (DataObjectV611.Device.UserAuth.CUserInfo sourcetmp in sourceList)
            {
                oCUserInfoCollection.Add(ConvertItem(sourcetmp, null, oAppOption, IsMonochrome));
            }
            return oCUserInfoCollection;
        }
        /// <summary>
        /// Move Collection
        /// </summary>
        /// <param name="sourceList">Collection Type V611</param>
        /// <param name="destList">Collection Type V74</param>
        /// <param name="intStartIndex">StartIndex</param>
        /// <param name="oAppOption">oAppOption</param>
        /// <param name="IsMonochrome">IsMonochrome</param>
        /// <returns>the number of copied array</returns>
        public static int MoveCollection(DataObjectV611.Device.UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // Indices into destList of the slots that can be overwritten, grown one element at a
            // time by Array.Resize starting from null.
            int[] arrChangeIndex = null;
            // Number of slots collected, equal to the array's length once it exists.
            int countChangeIndex = 0;
            // Count of source entries written, and the return value.
            int counter = 0;

                // A start past the last index returns 0 at once; with an empty destList, any start
                // of 0 or more does so.
                if ((intStartIndex > destList.Count - 1))
                {
                    return counter;
                }
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    DataObjectV719.Device.Common.CEnumDefine.EEditFlag ef = destList[i].EditFlag;
                    // Unlike CTrack.MoveCollection, slots flagged Modified or Deleted are eligible
                    // here and Appended slots are not. With start 0 and flags Registered, Deleted,
                    // Modified, Appended, the array becomes {1, 2}.
                    if (ef == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified  || ef == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted)
                    {
                        System.Array.Resize(ref arrChangeIndex, countChangeIndex + 1);
                        arrChangeIndex[countChangeIndex] = i;
                        countChangeIndex = countChangeIndex + 1;
                    }
                }
                // No eligible slot means the source is never read and 0 is returned.
                if (countChangeIndex > 0)
                {
                    foreach (DataObjectV611.Device.UserAuth.CUserInfo sourceCollIte in sourceList)
                    {
                        // Only Registered, Appended and Modified source entries are used; others
                        // match no case and use up no slot.
                        switch (sourceCollIte.EditFlag)
                        {
                            case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // This break leaves the switch, not the foreach, so once every
                                // slot is filled the remaining source entries are walked but not
                                // written.
                                if (counter >= countChangeIndex) break;
                                // Overwrites the slot in place, so its EditFlag becomes the
                                // source's mapped flag, and a slot that was Deleted can come back
                                // as Registered. Continuing the example with source flags
                                // Modified, OnError, Appended: entry 0 fills slot 1, entry 1 is
                                // skipped, entry 2 fills slot 2, and 2 is returned.
                                ConvertItem(sourceCollIte, destList[arrChangeIndex[counter]], oAppOption, IsMonochrome);
                                counter = counter + 1;
                            break;
                        }
                    }
                }
            // At most countChangeIndex, and never more than the number of qualifying source
            // entries.
            return counter;
        }
        /// <summary>
        /// Convert Item
        /// </summary>
        /// <param name="source">source V611</param>
        /// <param name="dest">destination V74</param>
        /// <param name="oAppOption">oAppOption</param>
        /// <param name="IsMonochrome">IsMonochrome</param>
        /// <returns>destination V74</returns>
        public static CUserInfo ConvertItem(DataObjectV611.Device.UserAuth.CUserInfo source, CUserInfo dest, InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // A null source returns null; nothing is allocated or changed.
            if (source == null)
            {
                return null;
            }
            // A supplied target is filled in place and the same reference is returned.
            if (dest == null)
            {
                dest = new CUserInfo();
            }

                // The null reference makes ConvertAuthUserSetting create a new setting, which
                // replaces dest.AuthUserSetting; the card data and refer settings below are then
                // written into that new object.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);
                // With no source UserAuthData, dest.UserAuthData is left untouched.
                if (source.UserAuthData != null)
                {
                        //V74 add DeviceAuthMethod.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            // These fields are copied only when the source method is exactly
                            // "CardAuth" (ordinal, case-sensitive); any other method leaves
                            // dest.UserAuthData as it was. dest.UserAuthData is written into, not
                            // created, so it must already exist.
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            //V74 add CardType.
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // ConvertAuthUserSetting does not copy CardAuthData, so a card user
                            // gets it only from here, and other users keep whatever the new
                            // setting starts with.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }
                if (source.AuthCounter != null)
                {
                    // A fresh counter replaces any counter already on a reused target.
                    dest.AuthCounter = new Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        // Shared index for the five list copies; each source list must be
                        // non-null, because its Count is read directly.
                        int counter = 0;
                        dest.AuthCounter.TotalCounterList = new Parameter.CTypeCounterCollection();
                        // Each counter list is rebuilt in source order from new objects, so a
                        // source list of three entries yields a new list of exactly three.
                        for (counter = 0; counter <= source.AuthCounter.TotalCounterList.Count - 1; counter++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[counter], ref refNull2));
                        }
                        dest.AuthCounter.CopyCounterList = new Parameter.CTypeCounterCollection();
                        for (counter = 0; counter <= source.AuthCounter.CopyCounterList.Count - 1; counter++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[counter], ref refNull3));
                        }
                        dest.AuthCounter.PrintCounterList = new Parameter.CTypeCounterCollection();
                        for (counter = 0; counter <= source.AuthCounter.PrintCounterList.Count - 1; counter++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[counter], ref refNull4));
                        }
                        dest.AuthCounter.ScanFaxCounterList = new Parameter.CTypeCounterCollection();
                        for (counter = 0; counter <= source.AuthCounter.ScanFaxCounterList.Count - 1; counter++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[counter], ref refNull5));
                        }
                        // Size counters are copied the same way, through ConvertSizeCounter.
                        dest.AuthCounter.TotalSizeCounterList = new Parameter.CSizeCounterCollection();
                        for (counter = 0; counter <= source.AuthCounter.TotalSizeCounterList.Count - 1; counter++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[counter], ref refNull6));
                        }


                    // UserReferLevelSetting
                        // This block and the group list below run only when the source has an
                        // AuthCounter.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        // Writes into the ReferLicence objects held by the setting that
                        // ConvertAuthUserSetting built, which copies no refer settings itself; a
                        // user without an AuthCounter therefore keeps the new setting's starting
                        // refer values.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                    // UserReferLevelSetting

                    // UserReferGroupSetting
                        // Adds 20 groups numbered "1" to "20" as strings, and sets only the group
                        // number on each.
                        for (int count = 1; count <= 20; count += 1)
                        {
                            // Each pass adds a new group object. The source's own refer groups are
                            // not read, and the groups are appended after whatever the new
                            // ReferGroupList already contains.
                            Parameter.CUserReferLicenceGroup group = new Parameter.CUserReferLicenceGroup();
                            group.ReferGroupNo = count.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(group);
                        }
                    // UserReferGroupSetting

                }
                // Set whether or not the source had a counter; GetEditFlag turns unmapped flags
                // into the enum's zero value.
                dest.EditFlag = DataConvertV719.UnityToUnity.V611toV719.Common.CCommon.GetEditFlag(source.EditFlag);

                // Copied as is, independent of the counters rebuilt above.
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


            return dest;

        }
        /// <summary>
        /// Convert AuthUserSetting
        /// </summary>
        /// <param name="source">source V611</param>
        /// <param name="dest">destination V74</param>
        /// <param name="oAppOption">oAppOption</param>
        /// <param name="IsMonochrome">IsMonochrome</param>
        /// <returns>destination V74</returns>
        public static Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV611.Device.UserAuth.Parameter.CAuthUserSetting source, ref Parameter.CAuthUserSetting dest, InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // With dest passed by ref, a null caller variable is replaced by the new object as
            // well as returned; ConvertItem relies on this by passing a null reference.
            if (dest == null)
            {
                dest = new Parameter.CAuthUserSetting();
            }

                // source is not checked for null, and the nested TotalPrint, BwPrint, ColorPrint,
                // ColorSend, FunctionLimit and BoxNumberLimit objects are written into, not
                // created, so they must exist on both source and dest.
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
                    // The boolean switches are copied alongside the string-valued settings set
                    // further down, and neither is derived from the other here.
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

                    //2013/06/03 Add Start
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    //2013/06/03 Add End

                    //2013/09/04 Add Start
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                    //2013/09/04 Add End

                    // MFPMonochrome
                    //monochrome
                    if (IsMonochrome == false)
                    {
                        // Outside monochrome mode, the copy, print and print-send strings are
                        // copied unchanged.
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {
                            // In monochrome mode the exact value "BlackOnly" becomes "All", and
                            // every other value, including null, is copied. The same check is
                            // applied to print and print-send, so "BlackOnly" for copy gives "All"
                            // while any other copy value stays as it was.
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

                    // Scan and fax-send settings do not depend on the mode.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                    // All four box-limit fields are copied, with the Limit and IsLimitOn pair
                    // carried independently of the LimitValue and LimitOn pair.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    //2013/09/04 Add Start
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
                    //2013/09/04 Add End

            return dest;

        }
        /// <summary>
        /// Convert TypeCounter
        /// </summary>
        /// <param name="source">typecounter V611</param>
        /// <param name="dest">typecounter V74</param>
        /// <returns>return typecounter V74</returns>
        public static Parameter.CTypeCounter ConvertTypeCounter(DataObjectV611.Device.UserAuth.Parameter.CTypeCounter source, ref Parameter.CTypeCounter dest)
        {
            // Allocates dest only when it is null; every caller in ConvertItem passes a null
            // reference, so each counter entry is a new object.
            if (dest == null)
            {
                dest = new Parameter.CTypeCounter();
            }
                // Copies the counter type and count; source must be non-null.
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }
        /// <summary>
        /// Convert SizeCounter
        /// </summary>
        /// <param name="source">sizecounter V611</param>
        /// <param name="dest">sizecounter V74</param>
        /// <returns>return sizecounter V74</returns>
        public static Parameter.CSizeCounter ConvertSizeCounter(DataObjectV611.Device.UserAuth.Parameter.CSizeCounter source, ref Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new Parameter.CSizeCounter();
            }
                // Same as ConvertTypeCounter, copying size code and count into a new or supplied
                // object.
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }
    }
}
