/*
 * Converts user records from the older data model into the newer one, either as a new collection
 * or by overwriting flagged entries of an existing one, following the same paths as the department
 * conversion. ConvertItem rebuilds the authentication setting through ConvertAuthUserSetting and
 * the counter lists through the two counter helpers, then fills in the group defaults. The
 * application option object is passed from every entry point down to ConvertAuthUserSetting. There
 * its BulkFunctionConvertTrueIsColor flag decides whether an enabled legacy function becomes
 * full-color access or black-only access.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V30toV727.Common;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;

#pragma warning disable 0618

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V30toV727.UserAuth
{
    /// <summary>
    /// ユーザ情報用の変換クラス
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// コレクションの格納
        /// </summary>
        /// <param name="sourceList">作成済みのユーザリスト</param>
        /// <returns>ユーザ情報の構成を格納したリスト</returns>
        public static CUserInfoCollection CreateCollection(v3.DataObjectV30.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // Source order is kept; a null entry is stored as null, and the same oAppOption is
            // applied to every user.
            CUserInfoCollection list = new CUserInfoCollection();

            foreach (v3.DataObjectV30.Device.UserAuth.CUserInfo sourceData in sourceList)
            {
                list.Add(CUser.ConvertItem(sourceData, null, oAppOption));
            }

            return list;
        }

        /// <summary>
        /// コレクション汎用
        /// </summary>
        /// <param name="sourceList">移行元リスト</param>
        /// <param name="destList">格納先リスト</param>
        /// <param name="intStartIndex">格納先スタートIndex</param>
        /// <returns>格納件数</returns>
        public static int MoveCollection(v3.DataObjectV30.Device.UserAuth.CUserInfoCollection sourceList,
                                            ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // arrTargetIndex collects the overwritable destination indexes, intTargetCount counts
            // them, and intCount counts the sources converted so far, which is returned.
            int[] arrTargetIndex = null;
            int intTargetCount = 0;
            int intCount = 0;

            // Nothing is moved and 0 is returned when intStartIndex is past the last index; a start
            // on the last index still checks that slot.
            if (intStartIndex <= destList.Count - 1)
            {
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Only destination entries flagged Edited or Added become slots for
                    // overwriting; the others are left as they are.
                    switch (destList[i].EditFlag)
                    {
                        case CEnumDefine.EEditFlag.Edited:
                        case CEnumDefine.EEditFlag.Added:
                            int[] arrTarget = arrTargetIndex;
                            // Each match replaces the array with one that is one element longer;
                            // the Math.Min bound equals the old length, so all earlier indexes are
                            // kept. Example: slots [0,3] plus a match at 5 become [0,3,5].
                            arrTargetIndex = new int[intTargetCount + 1];
                            if (arrTarget != null)
                            {
                                Array.Copy(arrTarget, arrTargetIndex,
                                    Math.Min(intTargetCount + 1, arrTarget.Length));
                            }
                            arrTargetIndex[intTargetCount] = i;
                            intTargetCount += 1;
                            break;
                    }

                }

                if (intTargetCount > 0)
                {
                    // The n-th source entry flagged Edited, Added or Created overwrites the n-th
                    // collected slot; once every collected slot is filled, further qualifying
                    // sources are not moved.
                    foreach (v3.DataObjectV30.Device.UserAuth.CUserInfo sourceData in sourceList)
                    {
                        if (intCount >= intTargetCount) break;
                        switch (sourceData.EditFlag)
                        {
                            // The source side is filtered on Modified and Appended, and sources
                            // with other flags are skipped without using a slot. Example: slots
                            // [0,3,5] with sources flagged Appended, other, Modified fill 0 and 3,
                            // leave 5 as it was, and return 2.
                            case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended:

                                //ユーザを変換
                                CUser.ConvertItem(sourceData, destList[arrTargetIndex[intCount]], oAppOption);
                                intCount += 1;
                                break;
                        }
                    }
                }
            }
            // The result never exceeds the number of slots, and it is 0 when there is no slot or
            // no flagged source.
            return intCount;
        }

        /// <summary>
        /// コレクションの変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>ユーザ情報の構成</returns>
        public static CUserInfo ConvertItem(v3.DataObjectV30.Device.UserAuth.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
        {
            
            // A null source returns null without touching dest; otherwise dest is filled, after
            // being created when null, and returned.
            if (source == null) return null;
            if (dest == null) dest = new CUserInfo();

            CAuthUserSetting oDestAuthUserSetting = null;

            // When the source has a setting, a newly built CAuthUserSetting replaces
            // dest.AuthUserSetting, because the ref variable starts as null.
            if (source.AuthUserSetting != null)
            {
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref oDestAuthUserSetting, oAppOption);
            }

            // A source counter replaces dest.AuthCounter with a fresh one; with no source counter,
            // dest keeps its current counter.
            if (source.AuthCounter != null)
            {
                dest.AuthCounter = new CAuthCounter();
                var oCounter = dest.AuthCounter;
                oCounter.AuthNo = source.AuthCounter.AuthNo;
                oCounter.UserType = source.AuthCounter.UserType;
                int count1 = 0;

                // Each of the five lists starts empty and gets one converted element per source
                // element, in source order.
                oCounter.TotalCounterList = new CTypeCounterCollection();
                for (count1 = 0; count1 <= source.AuthCounter.TotalCounterList.Count - 1; count1++)
                {
                    CTypeCounter oDestCounter = null;
                    oCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[count1], ref oDestCounter));
                }

                oCounter.CopyCounterList = new CTypeCounterCollection();
                for (count1 = 0; count1 <= source.AuthCounter.CopyCounterList.Count - 1; count1++)
                {
                    CTypeCounter oDestCounter = null;
                    oCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[count1], ref oDestCounter));
                }

                oCounter.PrintCounterList = new CTypeCounterCollection();
                for (count1 = 0; count1 <= source.AuthCounter.PrintCounterList.Count - 1; count1++)
                {
                    CTypeCounter oDestCounter = null;
                    oCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[count1], ref oDestCounter));
                }

                oCounter.ScanFaxCounterList = new CTypeCounterCollection();
                for (count1 = 0; count1 <= source.AuthCounter.ScanFaxCounterList.Count - 1; count1++)
                {
                    CTypeCounter oDestCounter = null;
                    oCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[count1], ref oDestCounter));
                }

                oCounter.TotalSizeCounterList = new CSizeCounterCollection();
                for (count1 = 0; count1 <= source.AuthCounter.TotalSizeCounterList.Count - 1; count1++)
                {
                    CSizeCounter oDestCounter = null;
                    oCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[count1], ref oDestCounter));
                }                

            }

            //Group機能のDefault設定用
            CUserReferLevelSetting oReferLevel = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            // These reads go through source.AuthUserSetting and dest.AuthUserSetting without a
            // guard, so both must be set by this point; the refer level flag and value are copied
            // onto the nested object that already exists.
            oReferLevel.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            oReferLevel.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            CUserReferGroupSetting oGroup = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Appends twenty group entries numbered "1" to "20" as strings, adding them to
            // whatever ReferGroupList already holds rather than replacing its contents.
            for (Int32 i = 1; i <= 20; ++i)
            {
                var oGroupData = new CUserReferLicenceGroup();
                oGroupData.ReferGroupNo = i.ToString();
                oGroup.ReferGroupList.Add(oGroupData);
            }

            // The edit flag is translated between the two enums, and the counter-clear request is
            // carried over unchanged.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            
            return dest;
        }

        /// <summary>
        /// ユーザ認証設定情報の変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>ユーザ認証設定情報</returns>
        public static CAuthUserSetting ConvertAuthUserSetting(v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting source,
                                                                ref CAuthUserSetting dest, CAppOption oAppOption)
        {
            // dest is created when null; identity, password and department fields are copied
            // directly, and the derived fields are set after them.
            if (dest == null) dest = new CAuthUserSetting();

            var oDestSetting = dest;
            
            oDestSetting.AuthNo = source.AuthNo;
            oDestSetting.UserType = source.UserType;
            oDestSetting.Address = source.Address;
            oDestSetting.UserName = source.UserName;
            oDestSetting.OverWritePassword = source.OverWritePassword;
            oDestSetting.Password = source.Password;

            oDestSetting.TargetTrackType = source.TargetTrackType;
            oDestSetting.TrackID = source.TrackID;
            oDestSetting.TrackName = source.TrackName;

            //部門連携はユーザが紐づく部門の有無で変換する
            if (!String.IsNullOrEmpty(oDestSetting.TrackName))
            {
                // A TrackName that is null or "" gives "Off"; any other string, even one made only
                // of spaces, gives "On". The test reads the value just copied from the source.
                oDestSetting.SynchronizedTrack = "On";
            }
            else
            {
                oDestSetting.SynchronizedTrack = "Off";
            }

            var oDestFunctionLimit = oDestSetting.FunctionLimit;
            // The six legacy booleans are kept as they are, and five of them also drive the
            // three-valued fields below; IsEnableBox has no such counterpart.
            oDestFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            oDestFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            oDestFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            oDestFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            oDestFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            oDestFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;

            // Each of the five functions maps the same way: disabled gives "Off", and enabled
            // gives "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise.
            // oAppOption is only read for enabled functions, so it must be non-null whenever any
            // of them is true. Example: IsEnableCopy true with the option false gives EnableCopy2
            // "BlackOnly".
            if (source.FunctionLimit.IsEnablePrint)
            {
                if(oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oDestFunctionLimit.EnablePrint2 = "All";
                }
                else
                {
                    oDestFunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                oDestFunctionLimit.EnablePrint2 = "Off";
            }
            if (source.FunctionLimit.IsEnablePrintSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oDestFunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    oDestFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                oDestFunctionLimit.EnablePrintSend2 = "Off";
            }
            if (source.FunctionLimit.IsEnableScan)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oDestFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    oDestFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                oDestFunctionLimit.EnableScan2 = "Off";
            }

            if (source.FunctionLimit.IsEnableCopy)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oDestFunctionLimit.EnableCopy2 = "All";
                }
                else
                {
                    oDestFunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                oDestFunctionLimit.EnableCopy2 = "Off";
            }
            if (source.FunctionLimit.IsEnableFaxSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oDestFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    oDestFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                oDestFunctionLimit.EnableFaxSend2 = "Off";
            }

            // Limits and permissions are written in place on the nested objects already present on
            // dest, reading the matching nested objects on source, so none of them may be null.
            var oDestTotalPrint = oDestSetting.TotalPrint;
            oDestTotalPrint.Limit = source.TotalPrint.Limit;
            oDestTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            var oDestBWPrint = oDestSetting.BwPrint;
            oDestBWPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            oDestBWPrint.IsPrint = source.BwPrint.IsPrint;
            oDestBWPrint.Limit = source.BwPrint.Limit;

            var oDestColorPrint = oDestSetting.ColorPrint;
            oDestColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            oDestColorPrint.IsPrint = source.ColorPrint.IsPrint;
            oDestColorPrint.Limit = source.ColorPrint.Limit;

            var oDestColorSend = oDestSetting.ColorSend;
            oDestColorSend.IsSend = source.ColorSend.IsSend;

            var oDestBoxNumberLimit = oDestSetting.BoxNumberLimit;
            oDestBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            oDestBoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            oDestBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            oDestBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            
            return dest;
        }

        /// <summary>
        /// カウンタ情報の変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        public static CTypeCounter ConvertTypeCounter(v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            // Copies the counter type and count into dest, creating it when null; the caller's ref
            // variable ends up pointing at the returned object.
            if (dest == null) dest = new CTypeCounter();

            var oDestCounter = dest;
            
            oDestCounter.CounterType = source.CounterType;
            oDestCounter.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// カウンタ情報用主体の変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>カウンタの構成を格納したオブジェクト</returns>
        public static CSizeCounter ConvertSizeCounter(v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source,
                                                ref CSizeCounter dest)
        {
            // Like ConvertTypeCounter but for per-size counts, copying the size code and its
            // count.
            if (dest == null) dest = new CSizeCounter();

            var oDestCounter = dest;
            
            oDestCounter.SizeCode = source.SizeCode;
            oDestCounter.Count = source.Count;

            return dest;
        }
    }
}
