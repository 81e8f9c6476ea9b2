// Written from the V50toV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V50toV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV719;
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V50toV719.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

    /// <summary>
    /// CUser converts V50 user-authentication entries into V719 ones and moves them into an
    /// existing V719 collection. It uses the same create-or-overwrite pattern as CTrack, with user
    /// settings, card data and refer-group entries added.
    /// </summary>
    public class CUser
    {

#region  データ変換処理(一括作成) 
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption, bool IsMonochrome)
        {

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo _source in sourceList)
            {
                // Each source entry becomes a new V719 item, in the same order as the source. A
                // null entry makes ConvertItem return null, and that null is passed to Add.
                // oAppOption and IsMonochrome are handed on unchanged.
                destList.Add(ConvertItem(_source, null, oAppOption, IsMonochrome));
            }

            return destList;
        }

        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption, bool IsMonochrome)
        {

            // intEdittedIndex collects the destination positions that may be overwritten and
            // always has intEdittedCount elements. intProcessCount counts writes and becomes the
            // result.
            int[] intEdittedIndex = null;
            int intEdittedCount = 0;
            int intProcessCount = 0;

            // 既存データEditFlag更新

                // When intStartIndex is past the last index, no slot is collected,
                // intEdittedCount stays 0, and the call returns 0 without changing destList.
                if (intStartIndex > (destList.Count - 1))
                {

                }
                else
                {

                    int i = default(int);
                    // The scan starts at intStartIndex, so items before it are never considered.
                    // Example: five items with start index 3 look only at items 3 and 4.
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {

                        switch (destList[i].EditFlag)
                        {

                            // Only destination items flagged Appended or Deleted are collected.
                            // Example: Appended at 3 and Deleted at 4 give intEdittedIndex {3, 4}
                            // and intEdittedCount 2.
                            case CEnumDefine.EEditFlag.Appended:
                            case CEnumDefine.EEditFlag.Deleted:
                                //新規のインデックスを退避（【参考】No.4）

                                System.Array.Resize(ref intEdittedIndex, intEdittedCount + 1);

                                // The array grows by one element per match, starting from null, so
                                // each position is stored right after the resize that made room
                                // for it.
                                intEdittedIndex[intEdittedCount] = i;

                                intEdittedCount += 1;

                                break;
                            default:
                                //対象外

                            break;
                        }
                    }
                }

                // 更新元データ追加
                if (intEdittedCount > 0)
                {

                    // The n-th source entry flagged Lock, Refer or Modify overwrites the n-th
                    // collected slot, so the order of both lists decides the pairing. Such
                    // entries beyond intEdittedCount are not written. Source entries with any
                    // other flag are skipped and take no slot.
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo _source in sourceList)
                    {
                        // Only the V50 flags Registered and Modified take a position. Continuing
                        // the example, source flags Modified, Appended, Registered write the first
                        // entry into position 3 and the third into position 4.
                        DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag result = _source.EditFlag;

                        switch (result)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified:
                                //上書き
                                if (intProcessCount >= intEdittedCount) break;
                                // The break above leaves only the switch, so the foreach keeps
                                // running but writes nothing once all collected positions are
                                // used. ConvertItem fills the destination object in place, so its
                                // return value is not needed.
                                ConvertItem(_source, destList[intEdittedIndex[intProcessCount]], oAppOption, IsMonochrome);
                                intProcessCount += 1;
                                break;
                            default:
                            break;
                        }
                    }
                }


            // The result counts the overwritten destination items, from 0 up to intEdittedCount.
            return intProcessCount;
        }
#endregion

#region  データ変換処理(個別作成) 
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo dest, CAppOption oAppOption, bool IsMonochrome)
        {

            // A null source returns null without touching dest.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                // dest is passed by value, so a new object made here reaches the caller only
                // through the return value.
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo();
            }

                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // AuthUserSetting is always replaced by a new object, because the ref variable is
                // null. As a result, any setting already on dest is dropped, and
                // source.AuthUserSetting must be non-null.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);

                ///////////////////////////////////////////////////////////////////////
                //UserAuthData
                if (source.UserAuthData != null)
                {

                        // Card data is copied only when DeviceAuthMethod is exactly "CardAuth".
                        // For any other method, or a null UserAuthData, dest.UserAuthData keeps
                        // what it had. dest.UserAuthData is not created here, so it must already
                        // exist on dest.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;
                            // CardAuthData lands on the AuthUserSetting built above, and it is
                            // read from source.AuthUserSetting, not from UserAuthData.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }

                }

                ///////////////////////////////////////////////////////////////////////
                //AuthCounter
                if (source.AuthCounter != null)
                {
                    // A new counter block replaces any counters on dest. When source.AuthCounter
                    // is null, dest.AuthCounter keeps what it held.
                    dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthCounter();

                        dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                        dest.AuthCounter.UserType = source.AuthCounter.UserType;

                        int index = 0;

                        dest.AuthCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each source list is read without a null check. An empty list leaves
                        // Count - 1 at -1, so nothing is added.
                        for (index = 0; index <= source.AuthCounter.TotalCounterList.Count - 1; index++)
                        {
                            // A fresh null ref variable on every pass makes ConvertTypeCounter
                            // build a new counter each time. A shared variable would make each
                            // pass overwrite and re-add the first counter object.
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[index], ref refNull2));
                        }

                        dest.AuthCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.AuthCounter.CopyCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[index], ref refNull3));
                        }

                        dest.AuthCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.AuthCounter.PrintCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[index], ref refNull4));
                        }

                        dest.AuthCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.AuthCounter.ScanFaxCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[index], ref refNull5));
                        }

                        // Size counters go through ConvertSizeCounter, which copies SizeCode and
                        // Count.
                        dest.AuthCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (index = 0; index <= source.AuthCounter.TotalSizeCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[index], ref refNull6));
                        }


                    //閲覧可能レベル

                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        // The refer-level values are copied only inside this AuthCounter branch.
                        // When source.AuthCounter is null, they stay as the new AuthUserSetting
                        // holds them. ReferLicence and ReferLevelSetting must exist on both sides.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;


                    //Begin CHG 20080306 外部DB 主従設定時にエラー
                    //閲覧可能グループ

                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup AuthReferLicenceGroup = default(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup);

                        //Begin CHG 20080407 外部DB　初期ユーザーが登録されない対応
                        // -> ログインユーザーに10件しか設定情報が付加されていないため、全20件登録する。
                        for (int i = System.Convert.ToInt32(CEnumDefine.EReferGroupIndex.Group1); i <= System.Convert.ToInt32(CEnumDefine.EReferGroupIndex.Group20); i++)
                        {

                            // One refer-group entry is added for each integer from the value of
                            // Group1 to the value of Group20, with ReferGroupNo set to that
                            // integer as decimal text. No other group field is set here.
                            AuthReferLicenceGroup = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            AuthReferLicenceGroup.ReferGroupNo = i.ToString();

                            // Entries are appended to the list of the AuthUserSetting created
                            // above, without clearing it first. The list therefore ends with
                            // whatever the new setting already held, followed by these entries.
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(AuthReferLicenceGroup);
                        }
                        //End CHG 20080407 外部DB　初期ユーザーが登録されない対応

                    // End  CHG 20080306 外部DB 主従設定時にエラー

                }



            // EditFlag and IsExecuteCounterClear are set whether or not the optional blocks above
            // were present. The flag is mapped between the separate V50 and V719 enums by
            // CCommon.GetEditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            // When a dest was passed in, the returned object is that same dest, which is why
            // MoveCollection can discard it.
            return dest;
        }

        /// <summary>
        /// A null dest is replaced by a new object that also reaches the caller's variable through
        /// ref; a non-null dest is filled in place. source and every nested source part read below
        /// must be non-null.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption, bool IsMonochrome)
        {

            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting();
            }

                // The identity, password, track link and icon fields are assigned directly.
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

                // + Begin - CHG 2009/03/17 // SPEC-CHG ver.3.4.2 No.9 ログインユーザー会計同期登録
                if (!string.IsNullOrEmpty(dest.TrackName))
                {
                    // SynchronizedTrack follows dest.TrackName, which was just copied from the
                    // source. A null or empty name gives "Off", and any other name gives "On".
                    // string.IsNullOrEmpty does not trim, so a name of one space gives "On".
                    dest.SynchronizedTrack = "On";
                }
                else
                {
                    dest.SynchronizedTrack = "Off";
                }
                // + End -----------------------------------------------------------------

                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    // FunctionLimit, TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit
                    // on dest are written without being created here, so a CAuthUserSetting must
                    // already hold them.
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;

                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox; //Add 20100412 Private Mail No.06
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb; // CHG V3.3.PG2 2009/08/12 利用機能制限　usb設定反映対応

                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice; //Add V3.1.4096 20110407
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint; // Add V4.0.1 20121109 LST.PRINT.001
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead; // add V4.1 20150304 M-5065
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser; // add V4.1 20150421 LST.BROWSER V4.1
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload; //CHG 2015.05 V4.1
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload; //CHG 2015.05 V4.1

                    // When IsMonochrome is false, the copy, print and print-send values pass
                    // through unchanged.
                    if (IsMonochrome == false)
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {

                        // With IsMonochrome set, each of the three values equal to "BlackOnly"
                        // becomes "All", and any other value, null included, is copied. The ==
                        // comparison is ordinal and case-sensitive. Example: EnablePrint2
                        // "BlackOnly" gives "All", while "BLACKONLY" is copied as it is.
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

                    // The scan and fax-send values are copied whatever IsMonochrome is.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                //印刷枚数上限
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    // The print limits are copied directly; no value is checked or clamped.
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                //モノクロ印刷枚数上限
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                //カラー印刷枚数上限
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                //カラー送信枚数上限
                dest.ColorSend.IsSend = source.ColorSend.IsSend;


                //MFP独自情報
                //BOX個数上限
                    // Both limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied, and
                    // neither is derived from the other.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // This is the same create-or-overwrite counter copy as CTrack.ConvertTypeCounter. The
            // ref parameter hands a newly created counter back to the caller's variable.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Size counters follow the same rule: a null dest gets a new object, and then SizeCode
            // and Count are copied.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }
#endregion

    }

}
