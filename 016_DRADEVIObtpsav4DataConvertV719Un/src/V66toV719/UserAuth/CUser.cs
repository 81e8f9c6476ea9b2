// Written from the V66toV77 copy of this class in DataConvertV77 (019), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66toV719.UserAuth
{
    /// <summary>
    /// IFの内部データークラス間の変換を行うオブジェクトです
    /// </summary>
    /// <remarks>
    /// </remarks>
    public class CUser
    {

        /// <summary>
        /// IFの内部データークラス間の変換を行うメソッドです
        /// </summary>
        /// <param name="sourceList">変換元のIFの内部データークラス</param>
        /// <param name="oAppOption">アプリケーション制御情報</param>
        /// <param name="IsMonochrome">モノクロかどうか</param>
        /// <returns>変換したIFの内部データークラス</returns>
        /// <remarks>
        /// </remarks>
        public static bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection CreateCollection(bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection sourceList, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // Converts a V66 user collection into a new V719 collection, one entry per source
            // entry in the same order. oAppOption and IsMonochrome are passed unchanged to every
            // ConvertItem call.
            bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection dest = new bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection();

            foreach (bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo Source in sourceList)
            {
                // A null dest makes ConvertItem create a new CUserInfo for each item. A null
                // source item comes back as null and is passed to Add as is.
                dest.Add(ConvertItem(Source, null, oAppOption, IsMonochrome));
            }
            return dest;
        }

        /// <summary>
        /// IFの内部データークラス間の変換を行うメソッドです
        /// </summary>
        /// <param name="sourceList">変換元のIFの内部データークラス</param>
        /// <param name="destList">変更後のIFの内部データークラス</param>
        /// <param name="intStartIndex">変更後のIFの内部データークラスコレクションのStartIndex</param>
        /// <param name="oAppOption">アプリケーション制御情報</param>
        /// <param name="IsMonochrome">モノクロかどうか</param>
        /// <returns>変換したIFの内部データークラス</returns>
        /// <remarks>
        /// </remarks>
        public static int MoveCollection(bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection sourceList, ref bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // NoChangeIndex collects the destination positions that will be overwritten, and
            // NoChangeListCount is its length. FixedItemIndex counts the source items written,
            // indexes the next slot to fill, and is returned.
            int[] NoChangeIndex = null;
            int NoChangeListCount = 0;
            int FixedItemIndex = 0;
            int j = default(int);
                // Nothing is converted, and 0 is returned, when intStartIndex is past the last
                // item.
                if (intStartIndex <= (destList.Count - 1))
                {
                    //Startindexより後ろの位置で変換を行わないIndex番号を取得する。
                    for (j = intStartIndex; j <= destList.Count - 1; j++)
                    {
                        // Only entries from intStartIndex to the end whose V719 flag is Registered
                        // or Modified are collected as slots to overwrite. This differs from track
                        // conversion, which collects Deleted or Registered slots. Entries before
                        // intStartIndex and entries with other flags are left untouched.
                        switch (destList[j].EditFlag)
                        {
                            case bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Growing the array by one per match, starting from null, keeps
                                // its length equal to NoChangeListCount.
                                System.Array.Resize(ref NoChangeIndex, NoChangeListCount + 1);
                                NoChangeIndex[NoChangeListCount] = j;
                                NoChangeListCount += 1;
                            break;
                        }
                    }

                    if (NoChangeListCount > 0)
                    {
                        //Startindexより後ろの位置で変換を行わないIndex番号が１件以上存在する場合
                        foreach (bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo source in sourceList)
                        {
                            // Source users flagged Registered, Appended or Modified fill the
                            // collected slots in order; items with any other flag are skipped
                            // without using a slot. Example: with slots {0, 2, 5} and source flags
                            // Appended, Deleted, Registered, slots 0 and 2 are filled, slot 5 is
                            // left unchanged, and the method returns 2.
                            switch (source.EditFlag)
                            {
                                case bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // Once every slot is used, break leaves only the switch. The
                                    // loop keeps running over the remaining items but writes
                                    // nothing more.
                                    if (FixedItemIndex >= NoChangeListCount) break;
                                    // The slot's existing CUserInfo is converted in place, which
                                    // is why the return value of ConvertItem is not used.
                                    ConvertItem(source, (destList[NoChangeIndex[FixedItemIndex]]), oAppOption, IsMonochrome);
                                    FixedItemIndex += 1;
                                break;
                            }
                        }
                    }
                }
            // The number written is at most the number of qualifying slots, and 0 when no slot
            // qualifies.
            return FixedItemIndex;
        }

        /// <summary>
        /// IFの内部データークラス間の変換を行うメソッドです
        /// </summary>
        /// <param name="source">変換元のIFの内部データークラス</param>
        /// <param name="dest">変更後のIFの内部データークラス</param>
        /// <param name="oAppOption">アプリケーション制御情報</param>
        /// <param name="IsMonochrome">モノクロかどうか</param>
        /// <returns>変換したIFの内部データークラス</returns>
        /// <remarks>
        /// </remarks>
        public static bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo ConvertItem(bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo source, bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo dest, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // A null source gives null and leaves any passed dest untouched. Otherwise dest is
            // created when null or updated in place when supplied, and then returned.
            if (source == null) { return null; }

            if (dest == null)
            {
                dest = new bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo();
            }

                // The null ref makes ConvertAuthUserSetting build a new CAuthUserSetting, which
                // replaces dest.AuthUserSetting even on a reused dest. This must run before the
                // CardAuthData copy and the refer-licence steps below, which write into the new
                // object and would otherwise be overwritten.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);

                if (source.UserAuthData != null)
                {
                        // Card data is copied only when DeviceAuthMethod equals "CardAuth"
                        // exactly. For any other method, or when UserAuthData is null,
                        // dest.UserAuthData keeps what it already held. dest.UserAuthData is
                        // written in place and not created here, so it must already exist.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // CardAuthData is taken from source.AuthUserSetting rather than from
                            // UserAuthData, and is set only on the card branch.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }

                // When AuthCounter is null, the counter, refer-level and refer-group steps are all
                // skipped, so those values on dest stay as they were.
                if (source.AuthCounter != null)
                {
                    // A new counter and newly created lists replace any existing ones. Each
                    // destination list therefore holds exactly the converted source entries in
                    // source order, and an empty source list gives an empty list.
                    dest.AuthCounter = new bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthCounter();

                    int i = 0;
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        dest.AuthCounter.TotalCounterList = new bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            // Each entry gets its own null ref, so ConvertTypeCounter creates a
                            // new object for it. The unqualified call resolves to this class's own
                            // ConvertTypeCounter.
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }

                        dest.AuthCounter.CopyCounterList = new bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }

                        dest.AuthCounter.PrintCounterList = new bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }

                        dest.AuthCounter.ScanFaxCounterList = new bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }

                        // Size counters go through ConvertSizeCounter, which copies SizeCode and
                        // Count.
                        dest.AuthCounter.TotalSizeCounterList = new bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }


                    //ReferLevelSetting設定
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        // The refer-level flag and value are copied only inside the AuthCounter
                        // branch. source.AuthUserSetting.ReferLicence.ReferLevelSetting must be
                        // non-null at this point.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                    //ReferGroupSetting作成

                        bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup rlg = default(bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                        // Appends 20 new groups, numbered "1" through "20", to the ReferGroupList
                        // of the AuthUserSetting created above; no group data is taken from
                        // source. This happens once per ConvertItem call, because AuthUserSetting
                        // was just replaced.
                        for (int groupno = 1; groupno <= 20; groupno++)
                        {
                            rlg = new bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            // ReferGroupNo is stored as a string, so groupno 7 becomes "7".
                            rlg.ReferGroupNo = groupno.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(rlg);
                        }

                }

                // EditFlag and IsExecuteCounterClear are set for every non-null source, whether or
                // not the optional parts above were present.
                dest.EditFlag = bt.psa.v4.DataConvertV719.UnityToUnity.V66toV719.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// IFの内部データークラス間の変換を行うメソッドです
        /// </summary>
        /// <param name="source">変換元のIFの内部データークラス</param>
        /// <param name="dest">変更後のIFの内部データークラス</param>
        /// <param name="oAppOption">アプリケーション制御情報</param>
        /// <param name="IsMonochrome">モノクロかどうか</param>
        /// <returns>変換したIFの内部データークラス</returns>
        /// <remarks>
        /// </remarks>
        public static bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting source, ref bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting dest, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // A null ref gets a new object; otherwise the caller's object is updated in place. The
            // result is both left in the ref and returned. source and every nested object it reads
            // must be non-null, and dest's nested objects are written into rather than replaced.
            if (dest == null)
            {
                dest = new bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting();
            }

                dest.AuthNo = source.AuthNo;
                dest.UserType = source.UserType;
                dest.Address = source.Address;
                dest.UserName = source.UserName;
                dest.OverWritePassword = source.OverWritePassword;
                // Password and OverWritePassword are copied as plain values with no change.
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
                    // Colour targets keep the copy, print and print-send mode strings as they are.
                    if (IsMonochrome == false)
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        // Monochrome targets turn an exact "BlackOnly" into "All" for copy, print
                        // and print-send, the same rule track conversion uses; other values pass
                        // through unchanged. Example: EnablePrint2 "BlackOnly" becomes "All" when
                        // IsMonochrome is true.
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
                    // The scan and fax-send modes are copied unchanged regardless of IsMonochrome.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        /// <summary>
        /// IFの内部データークラス間の変換を行うメソッドです
        /// </summary>
        /// <param name="source">変換元のIFの内部データークラス</param>
        /// <param name="dest">変更後のIFの内部データークラス</param>
        /// <returns>変換したIFの内部データークラス</returns>
        /// <remarks>
        /// </remarks>
        public static bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter source, ref bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Every caller in this class passes a null ref, so a new counter is created per entry
            // and only CounterType and Count are copied.
            if (dest == null)
            {
                dest = new bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }
        /// <summary>
        /// IFの内部データークラス間の変換を行うメソッドです
        /// </summary>
        /// <param name="source">変換元のIFの内部データークラス</param>
        /// <param name="dest">変更後のIFの内部データークラス</param>
        /// <returns>変換したIFの内部データークラス</returns>
        /// <remarks>
        /// </remarks>
        public static bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter source, ref bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Applies the same create-or-fill rule for size counters, copying SizeCode and Count.
            if (dest == null)
            {
                dest = new bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }

    }

}
