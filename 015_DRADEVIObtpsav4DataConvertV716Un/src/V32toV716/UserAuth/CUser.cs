/*
 * Converts V32 user authentication records into V716 user objects. CreateCollection converts every
 * source user into a new collection. MoveCollection overwrites existing destination users flagged
 * Appended or Modified, starting at a given index, pairing them in order with source users flagged
 * NotRegistered, Modified or Deleted. ConvertItem converts one user. It builds the settings block
 * with ConvertAuthUserSetting and the counters with ConvertTypeCounter and ConvertSizeCounter,
 * then maps the edit flag through CCommon.GetEditFlag. The BulkFunctionConvertTrueIsColor option
 * decides whether enabled functions become "All" or "BlackOnly".
 */
using System;
using System.Collections.Generic;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V32toV716.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V32toV716.UserAuth
{
    public class CUser
    {
        #region 一括チェンジ

        /// <summary>
        /// 新規一括作成。
        /// </summary>
        /// <param name="sourceList">バージョンタイプ【V32】CUserInfoCollection</param>
        /// <param name="oAppOption">バージョンタイプ【V2】CAppOption</param>
        /// <returns>コンバート済みCUserInfoCollection</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfoCollection CreateCollection(
                    DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection sourceList,
                    CAppOption oAppOption)
        {
            // The result is always a new collection, and ConvertItem gets a null dest, so every
            // user object in it is newly created.
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfoCollection dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfoCollection();
           
            foreach (DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo type in sourceList)
            {
                // ConvertItem returns null for a null source entry, and that null is added as it
                // is.
                dest.Add(CUser.ConvertItem(type, null, oAppOption));
            }

            return dest;
        }

        /// <summary>
        /// 一覧へ追加する
        /// </summary>
        /// <param name="sourceList">バージョンタイプ【V32】CUserInfoCollection</param>
        /// <param name="destList">バージョンタイプ【V716】CUserInfoCollection</param>
        /// <param name="intStartIndex">コンバート開始の位置</param>
        /// <param name="oAppOption">バージョンタイプ【V2】CAppOption</param>
        /// <returns>コンバートした数</returns>
        public static int MoveCollection(
                    DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection sourceList,
                    ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfoCollection destList,
                    Int32 intStartIndex,
                    CAppOption oAppOption)
        {
            // The array starts as null and grows by one element per matching slot through
            // Array.Resize, which creates it on the first call.
            Int32[] intArrayIndex = null;
            Int32 intIndexCount = 0;
            Int32 intConvertedCount = 0;

            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfoCollection objList = destList;

            // Nothing is converted when the start index is beyond the last position.
            if (intStartIndex <= (objList.Count - 1))
            {
                for (Int32 i = intStartIndex; i <= objList.Count - 1; i++)
                {
                    // Only Appended or Modified users from intStartIndex onward become target
                    // slots. For example, flags [Registered, Appended, Modified, Deleted] with
                    // start 0 give slots [1, 2].
                    switch (objList[i].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Modified:
                            Array.Resize(ref intArrayIndex, intIndexCount + 1);
                            intArrayIndex[intIndexCount] = i;
                            intIndexCount += 1;
                            break;
                    }
                }

                // With no target slots, the source is not read at all and 0 is returned.
                if (intIndexCount > 0)
                {
                    foreach (DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo type in sourceList)
                    {
                        // Source entries flagged Empty, Change or Delete are paired in order with
                        // the collected destination slots; once every slot is used, the remaining
                        // source entries are not converted.
                        if (intConvertedCount >= intIndexCount)
                        {
                            break;
                        }
                        // Source users with other flags are skipped and do not use up a slot, so
                        // the nth qualifying source user fills the nth slot.
                        switch (type.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                            case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // The user object already in destList is converted in place. The
                                // returned reference is ignored because it is the same object, and
                                // its EditFlag is overwritten with the source's mapped flag.
                                CUser.ConvertItem(type, destList[intArrayIndex[intConvertedCount]], oAppOption);
                                intConvertedCount += 1;
                                break;
                        }

                        
                    }
                }
            }

            // The count is at most the number of slots and at most the number of qualifying source
            // users. destList itself is never reassigned, despite being passed by ref.
            return intConvertedCount;
        }

        /// <summary>
        /// コンバート処理。
        /// </summary>
        /// <param name="source">バージョンタイプ【V32】CUserInfo</param>
        /// <param name="dest">バージョンタイプ【V716】CUserInfo</param>
        /// <param name="oAppOption">バージョンタイプ【V2】CAppOption</param>
        /// <returns>バージョンタイプ【V716】CUserInfo。失敗の場合、null</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfo ConvertItem(
                    DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo source,
                    DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfo dest,
                    CAppOption oAppOption)
        {
            // A null source gives null, and dest is left untouched.
            if (source == null)
            {
                return null;
            }
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfo();
            }

            // Passing a null reference makes ConvertAuthUserSetting always create a new settings
            // object, so an existing dest.AuthUserSetting is replaced rather than updated.
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting objAuthUserSetting = null;

            // ★必須★
            #region CAuthUserSetting
            if (source.AuthUserSetting != null)
            {
                dest.AuthUserSetting = ConvertAuthUserSetting(
                    source.AuthUserSetting,
                    ref objAuthUserSetting,
                    oAppOption);
            }
            #endregion

            // ★必須/個人認証★ V54以降の個人認証に対応した機種のデータのみ適応。それ以外の機種のデータはこの情報は無し。
            #region CUserAuthData
            if (source.UserAuthData != null)
            {
                DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CUserAuthData objUserAuthData = dest.UserAuthData;
                // Users whose method is "BiometricAuth" keep whatever authentication data dest
                // already held, and their CardAuthData is not copied either.
                if (source.UserAuthData.DeviceAuthMethod != "BiometricAuth")
                {
                    objUserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    objUserAuthData.AuthNo = source.UserAuthData.AuthNo;
                    objUserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    objUserAuthData.AuthData = source.UserAuthData.AuthData;
                    objUserAuthData.CardType = source.UserAuthData.CardType;
                    // This reads source.AuthUserSetting and writes dest.AuthUserSetting, so it
                    // relies on the settings block having been set above.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }
            #endregion

            // ★必須/個人認証★
            #region CAuthCounter
            if (source.AuthCounter != null)
            {
                // A new counter object replaces any counters dest had, so converting into an
                // existing user discards its old counts.
                dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthCounter();
                DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthCounter objAuthCounter = dest.AuthCounter;
                objAuthCounter.AuthNo = source.AuthCounter.AuthNo; //★必須★
                objAuthCounter.UserType = source.AuthCounter.UserType;

                int i = 0;


                // Total Counter List
                objAuthCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                i = 0; //★必須★
                // Each counter list is rebuilt with one converted entry per source entry, so an
                // empty source list gives an empty destination list.
                for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                {
                    // A fresh null reference on each pass makes ConvertTypeCounter create a
                    // separate object for every entry.
                    DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter objTypeCounter = null;
                    objAuthCounter.TotalCounterList.Add(ConvertTypeCounter(
                        source.AuthCounter.TotalCounterList[i],
                        ref objTypeCounter));
                }

                // Copy Counter List
                objAuthCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter objTypeCounter = null;
                    objAuthCounter.CopyCounterList.Add(CUser.ConvertTypeCounter(
                        source.AuthCounter.CopyCounterList[i],
                        ref objTypeCounter));
                }

                //Print Counter List
                objAuthCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter objTypeCounter = null;
                    objAuthCounter.PrintCounterList.Add(CUser.ConvertTypeCounter(
                        source.AuthCounter.PrintCounterList[i],
                        ref objTypeCounter));
                }

                //ScanFax Counter List
                objAuthCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter objTypeCounter = null;
                    objAuthCounter.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(
                        source.AuthCounter.ScanFaxCounterList[i],
                        ref objTypeCounter));
                }

                // TotalSize Counter List
                objAuthCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounterCollection();
                for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                {
                    // Size counters follow the same per-entry pattern, using ConvertSizeCounter.
                    DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter objSizeCounter = null;
                    objAuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(
                        source.AuthCounter.TotalSizeCounterList[i],
                        ref objSizeCounter));
                }
            }
            #endregion

            #region CUserReferLevelSetting

            // 省略可
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CUserReferLevelSetting objReferLevelSetting = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            // These reads are outside the null check on source.AuthUserSetting, so ConvertItem
            // needs both source and dest settings, including ReferLicence, to be present.
            objReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            objReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            #endregion

            #region CUserReferGroupSetting

            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CUserReferGroupSetting objReferGroupSetting = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CUserReferLicenceGroup objLicenceGroup ;

            // Twenty group entries numbered "1" to "20" are appended regardless of the source.
            // They go onto whatever list the newly created settings object holds.
            for (int i = 1; i <= 20; i++)
            {
                objLicenceGroup = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                objLicenceGroup.ReferGroupNo = i.ToString();
                objReferGroupSetting.ReferGroupList.Add(objLicenceGroup);
            }

            #endregion

            // Through GetEditFlag, a V32 NotRegistered user ends up with the flag Registered.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// バックアップデータ用コンバート
        /// </summary>
        /// <param name="source">バージョンタイプ【V32】CAuthUserSetting</param>
        /// <returns>バージョンタイプ【V716】CAuthUserSetting</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting source,
            ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting dest,
            CAppOption oAppOption)
        {
            // ConvertItem always passes null here, so in that path this always creates a new
            // object.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting();
            }

            dest.AuthNo = source.AuthNo;
            dest.UserType = source.UserType;
            dest.Address = source.Address;
            dest.UserName = source.UserName;
            dest.OverWritePassword = source.OverWritePassword;
            dest.Password = source.Password;

            #region CTrackID
            // 省略可
            dest.TargetTrackType = source.TargetTrackType;
            dest.TrackID = source.TrackID;
            dest.TrackName = source.TrackName;
            // SynchronizedTrack is derived from TrackName: a non-empty name gives "On", and null
            // or "" gives "Off".
            if(!String.IsNullOrEmpty(dest.TrackName))
            {
                dest.SynchronizedTrack = "On";
            }
            else
            {
                dest.SynchronizedTrack = "Off";
            }
            #endregion

            #region CFunctionLimit
            // FunctionLimit is taken from dest rather than created, so the V716 settings object
            // must provide it.
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CFunctionLimit objFunctionLimit = dest.FunctionLimit;
            objFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            objFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            objFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            objFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            objFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            objFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
            objFunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

            #region Print
            // Print rule: disabled gives "Off". Enabled with the color option gives "All". Enabled
            // without it gives "BlackOnly" only if BwPrint.IsPrint is true; otherwise EnablePrint2
            // keeps the value the new object started with.
            if (source.FunctionLimit.IsEnablePrint)
            {
                // oAppOption is dereferenced whenever a function is enabled, so it must not be
                // null in that case.
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    objFunctionLimit.EnablePrint2 = "All";
                }
                else
                {
                    if (source.BwPrint.IsPrint)
                    {
                        objFunctionLimit.EnablePrint2 = "BlackOnly";
                    }
                }
            }
            else
            {
                objFunctionLimit.EnablePrint2 = "Off";
            }
            #endregion

            #region PrintSend
            // PrintSend follows the Print rule and is also keyed on the black-and-white print
            // flag.
            if (source.FunctionLimit.IsEnablePrintSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    objFunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    if (source.BwPrint.IsPrint)
                    {
                        objFunctionLimit.EnablePrintSend2 = "BlackOnly";
                    }
                }
            }
            else
            {
                objFunctionLimit.EnablePrintSend2 = "Off";
            }
            #endregion

            #region Scan

            // Unlike Print, Scan does not check BwPrint, so an enabled scan without the color
            // option always becomes "BlackOnly".
            if (source.FunctionLimit.IsEnableScan)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    objFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    objFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                objFunctionLimit.EnableScan2 = "Off";
            }
            #endregion

            #region Copy
            // Copy follows the Print rule, including leaving EnableCopy2 unchanged when
            // black-and-white printing is off.
            if (source.FunctionLimit.IsEnableCopy)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    objFunctionLimit.EnableCopy2 = "All";
                }
                else
                {
                    if (source.BwPrint.IsPrint)
                    {
                        objFunctionLimit.EnableCopy2 = "BlackOnly";
                    }
                }
            }
            else
            {
                objFunctionLimit.EnableCopy2 = "Off";
            }
            #endregion

            #region FaxSend
            // FaxSend follows the Scan rule, with no BwPrint check.
            if (source.FunctionLimit.IsEnableFaxSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    objFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    objFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                objFunctionLimit.EnableFaxSend2 = "Off";
            }
            #endregion
            #endregion

            #region CTotalPrint
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTotalPrint objTotalPrint = dest.TotalPrint;
            objTotalPrint.Limit = source.TotalPrint.Limit;
            objTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
            #endregion

            #region CBWPrint
            // The function rules above read source.BwPrint, not dest, so copying the
            // black-and-white block after them does not change their outcome.
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CBwPrint objBwPrint = dest.BwPrint;
            objBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            objBwPrint.IsPrint = source.BwPrint.IsPrint;
            objBwPrint.Limit = source.BwPrint.Limit;
            #endregion

            #region CColorPrint
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CColorPrint objColorPrint = dest.ColorPrint;
            objColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            objColorPrint.IsPrint = source.ColorPrint.IsPrint;
            objColorPrint.Limit = source.ColorPrint.Limit;
            #endregion

            #region CColorSend
            dest.ColorSend.IsSend = source.ColorSend.IsSend;
            #endregion

            #region CUserBoxLimit
            // Both limit pairs, Limit/IsLimitOn and LimitOn/LimitValue, are copied unchanged
            // without being reconciled.
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CUserBoxLimit objBoxNumberLimit = dest.BoxNumberLimit;
            objBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            objBoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            objBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            objBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
            #endregion

            return dest;
        }

        /// <summary>
        /// バックアップデータ用コンバート
        /// </summary>
        /// <param name="source">バージョンタイプ【V32】CTypeCounter</param>
        /// <param name="dest">バージョンタイプ【V716】CTypeCounter</param>
        /// <returns>バージョンタイプ【V716】CTypeCounter</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter source,
            ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter();
            }
            // Only the counter type and count are carried over, with no mapping of the type value.
            dest.CounterType = source.CounterType; //★必須★
            dest.Count = source.Count; //★必須★

            return dest;
        }

        /// <summary>
        /// バックアップデータ用コンバート
        /// </summary>
        /// <param name="source">バージョンタイプ【V32】CSizeCounter</param>
        /// <param name="dest">バージョンタイプ【V716】CSizeCounter</param>
        /// <returns>バージョンタイプ【V716】CSizeCounter</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter source,
            ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter();
            }
            // The size code and count are copied unchanged.
            dest.SizeCode = source.SizeCode;//★必須★
            dest.Count = source.Count; //★必須★

            return dest;
        }

        #endregion
    }
}
