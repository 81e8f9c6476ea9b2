

/*
 * Converts V55 user-authentication records into V79 user objects, either into a new collection
 * (CreateCollection) or by overwriting editable slots of an existing one (MoveCollection). Both
 * paths hand each source user to ConvertItem. ConvertItem builds the basic settings through
 * ConvertAuthUserSetting, copies card authentication data, rebuilds the counter lists through
 * ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag with the statically imported
 * GetEditFlag. IsMonochrome is passed down unchanged to ConvertAuthUserSetting, the only place it
 * alters a value. Converters that take a dest create the target when it is null and then assign
 * fields onto it.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V55toV79.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataObjectV79;
    using Device = DRADEVIO.bt.psa.v4.DataObjectV79.Device;
    using static DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V55toV79.Common.CCommon;

    /// <summary>User変換(v55toV79)</summary>
    /// <remarks></remarks>
    public class CUser
    {
        /// <summary>User作成(v55toV79)</summary>
        /// <param name="sourceList">変換元リスト(v55)</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <param name="IsMonochrome">白黒版装置かどうか(True:白黒システム/False:カラーシステム)</param>
        /// <returns>User(v74)</returns>
        /// <remarks></remarks>
        public static Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV55.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption, bool IsMonochrome)
        {
            // Starts empty and gains one entry per source item in source order, so index i of
            // destList corresponds to the i-th source user.
            Device.UserAuth.CUserInfoCollection destList = new Device.UserAuth.CUserInfoCollection();

            foreach (DataObjectV55.Device.UserAuth.CUserInfo source in sourceList)
            {
                // A null dest makes ConvertItem create a fresh V79 user. A null source item comes
                // back as null and is passed to Add as such, which keeps positions aligned.
                destList.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo)source, null, oAppOption, IsMonochrome));
            }
            return destList;
        }
        /// <summary>User変換(v55toV79)</summary>
        /// <param name="sourceList">変換元リスト(v55)</param>
        /// <param name="destList">変換先リスト(v74)</param>
        /// <param name="intStartIndex">変換先リストの編集開始位置</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <param name="IsMonochrome">白黒版装置かどうか(True:白黒システム/False:カラーシステム)</param>
        /// <returns>変換元データ数</returns>
        /// <remarks></remarks>
        public static int MoveCollection(DataObjectV55.Device.UserAuth.CUserInfoCollection sourceList, ref Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption, bool IsMonochrome)
        {
            int intIndex = default(int);
            // Holds the destList indices whose EditFlag is Appended or Modified, in ascending
            // order; it stays null when no entry qualifies.
            int[] intArray = null;
            int intSetCount = 0;
            // Counts the source users written so far; it serves both as the next position in
            // intArray and as the method's return value.
            int intDataCount = 0;
            //変換先で編集可能なインデックス一覧を作成する
                if (intStartIndex <= (destList.Count - 1))
                {
                    // Scans from intStartIndex to the end of destList, so entries before
                    // intStartIndex are never touched. When intStartIndex is past the last index,
                    // the enclosing if skips everything and the method returns 0.
                    for (intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
                    {
                        //With条件内と同一でIfを外す(都度、判定しない)
                        switch (destList[intIndex].EditFlag)
                        {
                            case Device.Common.CEnumDefine.EEditFlag.Appended:
                            case Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Array.Resize creates the array on the first match, while
                                // intArray is still null, and grows it by one slot on each further
                                // match. Example: a destList of 5 with intStartIndex 2 and flags
                                // Appended, Registered, Modified at indices 2 to 4 gives intArray
                                // {2, 4} and intSetCount 2.
                                System.Array.Resize(ref intArray, intSetCount + 1);
                                intArray[intSetCount] = intIndex;
                                intSetCount += 1;
                                break;
                            // Any other flag, including Registered and Deleted, leaves the slot
                            // out of intArray, so that entry is not overwritten.
                            default:
                            break;
                        }
                    }
                    // With no editable slot there is nowhere to write, so sourceList is not read
                    // and 0 is returned.
                    if (intSetCount > 0)
                    {
                        //変換元のデータの中から変換可能なものに対して処理を行う
                        foreach (DataObjectV55.Device.UserAuth.CUserInfo source in sourceList)
                        {
                            // Stops once every editable slot is filled; any remaining source users
                            // are dropped rather than appended.
                            if (intDataCount >= intSetCount)
                            {
                                break;
                            }
                            switch (source.EditFlag)
                            {
                                // Registered, Appended and Modified users each take the next free
                                // slot. Continuing the example with source flags Deleted,
                                // Registered, Appended, Modified: Deleted is skipped, Registered
                                // goes to destList[2] and Appended to destList[4]. The count then
                                // reaches 2, so the loop stops before Modified and the method
                                // returns 2.
                                case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // The existing dest object is reused, so fields ConvertItem
                                    // does not assign keep their prior values. AuthUserSetting is
                                    // always replaced with a new object, and the counter lists are
                                    // replaced when the source has an AuthCounter.
                                    ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo)source, destList[intArray[intDataCount]], oAppOption, IsMonochrome);
                                    intDataCount += 1;
                                    break;
                                // Deleted users consume no slot and are not counted.
                                case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                    break;
                                default:
                                break;
                            }
                        }
                    }
                }


            // The result is the number of source users written, not the size of sourceList.
            return intDataCount;
        }
        /// <summary>User変換(v55toV79)</summary>
        /// <param name="source">変換元情報(v55)</param>
        /// <param name="dest">変換先情報(v74)</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <param name="IsMonochrome">白黒版装置かどうか(True:白黒システム/False:カラーシステム)</param>
        /// <returns>変換先情報(v74)</returns>
        /// <remarks></remarks>
        public static Device.UserAuth.CUserInfo ConvertItem(DataObjectV55.Device.UserAuth.CUserInfo source, Device.UserAuth.CUserInfo dest, CAppOption oAppOption, bool IsMonochrome)
        {
            //存在チェック
            if (source == null)
            {
                // A null source yields null without creating or modifying dest.
                return null;
            }
            //生成
            if (dest == null)
            {
                // Created only when the caller supplies no target, as CreateCollection does for
                // every item.
                dest = new Device.UserAuth.CUserInfo();
            }

                //基本情報
                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // Passing a null ref makes ConvertAuthUserSetting build a new setting, which
                // replaces any existing dest.AuthUserSetting. source.AuthUserSetting must be
                // non-null because its fields are read directly. This assignment must come before
                // the card and refer-level steps below, which write into the new setting.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);

                //認証データ
                if (source.UserAuthData != null)
                {
                        // Authentication data is copied only when the method string is exactly
                        // CardAuth; for any other method, dest.UserAuthData is left as it was.
                        // dest.UserAuthData must already be non-null because only its fields are
                        // assigned.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // CardAuthData goes into the AuthUserSetting built above and is read
                            // from source.AuthUserSetting rather than from source.UserAuthData.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }

                //認証情報
                if (source.AuthCounter != null)
                {
                    // A fresh counter object is built whenever the source has one, so a reused
                    // dest never keeps old counts. When source.AuthCounter is null,
                    // dest.AuthCounter is left unchanged.
                    dest.AuthCounter = new Device.UserAuth.Parameter.CAuthCounter();
                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        int intIndex = 0;

                        // Each list is recreated and filled in source order with one new V79
                        // counter per source counter, so every source list must be non-null.
                        // Example: a TotalCounterList of 3 counters produces 3 new counters with
                        // the same CounterType and Count.
                        dest.AuthCounter.TotalCounterList = new Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intIndex = 0; intIndex <= source.AuthCounter.TotalCounterList.Count - 1; intIndex++)
                        {
                            // The null ref makes ConvertTypeCounter allocate a new counter on each
                            // pass instead of overwriting a shared one.
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intIndex], ref refNull2));
                        }

                        dest.AuthCounter.CopyCounterList = new Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intIndex = 0; intIndex <= source.AuthCounter.CopyCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intIndex], ref refNull3));
                        }

                        dest.AuthCounter.PrintCounterList = new Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intIndex = 0; intIndex <= source.AuthCounter.PrintCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intIndex], ref refNull4));
                        }

                        dest.AuthCounter.ScanFaxCounterList = new Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intIndex = 0; intIndex <= source.AuthCounter.ScanFaxCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intIndex], ref refNull5));
                        }

                        dest.AuthCounter.TotalSizeCounterList = new Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (intIndex = 0; intIndex <= source.AuthCounter.TotalSizeCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            // Size counters go through ConvertSizeCounter, which carries over
                            // SizeCode and Count.
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intIndex], ref refNull6));
                        }


                    //リファーレベル設定 (AuthUserSettingに値が入らないここで行う)
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        // These refer-level values and the refer groups below are set only inside
                        // the AuthCounter branch, so a user whose source has no AuthCounter gets
                        // none of them. The dest ReferLicence sub-objects must already exist.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                    //リファーグループ設定 (AuthUserSettingに値が入らないここで行う)
                        int noti = default(int);
                        Device.UserAuth.Parameter.CUserReferLicenceGroup @ref = default(Device.UserAuth.Parameter.CUserReferLicenceGroup);
                        // Adds 20 groups whose ReferGroupNo is the string "1" through "20",
                        // whatever the source holds. Add appends, so any groups already in the
                        // list stay ahead of these.
                        for (noti = 1; noti <= 20; noti++)
                        {
                            @ref = new Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            @ref.ReferGroupNo = noti.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(@ref);
                        }

                }

                //制御
                dest.EditFlag = GetEditFlag(source.EditFlag);
                // The edit flag is mapped by GetEditFlag and the counter-clear request is copied
                // for every non-null source, whether or not an AuthCounter was present.
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


            // Returns the object it wrote into, which is either the caller's dest or the one
            // created above.
            return dest;
        }
        /// <summary>User-AuthUser変換(v55toV79)</summary>
        /// <param name="source">変換元情報(v55)</param>
        /// <param name="dest">変換先情報(v74)</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <param name="IsMonochrome">白黒版装置かどうか(True:白黒システム/False:カラーシステム)</param>
        /// <returns>変換先情報(v74)</returns>
        /// <remarks></remarks>
        public static Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting source, ref Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption, bool IsMonochrome)
        {
            //生成
            if (dest == null)
            {
                // dest is passed by ref, so a caller's null variable receives the new object.
                // source itself must be non-null.
                dest = new Device.UserAuth.Parameter.CAuthUserSetting();
            }

                //基本属性
                dest.AuthNo = source.AuthNo;
                // Basic attributes, including Password and OverWritePassword, are copied
                // unchanged.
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

                //トータルプリント制御
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    // Each limit group is assigned field by field, so both the source and dest
                    // sub-objects (TotalPrint, BwPrint, ColorPrint, ColorSend, FunctionLimit,
                    // BoxNumberLimit) must be non-null.
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                //白黒プリント制御
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                //カラープリント制御
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                //カラー送信制御
                    dest.ColorSend.IsSend = source.ColorSend.IsSend;

                //機能制限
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
                    // Only a monochrome system rewrites the three colour-aware settings; on a
                    // colour system they pass through unchanged.
                    if (!IsMonochrome)
                    {
                        //白黒以外のシステムの場合変換しない
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        //黒のみをALLに強制設定
                        if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {
                            // Example: on a monochrome system an EnableCopy2 of "BlackOnly"
                            // becomes "All", while "Off" or any other value, including null, is
                            // copied as is.
                            dest.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }
                        // Print and print-send follow the same BlackOnly-to-All rule, each checked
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
                            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        }
                    }
                    // Scan and fax-send settings are copied unchanged whatever IsMonochrome is.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                //BOXの数の制限
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    // Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                    // neither form is derived from the other here.
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


            // Returns the same object that dest now refers to.
            return dest;
        }
        /// <summary>Typeカウンタ変換(v55toV79)</summary>
        /// <param name="source">変換元情報(v55)</param>
        /// <param name="dest">変換先情報(v74)</param>
        /// <returns>変換先情報(v74)</returns>
        /// <remarks></remarks>
        public static Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV55.Device.UserAuth.Parameter.CTypeCounter source, ref Device.UserAuth.Parameter.CTypeCounter dest)
        {
            //生成
            if (dest == null)
            {
                // Both callers in this class pass a null ref, so each call creates a new counter.
                // source must be non-null.
                dest = new Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }
        /// <summary>Sizeカウンタ変換(v55toV79)</summary>
        /// <param name="source">変換元情報(v55)</param>
        /// <param name="dest">変換先情報(v74)</param>
        /// <returns>変換先情報(v74)</returns>
        /// <remarks></remarks>
        public static Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV55.Device.UserAuth.Parameter.CSizeCounter source, ref Device.UserAuth.Parameter.CSizeCounter dest)
        {
            //生成
            if (dest == null)
            {
                // Follows the same pattern as ConvertTypeCounter: a null dest is allocated, and
                // SizeCode and Count are the only fields copied.
                dest = new Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }
    }
}
