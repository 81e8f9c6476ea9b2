/*
 * Converts user authentication records, each a user setting plus usage counters, from the older
 * data objects into the newer ones. CreateCollection and MoveCollection work as the track versions
 * do: one builds a fresh list, and the other writes converted source entries into existing
 * destination entries flagged Modified or Deleted, in list order. ConvertItem hands the setting to
 * ConvertAuthUserSetting and each counter list to ConvertTypeCounter or ConvertSizeCounter. It
 * then fills the reference-licence level and groups and maps the edit flag. The CAppOption passed
 * through every call decides whether an allowed function becomes "All" or "BlackOnly".
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.UserAuth
{
    /// <summary>
    /// ユーザー情報のコレクションクラスのCDataConvert
    /// </summary>
    public class CUser
    {
        #region "Public static method"

        /// <summary>
        /// ユーザー情報のコレクションクラスを生成
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfoCollection oCollection = new bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfoCollection();

            foreach (DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo oItem in sourceList)
            {
                // The same oAppOption is used for every entry; a null source element is added as
                // null because ConvertItem returns null for it.
                oCollection.Add(CUser.ConvertItem(source: oItem, dest: null, oAppOption: oAppOption));
            }

            return oCollection;
        }

        /// <summary>
        /// ユーザー情報のコレクションクラスの変更対象を最新データのコレクションにコピー
        /// </summary>
        /// <param name="sourceList">移動元list</param>
        /// <param name="destList">移動先list</param>
        /// <param name="intStartIndex">移動先検索開始位置</param>
        /// <returns>コピーした件数</returns>
        public static int MoveCollection(bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection sourceList, ref bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Holds, in ascending order, the destination positions flagged Modified or Deleted; it
            // stays null until the first one is found.
            int[] intEditIndexArray = null;
            int intEditArrayCount = 0;  //編集済み配列の個数
            // Both the cursor into intEditIndexArray and the number of converted entries returned.
            int intEditedIndex = 0; //編集データ検索位置

            int intIndex;

            // destList is never reassigned, so the caller's list is kept and only its entries are
            // overwritten.
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfoCollection destList2 = destList;

            // Copying happens only when the start position is within the destination list.
            // Otherwise the result is 0.
            if ((intStartIndex <= destList2.Count - 1))
            {

                // Collects edited positions from intStartIndex onward. Example: start 0 with flags
                // Deleted, other, Modified gives positions {0, 2}.
                for (intIndex = intStartIndex; (intIndex <= destList2.Count - 1); intIndex++)
                {
                    switch (destList2[intIndex].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            Array.Resize(array: ref intEditIndexArray, newSize: intEditArrayCount + 1);
                            intEditIndexArray[intEditArrayCount] = intIndex;
                            intEditArrayCount = (intEditArrayCount + 1);
                            break;
                        default:
                            break;
                    }
                }

                // With no edited positions the source list is not read and 0 is returned.
                if ((intEditArrayCount > 0))
                {
                    // Pairs qualifying source entries with collected positions in order. With
                    // positions {0, 2} and source flags Modified, Registered, Modified, the first
                    // entry goes to position 0 and the second to position 2. The loop ends before
                    // the third, returning 2.
                    foreach (bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo oItem in sourceList)
                    {
                        if ((intEditedIndex >= intEditArrayCount))
                        {
                            break;
                        }
                        // Only Registered, Modified or Deleted source entries are converted;
                        // others are skipped without using a position.
                        switch (oItem.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted:

                                DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfoCollection oCollection = destList2;

                                // Overwrites the existing destination user in place. Sources
                                // beyond the edited positions are not converted.
                                CUser.ConvertItem(source: oItem, dest: oCollection[intEditIndexArray[intEditedIndex]], oAppOption: oAppOption);

                                intEditedIndex = (intEditedIndex + 1);

                                break;
                            default: //nop
                                break;
                        }
                    }
                }
            }

            // At most the number of collected positions.
            return intEditedIndex;
        }

        /// <summary>
        /// ユーザー情報を最新データに変換
        /// </summary>
        /// <param name="source">変換するデータ</param>
        /// <param name="dest">変換先のデータ</param>
        /// <returns>変換後のデータ(変換元に情報なしの場合はnull)</returns>
        public static bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfo ConvertItem(
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo source,
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfo dest,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            // A null source returns null and leaves any supplied dest unchanged.
            if ((source == null))
            {
                return null;
            }

            if ((dest == null))
            {
                dest = new bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfo();
            }

            // Starting from null makes ConvertAuthUserSetting build a new setting, which replaces
            // the one dest held.
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting oAuthUserSetting = null;

            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfo oDest = dest;
            // When the source has no user setting, dest keeps its existing AuthUserSetting.
            if ((source.AuthUserSetting != null))
            {
                oDest.AuthUserSetting = CUser.ConvertAuthUserSetting(source: source.AuthUserSetting, dest: ref oAuthUserSetting, oAppOption: oAppOption);
            }


            // Without a source counter the destination keeps its current AuthCounter. With one, a
            // new counter and new lists are built, so the lists match the source element for
            // element.
            if ((source.AuthCounter != null))
            {

                oDest.AuthCounter = new bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthCounter();
                DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthCounter oDest2 = oDest.AuthCounter;

                // AuthNo and UserType here come from the source counter, separately from the
                // copies ConvertAuthUserSetting takes from the source user setting.
                oDest2.AuthNo = source.AuthCounter.AuthNo;
                oDest2.UserType = source.AuthCounter.UserType;

                int intIndex = 0;
                oDest2.TotalCounterList = new bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();

                // Each element is converted into a fresh object because oDest3 starts null; the
                // copy, print, scan-fax and size lists follow the same pattern.
                for (intIndex = 0; (intIndex <= source.AuthCounter.TotalCounterList.Count - 1); intIndex++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oDest3 = null;
                    oDest2.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList[intIndex], ref oDest3));
                }

                oDest2.CopyCounterList = new bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (intIndex = 0; (intIndex <= source.AuthCounter.CopyCounterList.Count - 1); intIndex++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oDest4 = null;
                    oDest2.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList[intIndex], ref oDest4));
                }

                oDest2.PrintCounterList = new bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (intIndex = 0; (intIndex <= source.AuthCounter.PrintCounterList.Count - 1); intIndex++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oDest5 = null;
                    oDest2.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList[intIndex], ref oDest5));
                }

                oDest2.ScanFaxCounterList = new bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (intIndex = 0; (intIndex <= source.AuthCounter.ScanFaxCounterList.Count - 1); intIndex++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oDest6 = null;
                    oDest2.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intIndex], ref oDest6));
                }

                oDest2.TotalSizeCounterList = new bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounterCollection();

                for (intIndex = 0; (intIndex <= source.AuthCounter.TotalSizeCounterList.Count - 1); intIndex++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter oDest7 = null;
                    oDest2.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intIndex], ref oDest7));
                }
            }


            //リファレンスライセンス・権限レベルの判定
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CUserReferLevelSetting oUserReferLevelSetting = oDest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            // The refer level is copied into the AuthUserSetting reached through oDest, which is
            // the setting just assigned above when the source had one.
            oUserReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            oUserReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;


            //リファレンスライセンス・グループのコレクションクラスを生成
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CUserReferGroupSetting oCollection = oDest.AuthUserSetting.ReferLicence.ReferGroupSetting;

            // Appends twenty groups numbered "1" through "20" as strings, setting only
            // ReferGroupNo. The list is not cleared first, so the groups add to whatever
            // ReferGroupList already holds.
            for (int intIndex = 1; (intIndex <= 20); intIndex++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CUserReferLicenceGroup oItem = new bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                oItem.ReferGroupNo = intIndex.ToString();


                oCollection.ReferGroupList.Add(oItem);
            }


            // The two object models use separate edit-flag enums, so the value is mapped rather
            // than assigned.
            oDest.EditFlag = DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.GetEditFlag(source.EditFlag);

            oDest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            // Returns the supplied dest itself when one was given, which is why MoveCollection can
            // ignore the result.
            return dest;
        }  // end function 


        #region "Private method"

        /// <summary>
        /// Copies the user's identity, password, track link and limit fields, and turns each
        /// boolean function flag into a three-valued string using oAppOption. Unlike the track
        /// conversion, the color print flags do not affect those strings.
        /// </summary>
        public static bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(
                bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting source,
                ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting dest,
                DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            if ((dest == null))
            {
                dest = new bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting();
            }

            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting oDest = dest;
            oDest.AuthNo = source.AuthNo;
            oDest.UserType = source.UserType;
            oDest.Address = source.Address;
            oDest.UserName = source.UserName;
            oDest.OverWritePassword = source.OverWritePassword;
            oDest.Password = source.Password;
            oDest.TargetTrackType = source.TargetTrackType;
            oDest.TrackID = source.TrackID;
            oDest.TrackName = source.TrackName;
            // SynchronizedTrack follows the track name copied just above: a null or empty name
            // gives "Off", any other name gives "On".
            if (string.IsNullOrEmpty(oDest.TrackName))
            {
                oDest.SynchronizedTrack = "Off";
            }
            else
            {
                oDest.SynchronizedTrack = "On";
            }

            //機能制限
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CFunctionLimit oFunctionLimit = oDest.FunctionLimit;
            // The boolean flags are kept as they are, alongside the string fields derived from
            // them below; IsEnableBox is copied but has no string counterpart.
            oFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            oFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            oFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            oFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            oFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            oFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
            // Each function maps the same way: false gives "Off"; true gives "All" when
            // BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise. For example,
            // IsEnableCopy true with the option unset yields EnableCopy2 "BlackOnly". The same
            // rule repeats for print-send, scan, copy and fax send.
            if ((source.FunctionLimit.IsEnablePrint))
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oFunctionLimit.EnablePrint2 = "All";
                }
                else
                {
                    oFunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                oFunctionLimit.EnablePrint2 = "Off";
            }
            if ((source.FunctionLimit.IsEnablePrintSend))
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oFunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    oFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                oFunctionLimit.EnablePrintSend2 = "Off";
            }
            if ((source.FunctionLimit.IsEnableScan))
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    oFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                oFunctionLimit.EnableScan2 = "Off";
            }
            if ((source.FunctionLimit.IsEnableCopy))
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oFunctionLimit.EnableCopy2 = "All";
                }
                else
                {
                    oFunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                oFunctionLimit.EnableCopy2 = "Off";
            }
            if ((source.FunctionLimit.IsEnableFaxSend))
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    oFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                oFunctionLimit.EnableFaxSend2 = "Off";
            }

            //印刷枚数制限
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTotalPrint oTotalPrint = oDest.TotalPrint;
            // Limits are written into the TotalPrint, BwPrint, ColorPrint, ColorSend and
            // BoxNumberLimit objects that dest already holds, so those members must exist on dest
            // and on source.
            oTotalPrint.Limit = source.TotalPrint.Limit;
            oTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;


            //モノクロ印刷
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CBwPrint oBwPrint = oDest.BwPrint;
            oBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            oBwPrint.IsPrint = source.BwPrint.IsPrint;
            oBwPrint.Limit = source.BwPrint.Limit;

            //フルカラー印刷
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CColorPrint oColorPrint = oDest.ColorPrint;
            oColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            oColorPrint.IsPrint = source.ColorPrint.IsPrint;
            oColorPrint.Limit = source.ColorPrint.Limit;

            //フルカラー送信
            oDest.ColorSend.IsSend = source.ColorSend.IsSend;

            //ボックス制限
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CUserBoxLimit oBoxNumberLimit = oDest.BoxNumberLimit;
            // Both limit pairs, IsLimitOn with Limit and LimitOn with LimitValue, are copied
            // unchanged.
            oBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            oBoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            oBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            oBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }  // end function 


        /// <summary>
        /// Copies the counter type and count into dest, creating dest when null; the caller's
        /// variable receives it through ref.
        /// </summary>
        public static bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if ((dest == null))
            {
                dest = new bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter();
            }

            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oDest = dest;
            oDest.CounterType = source.CounterType;
            oDest.Count = source.Count;

            return dest;
        }  // end function 

        /// <summary>
        /// Same as ConvertTypeCounter, but for per-size counters keyed by SizeCode.
        /// </summary>
        public static bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if ((dest == null))
            {
                dest = new bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter();
            }

            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter oDest = dest;
            oDest.SizeCode = source.SizeCode;
            oDest.Count = source.Count;

            return dest;
        }  // end function 

        #endregion


        #endregion
    }  // end class 
}
