/*
 * Converts V322 user-authentication records into V79 form, either into a new collection or by
 * overwriting chosen entries of an existing V79 collection. ConvertItem rebuilds the user setting
 * through ConvertAuthUserSetting, copies non-biometric authentication data, rebuilds the five
 * counter lists and appends twenty reference groups. ConvertAuthUserSetting turns each V322 enable
 * flag into a V79 "All", "BlackOnly" or "Off" value. The CAppOption switch
 * BulkFunctionConvertTrueIsColor decides colour or black for enabled functions. Every method is
 * static and no state is kept between calls.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V322toV79.Common;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V322toV79.UserAuth
{
    /// <summary>
    /// バージョン利用者認証変換クラス（単体）
    /// 利用者認証の変換を行う。
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// 現認証コレクションList(既設機→新型機)
        /// </summary>
        /// <param name="sourceList">変換名簿</param>
        /// <param name="oAppOption">AppOption</param>
        /// <returns></returns>
        public static DataObjectV79.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV322.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // Each source item becomes a newly created V79 item in source order. oAppOption is
            // only passed through here and is read during setting conversion.
            DataObjectV79.Device.UserAuth.CUserInfoCollection destList = new DataObjectV79.Device.UserAuth.CUserInfoCollection();
            foreach (DataObjectV322.Device.UserAuth.CUserInfo objItem in sourceList)
            {
                destList.Add(ConvertItem(objItem, null, oAppOption));
            }
            return destList;
        }

        /// <summary>
        /// 現認証名簿の上書きコレクションList(既設機→新型機)
        /// </summary>
        /// <param name="sourceList">変換名簿</param>
        /// <param name="destList">変換後名簿の参照</param>
        /// <param name="intStartIndex">上書きを開始するIndex</param>
        /// <param name="oAppOption">AppOption</param>
        /// <returns>上書きした件数</returns>
        public static int MoveCollection(DataObjectV322.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV79.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            //intTargetIndexList List作成
            int[] intTargetIndexList = null;
            int intTargetIndexCount = 0;
            int intSourceCount = 0;

            // Target slots exist only when intStartIndex lies inside destList; otherwise 0 is
            // returned and the source is not converted.
            if (intStartIndex <= destList.Count - 1)
            {
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Only destination slots flagged Modified or Registered are collected as
                    // overwrite targets, in ascending index order.
                    switch (destList[i].EditFlag)
                    {
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                            Array.Resize(ref intTargetIndexList, intTargetIndexCount + 1);
                            intTargetIndexList[intTargetIndexCount] = i;
                            intTargetIndexCount++;
                            break;
                        default:
                            break;
                    }
                }
            }

            // Eligible source items (Registered, Appended or Deleted) fill the target slots in
            // order. Example: targets [2, 4] and three eligible source items put the first into
            // slot 2 and the second into slot 4, then return 2 when the third finds no slot.
            if (intTargetIndexCount > 0)
            {
                foreach (DataObjectV322.Device.UserAuth.CUserInfo objItem in sourceList)
                {
                    switch (objItem.EditFlag)
                    {
                        case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            // The limit is checked only when an eligible item arrives, so items
                            // with other flags never end the walk. The count returned equals the
                            // number of slots filled.
                            if (intSourceCount >= intTargetIndexCount) return intSourceCount;
                            // ConvertItem writes into the passed destination item, so the entry
                            // inside destList changes in place and the return value is not needed.
                            ConvertItem(objItem, destList[intTargetIndexList[intSourceCount]], oAppOption);
                            intSourceCount++;
                            break;
                        default:
                            break;
                    }
                }
            }
            return intSourceCount;
        }


        /// <summary>
        /// 現認証変換処理(既設機→新型機)
        /// </summary>
        /// <param name="source">変換前認証</param>
        /// <param name="dest">変換後認証</param>
        /// <param name="oAppOption">AppOption</param>
        /// <returns></returns>
        public static DataObjectV79.Device.UserAuth.CUserInfo ConvertItem(DataObjectV322.Device.UserAuth.CUserInfo source, DataObjectV79.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {
            // A null source yields null, so no empty destination item is created for it.
            if (source == null) return null;

            if (dest == null) dest = new DataObjectV79.Device.UserAuth.CUserInfo();

            DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting objAuthUserSetting = null;

            DataObjectV79.Device.UserAuth.CUserInfo objuser = dest;

            // With a source setting, dest.AuthUserSetting is replaced by a newly built one;
            // without it, the destination keeps its existing setting object.
            if (source.AuthUserSetting != null)
            {
                objuser.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref objAuthUserSetting, oAppOption);
            }

            //利用者認証データ情報
            if (source.UserAuthData != null)
            {
                DataObjectV79.Device.UserAuth.Parameter.CUserAuthData UserAuthData = objuser.UserAuthData;
                // For "BiometricAuth", the destination's UserAuthData and CardAuthData stay as
                // they were. Other methods copy fields into the UserAuthData object already on
                // dest, which must therefore be non-null.
                if (source.UserAuthData.DeviceAuthMethod != "BiometricAuth")
                {
                    UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                    UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    UserAuthData.AuthData = source.UserAuthData.AuthData;
                    UserAuthData.CardType = source.UserAuthData.CardType;

                    // Card data is read from source.AuthUserSetting and written to
                    // dest.AuthUserSetting, so both must be present whenever non-biometric data is
                    // copied.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }
            //現認証カウンタ
            if (source.AuthCounter != null)
            {
                // A new counter replaces dest.AuthCounter only when the source has one. Every list
                // is rebuilt from scratch, so earlier entries on an overwritten item are dropped.
                objuser.AuthCounter = new DataObjectV79.Device.UserAuth.Parameter.CAuthCounter();
                DataObjectV79.Device.UserAuth.Parameter.CAuthCounter objAuthCounter = objuser.AuthCounter;
                objAuthCounter.AuthNo = source.AuthCounter.AuthNo;
                objAuthCounter.UserType = source.AuthCounter.UserType;

                // トータルカウンタリスト
                objAuthCounter.TotalCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                // Each source counter list must be non-null because its Count is read; an empty
                // list produces an empty V79 list.
                for (int i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                {
                    // Passing a null local by ref makes ConvertTypeCounter create a separate
                    // element for every entry.
                    DataObjectV79.Device.UserAuth.Parameter.CTypeCounter objTotalCounterItem = null;
                    objAuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref objTotalCounterItem));
                }

                // コピーカウンタリスト
                objAuthCounter.CopyCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (int i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                {
                    DataObjectV79.Device.UserAuth.Parameter.CTypeCounter objCopyCounterItem = null;
                    objAuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref objCopyCounterItem));
                }

                // プリントカウンタリスト
                objAuthCounter.PrintCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (int i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                {
                    DataObjectV79.Device.UserAuth.Parameter.CTypeCounter objPrintCounterItem = null;
                    objAuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref objPrintCounterItem));
                }

                //スキャン／送信カウンタリスト
                objAuthCounter.ScanFaxCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (int i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                {
                    DataObjectV79.Device.UserAuth.Parameter.CTypeCounter objScanFaxCounterItem = null;
                    objAuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref objScanFaxCounterItem));
                }

                //トータルサイズカウンタリスト
                objAuthCounter.TotalSizeCounterList = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounterCollection();
                for (int i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                {
                    DataObjectV79.Device.UserAuth.Parameter.CSizeCounter objTotalSizeCounterItem = null;
                    objAuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref objTotalSizeCounterItem));
                }

            }

            //参照権限設定初期化
            DataObjectV79.Device.UserAuth.Parameter.CUserReferLevelSetting objUserReferLevelSetting = objuser.AuthUserSetting.ReferLicence.ReferLevelSetting;
            // The reference level is reached through ReferLicence on both sides with no null
            // check. So source.AuthUserSetting and dest.AuthUserSetting must both exist here, even
            // though the setting conversion above was guarded.
            objUserReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            objUserReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            DataObjectV79.Device.UserAuth.Parameter.CUserReferGroupSetting objUserReferGroupSetting = objuser.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Twenty groups numbered "1" to "20" are appended to whatever the destination list
            // already holds. Only ReferGroupNo is set on each, and no source group is read.
            for (int i = 1; i <= 20; i++)
            {
                DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup objUserReferLicenceGroup = new DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                objUserReferLicenceGroup.ReferGroupNo = i.ToString();
                objUserReferGroupSetting.ReferGroupList.Add(objUserReferLicenceGroup);
            }

            // The edit flag is translated from the V322 enum by CCommon.GetEditFlag, and the
            // counter-clear request is copied as it is.
            objuser.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            objuser.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// 現認証取得情報変換処理
        /// </summary>
        /// <param name="source">変換前認証取得情報</param>
        /// <param name="dest">変換後認証取得情報</param>
        /// <param name="oAppOption">AppOption</param>
        /// <returns></returns>
        public static DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {
            // A null dest gets a new CAuthUserSetting, which is also returned through ref. Its
            // FunctionLimit, TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit members
            // are written into, so they must already exist.
            if (dest == null) dest = new DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting();

            DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting objAuthUserSetting = dest;

            //利用者用情報
            objAuthUserSetting.AuthNo = source.AuthNo;
            objAuthUserSetting.UserType = source.UserType;
            objAuthUserSetting.Address = source.Address;
            objAuthUserSetting.UserName = source.UserName;
            objAuthUserSetting.OverWritePassword = source.OverWritePassword;
            objAuthUserSetting.Password = source.Password;
            objAuthUserSetting.TargetTrackType = source.TargetTrackType;

            objAuthUserSetting.TrackID = source.TrackID;
            objAuthUserSetting.TrackName = source.TrackName;
            // SynchronizedTrack is derived from the copied name: "On" when TrackName is non-null
            // and non-empty, "Off" otherwise. Example: an empty TrackName gives "Off".
            if (!string.IsNullOrEmpty(objAuthUserSetting.TrackName))
            {
                objAuthUserSetting.SynchronizedTrack = "On";
            }
            else
            {
                objAuthUserSetting.SynchronizedTrack = "Off";
            }

            DataObjectV79.Device.UserAuth.Parameter.CFunctionLimit objFunctionLimit = objAuthUserSetting.FunctionLimit;
            // The V322 booleans are copied unchanged, next to the string forms derived below.
            objFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            objFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            objFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            objFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            objFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            
            // Box use, manual address input and scan-to-USB are carried only as booleans; no
            // string form is derived for them.
            objFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
            objFunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
            objFunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
            // An enabled function becomes "All" when BulkFunctionConvertTrueIsColor is true and
            // "BlackOnly" when it is false; a disabled function is "Off". oAppOption is read only
            // in enabled branches. Example: IsEnablePrint true with the option false gives
            // EnablePrint2 "BlackOnly".
            if (source.FunctionLimit.IsEnablePrint)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                    objFunctionLimit.EnablePrint2 = "All";
                else
                    objFunctionLimit.EnablePrint2 = "BlackOnly";
            }
            else
                objFunctionLimit.EnablePrint2 = "Off";

            // The same enabled-and-option rule decides the print-send value.
            if (source.FunctionLimit.IsEnablePrintSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                    objFunctionLimit.EnablePrintSend2 = "All";
                else
                    objFunctionLimit.EnablePrintSend2 = "BlackOnly";
            }
            else
                objFunctionLimit.EnablePrintSend2 = "Off";

            // The same rule decides the scan value.
            if (source.FunctionLimit.IsEnableScan)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                    objFunctionLimit.EnableScan2 = "All";
                else
                    objFunctionLimit.EnableScan2 = "BlackOnly";
            }
            else
                objFunctionLimit.EnableScan2 = "Off";

            // The same rule decides the copy value; for example, IsEnableCopy false gives "Off"
            // whatever the option says.
            if (source.FunctionLimit.IsEnableCopy)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                    objFunctionLimit.EnableCopy2 = "All";
                else
                    objFunctionLimit.EnableCopy2 = "BlackOnly";
            }
            else
                objFunctionLimit.EnableCopy2 = "Off";

            // The same rule decides the fax-send value, the last of the five derived strings.
            if (source.FunctionLimit.IsEnableFaxSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                    objFunctionLimit.EnableFaxSend2 = "All";
                else
                    objFunctionLimit.EnableFaxSend2 = "BlackOnly";
            }
            else
                objFunctionLimit.EnableFaxSend2 = "Off";

            // Print limits are copied into the sub-objects already present on the destination, not
            // into new ones.
            DataObjectV79.Device.UserAuth.Parameter.CTotalPrint objTotalPrint = objAuthUserSetting.TotalPrint;
            objTotalPrint.Limit = source.TotalPrint.Limit;
            objTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            DataObjectV79.Device.UserAuth.Parameter.CBwPrint objBwPrint = objAuthUserSetting.BwPrint;
            objBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            objBwPrint.IsPrint = source.BwPrint.IsPrint;
            objBwPrint.Limit = source.BwPrint.Limit;

            DataObjectV79.Device.UserAuth.Parameter.CColorPrint objColorPrint = objAuthUserSetting.ColorPrint;
            objColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            objColorPrint.IsPrint = source.ColorPrint.IsPrint;
            objColorPrint.Limit = source.ColorPrint.Limit;

            objAuthUserSetting.ColorSend.IsSend = source.ColorSend.IsSend;

            // All four box-limit fields are copied one to one.
            DataObjectV79.Device.UserAuth.Parameter.CUserBoxLimit objBoxLimit = objAuthUserSetting.BoxNumberLimit;
            objBoxLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            objBoxLimit.Limit = source.BoxNumberLimit.Limit;
            objBoxLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            objBoxLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        /// <summary>
        /// 登録部門カウンタ変換処理
        /// </summary>
        /// <param name="source">変換前カウンタ</param>
        /// <param name="dest">変換後カウンタ</param>
        /// <returns></returns>
        public static DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV322.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Through ref, a null caller variable receives the new counter. CounterType and Count
            // are copied, and source must be non-null.
            if (dest == null) dest = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounter();

            DataObjectV79.Device.UserAuth.Parameter.CTypeCounter objTypeCounter = dest;

            objTypeCounter.CounterType = source.CounterType;
            objTypeCounter.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// 登録部門サイズカウンタ変換処理
        /// </summary>
        /// <param name="source">変換前サイズカウンタ</param>
        /// <param name="dest">変換後サイズカウンタ</param>
        /// <returns></returns>
        public static DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV322.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Through ref, a null caller variable receives the new size counter. SizeCode and
            // Count are copied, and source must be non-null.
            if (dest == null) dest = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounter();

            DataObjectV79.Device.UserAuth.Parameter.CSizeCounter objSizeCounter = dest;

            objSizeCounter.SizeCode = source.SizeCode;
            objSizeCounter.Count = source.Count;

            return dest;
        }
    }
}
