/*
 * Converts V31 user authentication records into V79 ones. CreateCollection builds a new list,
 * converting each source user into a new object, while MoveCollection writes converted users into
 * selected slots of an existing destination list starting at a given index. ConvertItem is the
 * per-user step: it fills the auth user setting through ConvertAuthUserSetting, copies auth data
 * unless the method is biometric, rebuilds the counter lists with ConvertTypeCounter and
 * ConvertSizeCounter, adds twenty refer groups and maps the edit flag through CCommon. The
 * AppOption passed down decides whether an enabled function becomes "All" or "BlackOnly".
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.PluginInfo;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V31toV79.UserAuth
{
    /// <summary>
    /// User系クラス TypeConvert
    /// </summary>
    public class CUser
    {
        #region Constructor
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public CUser()
        {
        }
        #endregion

        #region static CUser登録・更新

        #region CreateCollection
        /// <summary>
        /// CUserInfoCollection
        /// </summary>
        /// <param name="sourceList">source</param>
        /// <param name="oAppOption">オプション</param>
        public static CUserInfoCollection CreateCollection(v3.DataObjectV31.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // A new list is built, so nothing in an existing V79 collection is reused or changed.
            CUserInfoCollection destList = new CUserInfoCollection();
            CUserInfo dest;
            foreach (v3.DataObjectV31.Device.UserAuth.CUserInfo source in sourceList)
            {
                // Passing null makes ConvertItem create a new user; a null source entry comes back
                // as null and is still passed to Add.
                dest = ConvertItem(source, null, oAppOption);
                destList.Add(dest);
            }
            return destList;
        }

        #endregion

        #region MoveCollection
        /// <summary>
        /// CUserInfoCollection
        /// </summary>
        /// <param name="sourceList">source</param>
        /// <param name="destList">dest</param>
        /// <param name="intStartIndex">IntStartIndex</param>
        /// <param name="oAppOption">オプション</param>
        public static int MoveCollection(v3.DataObjectV31.Device.UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // Holds the destination indexes that may be overwritten; intEditCnt is how many have
            // been collected and intConvertCount how many have been written.
            int[] intEditIndex = null;
            int intEditCnt = 0;
            int intConvertCount = 0;

            // A start index past the last element skips all work and returns 0; destList must not
            // be null because Count is read first.
            if (intStartIndex <= destList.Count - 1)
            {
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Only slots flagged Modified or Registered are collected as targets; slots
                    // with any other flag are left untouched.
                    switch (destList[i].EditFlag)
                    {
                        case CEnumDefine.EEditFlag.Modified:
                        case CEnumDefine.EEditFlag.Registered:
                            // The array grows by one each time: for example, with [5, 7] collected
                            // and slot 9 found, a new array of length 3 is made, both old values
                            // are copied and index 2 is set to 9.
                            int[] wkIntEditIndex = intEditIndex;
                            intEditIndex = new int[intEditCnt + 1];
                            if (wkIntEditIndex != null)
                            {
                                // The old array always has intEditCnt elements, so Math.Min picks
                                // that length and the whole old array is copied.
                                System.Array.Copy(wkIntEditIndex, intEditIndex, Math.Min(intEditCnt + 1, wkIntEditIndex.Length));
                            }
                            intEditIndex[intEditCnt] = i;
                            intEditCnt++;
                            break;
                    }
                }
                // When no target slot was collected, the source list is never walked and the
                // result is 0.
                if (intEditCnt > 0)
                {
                    foreach (v3.DataObjectV31.Device.UserAuth.CUserInfo source in sourceList)
                    {
                        // Stops once every collected slot has been filled, so the count never
                        // exceeds intEditCnt.
                        if (intConvertCount >= intEditCnt)
                        {
                            break;
                        }
                        // Only source users flagged Modified are converted; source users with any
                        // other flag are passed over and take no slot.
                        switch (source.EditFlag)
                        {
                            case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Free slots are filled in order, so the third qualifying source
                                // user lands in the third collected slot; qualifying users beyond
                                // the free slots are not written.
                                ConvertItem(source, destList[intEditIndex[intConvertCount]], oAppOption);
                                // Counted only after a write, so the returned value is the number
                                // of destination slots actually overwritten.
                                intConvertCount++;
                                break;
                        }
                    }
                }
            }
            // Result is 0 when nothing was written, and at most the number of collected slots.
            return intConvertCount;
        }

        #endregion

        #region Convert CUserInfo
        /// <summary>
        /// CUserInfo
        /// </summary>
        /// <param name="source">CUserInfo</param>
        /// <param name="dest">CUserInfo</param>
        /// <param name="oAppOption">オプション</param>
        /// <returns>CUserInfo</returns>
        public static CUserInfo ConvertItem(v3.DataObjectV31.Device.UserAuth.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
        {
            // A null source returns null and leaves any given destination untouched.
            if (source == null)
            {
                return null;
            }
 
            if (dest == null)
            {
                dest = new CUserInfo();
            }
			// Left null so ConvertAuthUserSetting creates a new setting; a reused destination
			// therefore gets a new setting object instead of having its old one filled.
			CAuthUserSetting AuthUserSetting = null;

			// When the source has no auth user setting, the destination keeps the setting it
			// already had.
			if (source.AuthUserSetting != null)
            {
				dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref AuthUserSetting, oAppOption);
            }
            if (source.UserAuthData != null)
            {
                // UserAuthData is read from the destination, not created, so the destination must
                // already supply it.
                CUserAuthData wkUserAuthData = dest.UserAuthData;

                //Biometric認証に対応しないモデルへの設定時には、認証デバイス、PINコード、カードデータ情報の設定対象外とする。
                if (source.UserAuthData.DeviceAuthMethod != "BiometricAuth")
                {
                    // The method, auth number, data size, data and card type are copied as they
                    // are; CardAuthData is written to the destination setting set above.
                    wkUserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    wkUserAuthData.AuthNo = source.UserAuthData.AuthNo;
                    wkUserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    wkUserAuthData.AuthData = source.UserAuthData.AuthData;
                    wkUserAuthData.CardType = source.UserAuthData.CardType;
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
             }

            if (source.AuthCounter != null)
            {
                // A new counter object replaces any counter the destination held, so old counts
                // are not merged with the source.
                dest.AuthCounter = new CAuthCounter();
                CAuthCounter wkAuthCounter = dest.AuthCounter;
                wkAuthCounter.AuthNo = source.AuthCounter.AuthNo;
                wkAuthCounter.UserType = source.AuthCounter.UserType;

                CTypeCounter wkTypeCounter = null;
               int i = 0;

                wkAuthCounter.TotalCounterList = new CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                {
                    // Reset before every call so ConvertTypeCounter creates a new counter per
                    // entry; without it, every list entry would be the same object holding the
                    // last copied value.
                    wkTypeCounter = null;
                    wkAuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref wkTypeCounter));
                }

                // The copy, print and scan/fax lists are rebuilt the same way as the total list,
                // each with its own new collection.
                wkAuthCounter.CopyCounterList = new CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                {
                    wkTypeCounter = null;
                    wkAuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref wkTypeCounter));
                }

                wkAuthCounter.PrintCounterList = new CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                {
                    wkTypeCounter = null;
                    wkAuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref wkTypeCounter));
                }

                wkAuthCounter.ScanFaxCounterList = new CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                {
                    wkTypeCounter = null;
                    wkAuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref wkTypeCounter));
                }

                CSizeCounter wkSizeCounter = null;
                wkAuthCounter.TotalSizeCounterList = new CSizeCounterCollection();
                for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                {
                    // Reset for the same reason as the type counters, so each size entry is a
                    // separate object.
                    wkSizeCounter = null;
                    wkAuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref wkSizeCounter));
                }
            }

            CUserReferGroupSetting UserReferGroupSetting;
            CUserReferLicenceGroup wkReferLicenceGroup;

            // ReferLicence and ReferLevelSetting are read from the destination setting, so they
            // must exist on it.
            CUserReferLevelSetting referLevelSetting = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            referLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            referLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
            UserReferGroupSetting = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Appends twenty groups numbered "1" through "20" that carry only their number;
            // nothing from the source groups is read, and a list that already holds groups gets
            // twenty more.
            for (int i = 1; i <= 20; i++)
            {
                wkReferLicenceGroup = new CUserReferLicenceGroup();
                wkReferLicenceGroup.ReferGroupNo = i.ToString();
                UserReferGroupSetting.ReferGroupList.Add(wkReferLicenceGroup);
            }

            // Any V31 edit flag other than Modified or Registered becomes Modified through
            // CCommon.GetEditFlag.
            dest.EditFlag = DataConvertV79.UnityToUnity.V31toV79.Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }
        #endregion

        #region Convert AuthUserSetting
        /// <summary>
        /// AuthUserSetting
        /// </summary>
        /// <param name="source">AuthUserSetting</param>
        /// <param name="dest">AuthUserSetting</param>
        /// <param name="oAppOption">オプション</param>
        /// <returns>AuthUserSetting</returns>
        public static CAuthUserSetting ConvertAuthUserSetting(v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
        {
            // A null destination gets a new setting; otherwise its fields are overwritten in
            // place.
            if (dest == null)
            {
                dest = new CAuthUserSetting();
            }

            CAuthUserSetting wkCAuthUserSetting = dest;
            // Identity, password and track fields are copied as they are, before SynchronizedTrack
            // is derived from the copied track name.
            wkCAuthUserSetting.AuthNo = source.AuthNo;
            wkCAuthUserSetting.UserType = source.UserType;
            wkCAuthUserSetting.Address = source.Address;
            wkCAuthUserSetting.UserName = source.UserName;
            wkCAuthUserSetting.OverWritePassword = source.OverWritePassword;
            wkCAuthUserSetting.Password = source.Password;
            wkCAuthUserSetting.TargetTrackType = source.TargetTrackType;
            wkCAuthUserSetting.TrackID = source.TrackID;
            wkCAuthUserSetting.TrackName = source.TrackName;
            // TrackNameの値がある場合はSynchronizedTrackの値をOnとして返す。
            if ((!string.IsNullOrEmpty(wkCAuthUserSetting.TrackName)))
            {
                wkCAuthUserSetting.SynchronizedTrack = "On";
            }
            // TrackNameの値が無い場合はSynchronizedTrackの値をOffとして返す。
            else
            {
                wkCAuthUserSetting.SynchronizedTrack = "Off";
            }

            // FunctionLimit is read from the destination setting, so it must already exist there.
            CFunctionLimit wkFunctionLimit = wkCAuthUserSetting.FunctionLimit;
            wkFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            wkFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            wkFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            wkFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            wkFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            wkFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;

            //IT3オプションによってカラー機のUI表示値の設定を制御
            if (source.FunctionLimit.IsEnablePrint == true)
            {
                //IT3オプションBulkFunctionConvertTrueIsColorがtrueの場合
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    wkFunctionLimit.EnablePrint2 = "All";
                }
                //IT3オプションBulkFunctionConvertTrueIsColorがflaseの場合
                else
                {
                    wkFunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                wkFunctionLimit.EnablePrint2 = "Off";
            }
            if (source.FunctionLimit.IsEnablePrintSend == true)
            {
                //IT3オプションBulkFunctionConvertTrueIsColorがtrueの場合
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    wkFunctionLimit.EnablePrintSend2 = "All";
                }
                //IT3オプションBulkFunctionConvertTrueIsColorがflaseの場合
                else
                {
                    wkFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                wkFunctionLimit.EnablePrintSend2 = "Off";
            }
            if (source.FunctionLimit.IsEnableScan == true)
            {
                //IT3オプションBulkFunctionConvertTrueIsColorがtrueの場合
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    wkFunctionLimit.EnableScan2 = "All";
                }
                //IT3オプションBulkFunctionConvertTrueIsColorがflaseの場合
                else
                {
                    wkFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                wkFunctionLimit.EnableScan2 = "Off";
            }
            if (source.FunctionLimit.IsEnableCopy == true)
            {
                //IT3オプションBulkFunctionConvertTrueIsColorがtrueの場合
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    wkFunctionLimit.EnableCopy2 = "All";
                }
                //IT3オプションBulkFunctionConvertTrueIsColorがflaseの場合
                else
                {
                    wkFunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                wkFunctionLimit.EnableCopy2 = "Off";
            }
            if (source.FunctionLimit.IsEnableFaxSend == true)
            {
                //IT3オプションBulkFunctionConvertTrueIsColorがtrueの場合
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    wkFunctionLimit.EnableFaxSend2 = "All";
                }
                //IT3オプションBulkFunctionConvertTrueIsColorがflaseの場合
                else
                {
                    wkFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                wkFunctionLimit.EnableFaxSend2 = "Off";
            }

            // Total, black-and-white and color print limits are copied together with their on
            // flags; only the flag is carried over for color send.
            CTotalPrint wkTotalPrint = wkCAuthUserSetting.TotalPrint;
            wkTotalPrint.Limit = source.TotalPrint.Limit;
            wkTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            CBwPrint wkBwPrint = wkCAuthUserSetting.BwPrint;
            wkBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            wkBwPrint.IsPrint = source.BwPrint.IsPrint;
            wkBwPrint.Limit = source.BwPrint.Limit;

            CColorPrint wkColorPrint = wkCAuthUserSetting.ColorPrint;
            wkColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            wkColorPrint.IsPrint = source.ColorPrint.IsPrint;
            wkColorPrint.Limit = source.ColorPrint.Limit;

            wkCAuthUserSetting.ColorSend.IsSend = source.ColorSend.IsSend;

            // Both limit forms of the box number limit are copied, each with its own on flag and
            // value.
            CUserBoxLimit wkBoxNumberLimit = wkCAuthUserSetting.BoxNumberLimit;
            wkBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            wkBoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            wkBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            wkBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        #endregion

        #region Convert TypeCounter
        /// <summary>
        /// TypeCounter
        /// </summary>
        /// <param name="source">TypeCounter</param>
        /// <param name="dest">TypeCounter</param>
        /// <returns>TypeCounter</returns>
        public static CTypeCounter ConvertTypeCounter(v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            // Callers in this class always pass a null destination, so each call returns a new
            // counter with the counter type and count copied.
            if (dest == null)
            {
                dest = new CTypeCounter();
            }
            CTypeCounter wkCTypeCounter = dest;
            wkCTypeCounter.CounterType = source.CounterType;
            wkCTypeCounter.Count = source.Count;
            return dest;
        }

        #endregion

        #region Convert SizeCounter
        /// <summary>
        /// SizeCounter
        /// </summary>
        /// <param name="source">SizeCounter</param>
        /// <param name="dest">SizeCounter</param>
        /// <returns>SizeCounter</returns>
        public static CSizeCounter ConvertSizeCounter(v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            // Same create-or-reuse rule as ConvertTypeCounter, copying the size code and count.
            if (dest == null)
            {
                dest = new CSizeCounter();
            }
            CSizeCounter wkCSizeCounter = dest;
            wkCSizeCounter.SizeCode = source.SizeCode;
            wkCSizeCounter.Count = source.Count;
            return dest;
        }
        #endregion

        #endregion
    }
}
