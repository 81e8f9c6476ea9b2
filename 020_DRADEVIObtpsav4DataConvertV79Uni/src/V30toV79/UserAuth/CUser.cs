/*
 * Converts V3.0 user-authentication records, with their settings and usage counters, into V7.9
 * user records, and uses an application option to decide how enabled functions map to colour
 * levels. CreateCollection converts each source item into a new list. MoveCollection overwrites,
 * in place, the destination items from a start index that are flagged Appended or Modified, using
 * the source items flagged Registered, Appended or Modified in order. ConvertItem drives the
 * per-record work: it calls ConvertAuthUserSetting for the settings and the two counter helpers
 * for each counter entry, then fills the reference-level and reference-group data. The CAppOption
 * is only passed through until it reaches ConvertAuthUserSetting.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v3.DataObjectV30;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common;
using v3UserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using v3Param =DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;
using v3Enum = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using v4Param = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
using v4Enum = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth
{
    /// <summary>
    ///     ユーザー認証管理情報一覧 変換クラス
    /// </summary>
    public class CUser
    {
        #region publicメソッド

        /// <summary>
        ///     [CreateCollection]<br/>
        ///     処理概要 ： V3.0コレクションからV7.9DestListコレクションを作成する
        /// </summary>
        /// 
        /// <param name="sourceList">対象ソースリスト</param>
        /// 
        /// <returns>
        ///     処理結果
        /// </returns>
        public static CUserInfoCollection CreateCollection(v3UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            CUserInfoCollection retList = new CUserInfoCollection();
            foreach (v3UserAuth.CUserInfo userInfo in sourceList)
            {
                // Each source item becomes one new element in source order, and every call
                // receives the same oAppOption; a null item yields null from ConvertItem, and that
                // null is what is passed to Add.
                retList.Add(ConvertItem(userInfo, null, oAppOption));
            }
            return retList;
        }

        /// <summary>
        ///     [MoveCollection]<br/>
        ///     処理概要 ： V3.0コレクションのデータをV7.9コレクションデータに、
        ///                 指定位置から展開する（EditFlag対象データのみ）
        /// </summary>
        /// 
        /// <param name="sourceList"   >対象ソースリスト</param>
        /// <param name="destList"     >参照・対象先リスト</param>
        /// <param name="intStartIndex">対象先リストの開始位置</param>
        /// 
        /// <returns>
        ///     処理結果
        /// </returns>
        public static int MoveCollection(v3UserAuth.CUserInfoCollection sourceList,
                                          ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            //開始インデックス以降のデータで対象EditFlagのリストを作る
            int[] intArrIndex = null;
            // intCntIndex counts the destination slots collected, while intCntMove counts the
            // slots overwritten so far and is the result.
            int intCntIndex = 0;

            int intCntMove = 0;

            // This is the same test as intStartIndex < destList.Count: a start index at or past
            // the end moves nothing and returns 0.
            if (intStartIndex <= destList.Count - 1)
            {
                // Collects the positions, from intStartIndex onward, of destination users flagged
                // Appended or Modified; users with other flags keep their current data.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    v4Enum.EEditFlag eType = destList[i].EditFlag;

                    if (eType == v4Enum.EEditFlag.Appended || eType == v4Enum.EEditFlag.Modified)
                    {
                        // The array is enlarged by one per match and the old entries are copied
                        // over. The old length always equals intCntIndex, so every earlier index
                        // survives; for example, matches at 0 and 2 give {0} and then {0,2}.
                        int[] intArrOldIndex = intArrIndex;

                        intArrIndex = new int[intCntIndex + 1];
                        if (intArrOldIndex != null)
                        {
                            Array.Copy(intArrOldIndex, intArrIndex, Math.Min(intCntIndex + 1, intArrOldIndex.Length));
                        }
                        intArrIndex[intCntIndex] = i;
                        intCntIndex++;
                    }
                }

                // With no matching slot the source is not enumerated and 0 is returned.
                if (intCntIndex > 0)
                {
                    foreach (v3UserAuth.CUserInfo userInfo in sourceList)
                    {
                        // Stops as soon as every slot is filled. A shorter qualifying source
                        // leaves the trailing slots unchanged and returns fewer than the slot
                        // count.
                        if (intCntMove >= intCntIndex)
                        {
                            break;
                        }
                        v3Enum.EEditFlag eFlag = userInfo.EditFlag;
                        // Only Registered, Appended or Modified source users consume a slot.
                        // Example: with slots {0,2} and source flags [Modified, other, Appended],
                        // slot 0 gets the first user, slot 2 gets the third, and 2 is returned.
                        if (eFlag == v3Enum.EEditFlag.Registered ||
                            eFlag == v3Enum.EEditFlag.Appended ||
                            eFlag == v3Enum.EEditFlag.Modified)
                        {
                            // The existing list entry is converted in place, so the return value
                            // is not needed and destList itself is never reassigned.
                            ConvertItem(userInfo, destList[intArrIndex[intCntMove]], oAppOption);
                            
                            // カウント更新
                            intCntMove++;
                        }
                    }
                }
            }
            return intCntMove;
        }


        /// <summary>
        ///     [ConvertItem]<br/>
        ///     処理概要 ： V3.0のユーザー認証管理情報データをV7.9データに展開する
        /// </summary>
        /// 
        /// <param name="source">変換対象データ</param>
        /// <param name="dest"  >参照・変換先データ</param>
        /// 
        /// <returns>
        ///     変換データ
        /// </returns>
        public static CUserInfo ConvertItem(v3UserAuth.CUserInfo source,
                                              CUserInfo dest, CAppOption oAppOption)
        {
           
            // A null source yields null, and any supplied destination is left untouched.
            if (source == null)
            {
                return null;
            }
           
            if (dest == null)
            {
                dest = new CUserInfo();
            }

            
            // authUserSetting starts null, so ConvertAuthUserSetting always builds a new settings
            // object and replaces any existing dest.AuthUserSetting. When the source has no
            // settings, dest.AuthUserSetting keeps its previous value.
            v4Param.CAuthUserSetting authUserSetting = null;
            if (source.AuthUserSetting != null)
            {
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref authUserSetting, oAppOption);
            }
            
            
            // ユーザーカウンタ
            if (source.AuthCounter != null)
            {
                // A new counter replaces any previous one; without a source counter, the
                // destination keeps its old counter.
                dest.AuthCounter = new v4Param.CAuthCounter();
                v4Param.CAuthCounter v4Data = dest.AuthCounter;
            
                v4Data.AuthNo = source.AuthCounter.AuthNo;
                v4Data.UserType = source.AuthCounter.UserType;
            
                int nIndex = 0;
            
                // Each of the five counter lists is rebuilt from scratch with one converted entry
                // per source entry, in order, so existing entries are dropped. Each source list
                // must be non-null.
                v4Data.TotalCounterList = new v4Param.CTypeCounterCollection();
                for (nIndex = 0; nIndex <= source.AuthCounter.TotalCounterList.Count - 1; nIndex++)
                {
                    // A new null local on every iteration gives each entry its own counter object.
                    v4Param.CTypeCounter v4Container = null;
                    v4Data.TotalCounterList.Add(ConvertTypeCounter(
                            source.AuthCounter.TotalCounterList[nIndex], ref v4Container));
                }
            
                v4Data.CopyCounterList = new v4Param.CTypeCounterCollection();
                for (nIndex = 0; nIndex <= source.AuthCounter.CopyCounterList.Count - 1; nIndex++)
                {
                    v4Param.CTypeCounter v4Container = null;
                    v4Data.CopyCounterList.Add(ConvertTypeCounter(
                            source.AuthCounter.CopyCounterList[nIndex], ref v4Container));
                }
            
                v4Data.PrintCounterList = new v4Param.CTypeCounterCollection();
                for (nIndex = 0; nIndex <= source.AuthCounter.PrintCounterList.Count - 1; nIndex++)
                {
                    v4Param.CTypeCounter v4Container = null;
                    v4Data.PrintCounterList.Add(ConvertTypeCounter(
                            source.AuthCounter.PrintCounterList[nIndex], ref v4Container));
                }
            
                v4Data.ScanFaxCounterList = new v4Param.CTypeCounterCollection();
                for (nIndex = 0; nIndex <= source.AuthCounter.ScanFaxCounterList.Count - 1; nIndex++)
                {
                    v4Param.CTypeCounter v4Container = null;
                    v4Data.ScanFaxCounterList.Add(ConvertTypeCounter(
                            source.AuthCounter.ScanFaxCounterList[nIndex], ref v4Container));
                }
            
                v4Data.TotalSizeCounterList = new v4Param.CSizeCounterCollection();
                for (nIndex = 0; nIndex <= source.AuthCounter.TotalSizeCounterList.Count - 1; nIndex++)
                {
                    v4Param.CSizeCounter v4Container = null;
                    v4Data.TotalSizeCounterList.Add(ConvertSizeCounter(
                            source.AuthCounter.TotalSizeCounterList[nIndex], ref v4Container));
                }
            }

            // This runs whether or not the earlier blocks ran, so dest.AuthUserSetting and
            // source.AuthUserSetting, each with its ReferLicence and ReferLevelSetting, must be
            // non-null here. The level fields are copied here because ConvertAuthUserSetting does
            // not touch ReferLicence.
            v4Param.CUserReferLevelSetting referLevelSetting = 
                dest.AuthUserSetting.ReferLicence.ReferLevelSetting;

            referLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            referLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            // physical missing ReferGroupList 
            // temporary fill it with 20 entries
            v4Param.CUserReferGroupSetting referGroupSetting =
                dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
            
            // Appends twenty groups whose ReferGroupNo values are the strings "1" to "20", in that
            // order. No other group field is set and no source data is read. The entries are added
            // after whatever the list already holds, without clearing it.
            for (int i = 1; i <= 20; i++) 
            {
                v4Param.CUserReferLicenceGroup referLicenceGroup = 
                    new v4Param.CUserReferLicenceGroup();
                
                referLicenceGroup.ReferGroupNo = i.ToString();
                
                referGroupSetting.ReferGroupList.Add(referLicenceGroup);
            }
            
            

            // The edit flag and the counter-clear flag are set last and are copied whether or not
            // settings or counters were present.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag); // CSVなどから入力された情報である場合Addへ
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }


        /// <summary>
        ///     [ConvertAuthUserSetting]<br/>
        ///     処理概要 ： V3.0のユーザー認証情報データをV7.9データに展開する
        /// </summary>
        /// 
        /// <param name="source">変換対象データ</param>
        /// <param name="dest"  >参照・変換先データ</param>
        /// 
        /// <returns>
        ///     変換データ
        /// </returns>
        public static v4Param.CAuthUserSetting ConvertAuthUserSetting(v3Param.CAuthUserSetting source,
                                                                         ref v4Param.CAuthUserSetting dest, CAppOption oAppOption)
        {
            // ConvertItem always passes null, so on that path dest is new. A supplied object has
            // its fields overwritten in place.
            if (dest == null)
            {
                dest = new v4Param.CAuthUserSetting();
            }

            v4Param.CAuthUserSetting v4Data = dest;

            v4Data.AuthNo = source.AuthNo;
            v4Data.UserType = source.UserType;
            v4Data.Address = source.Address;
            v4Data.UserName = source.UserName;
            v4Data.OverWritePassword = source.OverWritePassword;
            v4Data.Password = source.Password;
            v4Data.TargetTrackType = source.TargetTrackType;
            v4Data.TrackID = source.TrackID;
            v4Data.TrackName = source.TrackName;

            // SynchronizedTrack is "On" exactly when the copied TrackName is neither null nor
            // empty; for example, null or "" gives "Off".
            if (!string.IsNullOrEmpty(v4Data.TrackName)) 
            {
                v4Data.SynchronizedTrack = "On";
            }
            else
            {
                v4Data.SynchronizedTrack = "Off";
            }

            // The six boolean function switches are copied as they are; FunctionLimit must be
            // non-null on both sides.
            v4Param.CFunctionLimit v4RestrictionFunctions = v4Data.FunctionLimit;
            v4RestrictionFunctions.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            v4RestrictionFunctions.IsEnableScan = source.FunctionLimit.IsEnableScan;
            v4RestrictionFunctions.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            v4RestrictionFunctions.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            v4RestrictionFunctions.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            v4RestrictionFunctions.IsEnableBox = source.FunctionLimit.IsEnableBox;

            // Print, print send, scan, copy and fax send each get their level string by the same
            // rule. A disabled function gives "Off"; an enabled one gives "All" when
            // BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise. oAppOption is read
            // only for enabled functions, so it may be null only when all five are disabled. Box
            // keeps just its boolean switch and gets no level string.
            if (source.FunctionLimit.IsEnablePrint)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    v4RestrictionFunctions.EnablePrint2 = "All";
                }
                else
                {
                    v4RestrictionFunctions.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                v4RestrictionFunctions.EnablePrint2 = "Off";
            }

            if (source.FunctionLimit.IsEnablePrintSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    v4RestrictionFunctions.EnablePrintSend2 = "All";
                }
                else
                {
                    v4RestrictionFunctions.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                v4RestrictionFunctions.EnablePrintSend2 = "Off";
            }

            if (source.FunctionLimit.IsEnableScan)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    v4RestrictionFunctions.EnableScan2 = "All";
                }
                else
                {
                    v4RestrictionFunctions.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                v4RestrictionFunctions.EnableScan2 = "Off";
            }

            if (source.FunctionLimit.IsEnableCopy)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    v4RestrictionFunctions.EnableCopy2 = "All";
                }
                else
                {
                    v4RestrictionFunctions.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                v4RestrictionFunctions.EnableCopy2 = "Off";
            }

            if (source.FunctionLimit.IsEnableFaxSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    v4RestrictionFunctions.EnableFaxSend2 = "All";
                }
                else
                {
                    v4RestrictionFunctions.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                v4RestrictionFunctions.EnableFaxSend2 = "Off";
            }

            // The print limits, colour send and box limits are copied field by field into the
            // nested objects of dest, which must already exist on both sides.
            v4Param.CTotalPrint v4TotalPrint = v4Data.TotalPrint;
            v4TotalPrint.Limit = source.TotalPrint.Limit;
            v4TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            v4Param.CBwPrint v4BwPrint = v4Data.BwPrint;
            v4BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            v4BwPrint.IsPrint = source.BwPrint.IsPrint;
            v4BwPrint.Limit = source.BwPrint.Limit;

            v4Param.CColorPrint v4ColorPrint = v4Data.ColorPrint;
            v4ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            v4ColorPrint.IsPrint = source.ColorPrint.IsPrint;
            v4ColorPrint.Limit = source.ColorPrint.Limit;

            v4Data.ColorSend.IsSend = source.ColorSend.IsSend;

            v4Param.CUserBoxLimit v4BoxNumberLimit = v4Data.BoxNumberLimit;
            v4BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            v4BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            v4BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            v4BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }


        /// <summary>
        ///     [ConvertTypeCounter]<br/>
        ///     処理概要 ： V3.0のメーターカウンタデータをV7.9データに展開する
        /// </summary>
        /// 
        /// <param name="source">変換対象データ</param>
        /// <param name="dest"  >参照・変換先データ</param>
        /// 
        /// <returns>
        ///     変換データ
        /// </returns>
        public static v4Param.CTypeCounter ConvertTypeCounter(v3Param.CTypeCounter source,
                                                                 ref v4Param.CTypeCounter dest)
        {
            // A null dest is replaced through ref by a new counter, and CounterType and Count are
            // copied onto it; source must be non-null.
            if (dest == null)
            {
                dest = new v4Param.CTypeCounter();
            }

            v4Param.CTypeCounter v4Data = dest;

            v4Data.CounterType = source.CounterType;
            v4Data.Count = source.Count;

            return dest;
        }


        /// <summary>
        ///     [ConvertSizeCounter]<br/>
        ///     処理概要 ： V3.0のサイズカウンタデータをV7.9データに展開する
        /// </summary>
        /// 
        /// <param name="source">変換対象データ</param>
        /// <param name="dest"  >参照・変換先データ</param>
        /// 
        /// <returns>
        ///     変換データ
        /// </returns>
        public static v4Param.CSizeCounter ConvertSizeCounter(v3Param.CSizeCounter source,
                                                                ref v4Param.CSizeCounter dest)
        {
            // The same pattern as ConvertTypeCounter, copying SizeCode and Count instead.
            if (dest == null)
            {
                dest = new v4Param.CSizeCounter();
            }

            v4Param.CSizeCounter v4Data = dest;

            v4Data.SizeCode = source.SizeCode;
            v4Data.Count = source.Count;

            return dest;
        }


        /// <summary>
        /// The constructor has no body; all conversion members are static, so instances carry no
        /// state.
        /// </summary>
        public CUser()
        {
        }
        #endregion
    }
}
