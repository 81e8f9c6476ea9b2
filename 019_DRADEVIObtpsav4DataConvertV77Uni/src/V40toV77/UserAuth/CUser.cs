/*
 * Converts user records from the V40 user-authentication model into the V77 model, with CAppOption
 * deciding how enabled functions translate into color permissions. CreateCollection converts every
 * source user into a new list. MoveCollection overwrites existing destination slots flagged
 * Modified or Deleted, from a start index on, with source users flagged Registered, Deleted or
 * Appended, pairing them in order and returning the number written. ConvertItem builds a fresh
 * user setting through ConvertAuthUserSetting and copies authentication data except for biometric
 * entries. It also rebuilds the counter lists, copies the refer level and adds twenty default
 * refer groups.
 */
using System;

using V40UserAuth = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth;
using V40Parameter = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter;
using V40Common = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common;

using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter;
using CCommon = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.UserAuth
{
    /// <summary>
    /// コレクションデータ移送用クラス
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// CUserInfoCollection生成関数
        /// </summary>
        /// <param name="sourceList">今回分</param>
        /// <returns>CUserInfoCollection</returns>
        public static CUserInfoCollection CreateCollection(V40UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // Returns a new list on each call; oAppOption is passed unchanged to each conversion,
            // and a null source entry becomes a null element.
            CUserInfoCollection destList = new CUserInfoCollection();
            foreach (V40UserAuth.CUserInfo data in sourceList)
            {
                destList.Add(ConvertItem(data, null, oAppOption));
            }

            return destList;
        }

        /// <summary>
        /// 上書きデータ作成関数
        /// </summary>
        /// <param name="sourceList">今回分</param>
        /// <param name="destList">データ一式</param>
        /// <param name="intStartIndex">途中から上書きする為の開始位置</param>
        /// <returns>M3251-02用カウンターオーバーフローフローチェック用: 処理されたデータ数 by2014.11.29</returns>
        public static int MoveCollection(V40UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // Destination indices eligible for overwrite, grown one element at a time;
            // NeedMoveCount tracks its length and moveCount the next index to fill.
            int[] NeedMoveFlags = null;
            int NeedMoveCount = 0;
            int moveCount = 0;
            // Uses the same overwrite rule as the track list. Only slots at or after intStartIndex
            // flagged Modify or Delete are overwritten, and only when intStartIndex is at most
            // Count - 1.
            if (intStartIndex <= (destList.Count - 1))
            {
                for (int intLoop = intStartIndex; intLoop <= (destList.Count - 1); intLoop++)
                {
                    // Eligibility depends only on the destination's V77 edit flag, and slots
                    // before intStartIndex are skipped.
                    CEnumDefine.EEditFlag createFlag = destList[intLoop].EditFlag;

                    if ((createFlag == CEnumDefine.EEditFlag.Modified)
                        || (createFlag == CEnumDefine.EEditFlag.Deleted))
                    {
                        // Copies the old array whole into one that is one element longer and
                        // stores the new index last; with slots 0 and 2 flagged, the array ends as
                        // {0, 2}.
                        int[] dimResult2 = NeedMoveFlags;
                        NeedMoveFlags = new int[NeedMoveCount + 1];
                        if (dimResult2 != null)
                            Array.Copy(dimResult2, NeedMoveFlags, Math.Min(NeedMoveCount + 1, dimResult2.Length));
                        NeedMoveFlags[NeedMoveCount] = intLoop;
                        NeedMoveCount = NeedMoveCount + 1;
                    }
                }

                if (NeedMoveCount > 0)
                {
                    foreach (V40UserAuth.CUserInfo data in sourceList)
                    {
                        // Source flags use the V40 enum, a separate type from the V77 enum checked
                        // on the destination.
                        V40Common.CEnumDefine.EEditFlag src = data.EditFlag;
                        // Each qualifying source user consumes the next flagged slot. Qualifying
                        // users beyond the number of flagged slots are not moved.
                        if ((src == V40Common.CEnumDefine.EEditFlag.Registered)
                            || (src == V40Common.CEnumDefine.EEditFlag.Deleted)
                            || (src == V40Common.CEnumDefine.EEditFlag.Appended))
                        {
                            // The limit is checked only after an entry qualifies, so
                            // non-qualifying entries keep being scanned, but the result equals
                            // stopping at the first extra qualifying user. Example: two flagged
                            // slots and three qualifying users write the first two and return 2.
                            if (moveCount >= NeedMoveCount)
                                break;
                            // Overwrites the destination object in place; the return value is not
                            // needed because the slot already holds that object.
                            ConvertItem(data, destList[NeedMoveFlags[moveCount]], oAppOption);
                            moveCount++;
                        }
                    }
                }
            }

            // M3251-02用 カウンターオーバーフローフローチェック用: 処理件数返却
            return moveCount;
        }


        /// <summary>
        /// CUserInfo移送関数
        /// </summary>
        /// <param name="source">移送元</param>
        /// <param name="dest">移送先</param>
        /// <param name="oAppOption"></param>
        /// <returns></returns>
        public static CUserInfo ConvertItem(V40UserAuth.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
        {
            // A null source returns null before a destination is created.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new CUserInfo();
            }

            //Step1: ユーザー基礎情報の移送
            CAuthUserSetting sourceUser = null;
            // destUser and dest are the same object; both names are used below.
            CUserInfo destUser = dest;

            if (source.AuthUserSetting != null)
            {
                // sourceUser is null here, so ConvertAuthUserSetting creates a new
                // CAuthUserSetting and the destination's previous setting is replaced, not
                // updated; later steps that write CardAuthData and the refer settings write into
                // this new object.
                destUser.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref sourceUser, oAppOption);
            }

            if (source.UserAuthData != null)
            {
                // Authentication data is written into the UserAuthData object the destination
                // already holds rather than into a new one.
                CUserAuthData destUserData = destUser.UserAuthData;

                // For BiometricAuth none of these fields, nor CardAuthData, is copied, so the
                // destination keeps the values it had; any other method value, including null,
                // copies all of them.
                if (source.UserAuthData.DeviceAuthMethod != "BiometricAuth")
                {
                    //生体データは、V2.0.0の注様より移送を行わない
                    destUserData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    destUserData.AuthNo = source.UserAuthData.AuthNo;
                    destUserData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    destUserData.AuthData = source.UserAuthData.AuthData;
                    destUserData.CardType = source.UserAuthData.CardType;
                    // CardAuthData goes onto the setting created in Step1, so this must run after
                    // it; it is read from the source's AuthUserSetting, not from UserAuthData.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }

            //Step2: ユーザーカウンター情報の移送
            if (source.AuthCounter != null)
            {
                // A fresh counter replaces any previous one; with no source counter the
                // destination keeps its old AuthCounter.
                destUser.AuthCounter = new CAuthCounter();
                CAuthCounter destCounter = destUser.AuthCounter;

                destCounter.AuthNo = source.AuthCounter.AuthNo;
                destCounter.UserType = source.AuthCounter.UserType;

                int intLoop = 0;
                // Each of the five lists is rebuilt in source order, with destTypeCounter or
                // destSizeCounter reset to null so every element is a new object; every source
                // list must be non-null, since its Count is read.
                destCounter.TotalCounterList =
                        new CTypeCounterCollection();
                for (intLoop = 0; intLoop <= (source.AuthCounter.TotalCounterList.Count - 1);
                    intLoop++)
                {
                    CTypeCounter destTypeCounter = null;
                    destCounter.TotalCounterList.Add(
                        ConvertTypeCounter(source.AuthCounter.TotalCounterList[intLoop],
                        ref destTypeCounter));
                }

                destCounter.CopyCounterList =
                        new CTypeCounterCollection();
                for (intLoop = 0; intLoop <= (source.AuthCounter.CopyCounterList.Count - 1);
                    intLoop++)
                {
                    CTypeCounter destTypeCounter = null;
                    destCounter.CopyCounterList.Add(
                        ConvertTypeCounter(source.AuthCounter.CopyCounterList[intLoop],
                        ref destTypeCounter));
                }

                destCounter.PrintCounterList =
                        new CTypeCounterCollection();
                for (intLoop = 0; intLoop <= (source.AuthCounter.PrintCounterList.Count - 1);
                    intLoop++)
                {
                    CTypeCounter destTypeCounter = null;
                    destCounter.PrintCounterList.Add(
                        ConvertTypeCounter(source.AuthCounter.PrintCounterList[intLoop],
                        ref destTypeCounter));
                }

                destCounter.ScanFaxCounterList =
                        new CTypeCounterCollection();
                for (intLoop = 0; intLoop <= (source.AuthCounter.ScanFaxCounterList.Count - 1);
                    intLoop++)
                {
                    CTypeCounter destTypeCounter = null;
                    destCounter.ScanFaxCounterList.Add(
                        ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intLoop],
                        ref destTypeCounter));
                }

                destCounter.TotalSizeCounterList =
                        new CSizeCounterCollection();
                for (intLoop = 0; intLoop <= (source.AuthCounter.TotalSizeCounterList.Count - 1);
                    intLoop++)
                {
                    CSizeCounter destSizeCounter = null;
                    destCounter.TotalSizeCounterList.Add(
                        ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intLoop],
                        ref destSizeCounter));
                }
            }

            // v2.0.2 - C1000プラグイン機能拡張対応
            CUserReferLevelSetting tempUserReferLevelSetting = destUser.AuthUserSetting.ReferLicence.ReferLevelSetting;
            // Reads the refer level straight from the source setting, so the source must carry
            // AuthUserSetting with ReferLicence and ReferLevelSetting; the target objects come
            // from the setting created in Step1.
            tempUserReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            tempUserReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            //----グループ参照権限情報
            CUserReferGroupSetting tempUserReferGroupSetting = destUser.AuthUserSetting.ReferLicence.ReferGroupSetting;
            
            // グループ参照権限情報は旧モデルにないので 1 ~ 20のデフォルト設定値を作成します。
            for (int i = 1; i <= 20; i++)
            {
                // Each default group sets only ReferGroupNo, the loop counter as text from "1" to
                // "20"; all other fields keep their constructor values.
                CUserReferLicenceGroup tempUserReferLicenceGroup = new CUserReferLicenceGroup();
                tempUserReferLicenceGroup.ReferGroupNo = i.ToString();
                // Groups are appended to the list rather than replacing what it already holds.
                tempUserReferGroupSetting.ReferGroupList.Add(tempUserReferLicenceGroup);
            }

            // The edit flag is translated after all data has been copied, via CCommon.GetEditFlag;
            // MoveCollection tests this V77 flag on destination slots.
            destUser.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            destUser.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// CAuthUserSetting移送関数
        /// </summary>
        /// <param name="source">移送元</param>
        /// <param name="dest">移送先</param>
        /// <returns></returns>
        public static CAuthUserSetting ConvertAuthUserSetting(V40Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
        {
            // Scalars are copied directly, while FunctionLimit, TotalPrint, BwPrint, ColorPrint,
            // ColorSend and BoxNumberLimit are written into objects the destination already holds,
            // so a new CAuthUserSetting must supply them and the source must have the matching
            // parts.
            if (dest == null)
            {
                dest = new CAuthUserSetting();
            }

            CAuthUserSetting destUser = dest;
            destUser.AuthNo = source.AuthNo;
            destUser.UserType = source.UserType;
            destUser.Address = source.Address;
            destUser.UserName = source.UserName;
            destUser.OverWritePassword = source.OverWritePassword;
            destUser.Password = source.Password;
            destUser.TargetTrackType = source.TargetTrackType;
            destUser.TrackID = source.TrackID;
            destUser.TrackName = source.TrackName;
            destUser.IconID = source.IconID;
            //トラック情報がある場合
            if (String.IsNullOrEmpty(destUser.TrackName) == false)
            {
                // The test uses the TrackName just copied from the source: any non-empty name,
                // such as "A", sets On, while null or an empty string falls to Off below.
                destUser.SynchronizedTrack = "On";
            }
            //トラック情報がない場合
            else
            {
                destUser.SynchronizedTrack = "Off";
            }

            // The eight boolean switches are copied as they are; five of them also drive the
            // string permissions below, while IsEnableBox, IsEnableAddressManualInput and
            // IsEnableScanToUsb get no string counterpart.
            CFunctionLimit destFunctionLimit = destUser.FunctionLimit;
            destFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            destFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            destFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            destFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            destFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            destFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
            destFunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
            destFunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

            // 印刷
            if (source.FunctionLimit.IsEnablePrint == true)
            {
                // カラー可能なら
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    // Print, print send, scan, copy and fax send all map the same way: false gives
                    // Off, true gives All when BulkFunctionConvertTrueIsColor is set and BlackOnly
                    // otherwise. Example: IsEnableCopy true with the option false gives
                    // EnableCopy2 BlackOnly. oAppOption is read only for switches that are true,
                    // so it may be null only when all five are false.
                    destFunctionLimit.EnablePrint2 = "All";
                }
                // モノクロのみ可能なら
                else
                {
                    destFunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            // 禁止なら
            else
            {
                destFunctionLimit.EnablePrint2 = "Off";
            }

            // プリント送信
            if (source.FunctionLimit.IsEnablePrintSend == true)
            {
                // カラー可能なら
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    destFunctionLimit.EnablePrintSend2 = "All";
                }
                // モノクロのみ可能なら
                else
                {
                    destFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            // 禁止なら
            else
            {
                destFunctionLimit.EnablePrintSend2 = "Off";
            }
            // スキャン
            if (source.FunctionLimit.IsEnableScan == true)
            {
                // カラー可能なら
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    destFunctionLimit.EnableScan2 = "All";
                }
                // モノクロのみ可能なら
                else
                {
                    destFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            // 禁止なら
            else
            {
                destFunctionLimit.EnableScan2 = "Off";
            }
            // コピー
            if (source.FunctionLimit.IsEnableCopy == true)
            {
                // カラー可能なら
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    destFunctionLimit.EnableCopy2 = "All";
                }
                // モノクロのみ可能なら
                else
                {
                    destFunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            // 禁止なら
            else
            {
                destFunctionLimit.EnableCopy2 = "Off";
            }
            // ファクスtoリモート
            if (source.FunctionLimit.IsEnableFaxSend == true)
            {
                // カラー可能なら
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    destFunctionLimit.EnableFaxSend2 = "All";
                }
                // モノクロのみ可能なら
                else
                {
                    destFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            // 禁止なら
            else
            {
                destFunctionLimit.EnableFaxSend2 = "Off";
            }

            // Print limits are copied field by field into the destination's existing objects and
            // are not affected by the AppOption mapping above.
            CTotalPrint destTotal = destUser.TotalPrint;
            destTotal.Limit = source.TotalPrint.Limit;
            destTotal.IsLimitOn = source.TotalPrint.IsLimitOn;

            CBwPrint destBW = destUser.BwPrint;
            destBW.IsLimitOn = source.BwPrint.IsLimitOn;
            destBW.IsPrint = source.BwPrint.IsPrint;
            destBW.Limit = source.BwPrint.Limit;

            CColorPrint destColor = destUser.ColorPrint;
            destColor.IsLimitOn = source.ColorPrint.IsLimitOn;
            destColor.IsPrint = source.ColorPrint.IsPrint;
            destColor.Limit = source.ColorPrint.Limit;
            destUser.ColorSend.IsSend = source.ColorSend.IsSend;

            // Both limit pairs, IsLimitOn with Limit and LimitOn with LimitValue, are copied
            // unchanged.
            CUserBoxLimit destBoxLimit = destUser.BoxNumberLimit;
            destBoxLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            destBoxLimit.Limit = source.BoxNumberLimit.Limit;
            destBoxLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            destBoxLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        /// <summary>
        /// CTypeCounter移送関数
        /// </summary>
        /// <param name="source">移送元</param>
        /// <param name="dest">移送先</param>
        /// <returns></returns>
        public static CTypeCounter ConvertTypeCounter(V40Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            // Allocates when the ref argument is null, copies CounterType and Count, and returns
            // the same object; ConvertItem passes null each time, so every list element is new.
            if (dest == null)
            {
                dest = new CTypeCounter();
            }

            CTypeCounter destType = dest;
            destType.CounterType = source.CounterType;
            destType.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// CSizeCounter移送関数
        /// </summary>
        /// <param name="source">移送元</param>
        /// <param name="dest">移送先</param>
        /// <returns></returns>
        public static CSizeCounter ConvertSizeCounter(V40Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            // Same pattern for size counters, copying SizeCode and Count into a new or supplied
            // object.
            if (dest == null)
            {
                dest = new CSizeCounter();
            }

            CSizeCounter destType = dest;
            destType.SizeCode = source.SizeCode;
            destType.Count = source.Count;

            return dest;
        }
    }
}
