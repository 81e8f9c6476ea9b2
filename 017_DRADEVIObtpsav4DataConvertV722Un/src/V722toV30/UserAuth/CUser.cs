// Written from the V711toV30 copy of this class in DataConvertV711 (014), read as V7.22.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V722toV30.UserAuth
{
    /// <summary>
    /// Static helpers that convert V7.22 user-authentication records into V3.0 records. ConvertItem
    /// handles one record and calls ConvertAuthUserSetting, ConvertTypeCounter and
    /// ConvertSizeCounter for its parts. CreateCollection and MoveCollection apply ConvertItem to
    /// whole lists.
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// 文木クラスにあるデータをリストにもつリストの生成
        /// </summary>
        /// <returns>データ変換成功時CUserInfoCollection/失敗nullを返却</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // A new list is built. Every source item is converted into a newly created record,
            // because ConvertItem is given null as dest.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection destList = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection();

            // Source order is kept, and no EditFlag filtering happens here, unlike MoveCollection.
            // A null item makes ConvertItem return null, and that null is passed to Add as it is.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfo item in sourceList)
            {
                destList.Add(ConvertItem(item, null, oAppOption));
            }

            return (destList);
        }

        /// <summary>
        /// 文木クラスにあるデータをリストにもつリストの生成
        /// （既存のリストのデータを上書きする形になります）
        /// </summary>
        /// <returns>変換した件数を返却</returns>
        public static Int32 MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection destList, Int32 intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Destination positions that may be overwritten, in ascending order. The array grows
            // by one element each time a slot is found.
            int[] iIndex = null; //変換先の対象インデックス
            // Number of writable destination slots found, which is always the length of iIndex.
            int iCount = 0;       //実処理カウンタ
            // Counts the source items written so far. It picks the next slot from iIndex and is
            // the method's return value.
            int sourceListIndex = 0; //元データのカウンタ

            //中途から始めたいときに変換元リストと変換先リストのカウンタが異なっていると不具合になるため
            
            ////■元データの実処理指定があるインデックスを指定しておく
            if (intStartIndex <= destList.Count - 1)
            {
                //1.対象件数分ループ
                for (int j = intStartIndex; j <=destList.Count-1; j++)
                {          
                    //実処理フラグが1以上で実処理を行う
                    switch (destList[j].EditFlag)
                    {
                        // From intStartIndex onward, only destination entries flagged Appended or
                        // Deleted become writable slots. Entries with any other flag are left
                        // unchanged.
                        case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted:

                            ////配列サイズを増やして対象インデックスを格納
                            int[] iTemp = iIndex;
                            // Grow-by-one copy: a new array one longer than before, the old
                            // contents copied in, then j stored last. Example: with slots 3 and 5
                            // already found and j = 8, iIndex becomes {3, 5, 8} and iCount becomes
                            // 3.
                            iIndex = new int[1 + iCount];
                            if (iTemp != null)
                            {
                                // Here Math.Min always equals iTemp.Length, since iTemp holds
                                // exactly iCount elements.
                                Array.Copy(iTemp, iIndex, Math.Min(1 + iCount, iTemp.Length));
                            }
                            // Stores j at position iCount, the new last cell.
                            Array.Copy(new int[] { j }, 0, iIndex, iCount, 1);

                            iCount++;

                            break;
                    }
                }

                //変換データが0でなければリストの値を変換処理に入る
                if (iCount > 0)
                {
                    // Only source entries flagged Nothing, Original or Change are consumed.
                    // Once every New/Delete slot collected above is used, the remaining ones
                    // are not written.
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfo item in sourceList)
                    {
                        // Only Registered and Modified source items are written. Items with any
                        // other flag are skipped and do not use up a slot.
                        switch (item.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Modified:

                                //リストにあるインデックス番号を参照して処理を行う
                                if (sourceListIndex >= iCount) break;
                                // Overwrites the existing destination object in place, so the
                                // return value is not needed. The break on the line above leaves
                                // only the switch, so the foreach keeps running but writes nothing
                                // more. Example: with iIndex {3, 5} and qualifying items A, B, C,
                                // A goes to slot 3, B to slot 5, and C is skipped.
                                ConvertItem(item, destList[iIndex[sourceListIndex]], oAppOption);

                                sourceListIndex++;

                                break;
                        }
                    }
                }
            }

            // Number of destination entries overwritten, never more than iCount. It is 0 when
            // intStartIndex is past the last index or no slot is writable.
            return (sourceListIndex);

        }
        /// <summary>
        /// 1件のデータを変換
        /// </summary>
        /// <returns>変換処理成功時CUserInfo/変換処理失敗時nullNothingを返却</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // A null source yields null, and a given dest is then left untouched.
            if (source == null)
            {
                return (null);
            }

            if (dest == null)
            {
                // When no dest is passed, as from CreateCollection, a new V3.0 record is filled.
                // Otherwise the caller's object is overwritten field by field and returned.
                dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo();
            }

            // Passed as null, so ConvertAuthUserSetting always creates a new setting object. That
            // object replaces whatever AuthUserSetting dest held before, and the licence code
            // further down writes into it.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting tmpSetting = null;
            ///認証ユーザー設定情報作成。以降共通で利用するため作ったら必ず値で持つ
            dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref tmpSetting, oAppOption);

            ///きちんと値はあるか調査
            if (source.AuthCounter != null)
            {
                // Counters and the licence settings below are converted only when the source has
                // an AuthCounter. Otherwise dest.AuthCounter is not assigned here.
                dest.AuthCounter = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthCounter();

                ///文木カウンタ設
                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthCounter tmpCounter = source.AuthCounter;
                // Alias for the new counter object, so writes through destCounter land in
                // dest.AuthCounter.
                DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthCounter destCounter = dest.AuthCounter; 

                //認証番号
                destCounter.AuthNo = tmpCounter.AuthNo;
                //ユーザータイプ
                destCounter.UserType = tmpCounter.UserType;

                //合計カウンタのclass変換
                Int32 iIndex = 0;
                // Each counter list is rebuilt from scratch and filled in source order. The
                // destination list therefore gets one entry per source entry, and an empty source
                // list gives an empty destination list.
                destCounter.TotalCounterList = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (iIndex = 0; iIndex <= tmpCounter.TotalCounterList.Count - 1; iIndex++)
                {
                    // Reset to null on each pass, so ConvertTypeCounter creates a new object for
                    // every entry rather than reusing the previous one.
                    DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter destTmpCounter = null;
                    //リストに格納
                    destCounter.TotalCounterList.Add(ConvertTypeCounter(tmpCounter.TotalCounterList[iIndex], ref destTmpCounter));
                }

                //機能合計カウンタ
                //コピー
                iIndex = 0;
                // Copy counters, converted by the same rebuild-and-fill pattern as the total
                // counters.
                destCounter.CopyCounterList = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (iIndex = 0; iIndex <= tmpCounter.CopyCounterList.Count - 1; iIndex++)
                {
                    DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter destTmpCounter = null;

                    destCounter.CopyCounterList.Add(ConvertTypeCounter(tmpCounter.CopyCounterList[iIndex], ref destTmpCounter));
                }

                //プリント
                iIndex = 0;
                // Print counters, same pattern.
                destCounter.PrintCounterList = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (iIndex = 0; iIndex <= tmpCounter.PrintCounterList.Count - 1; iIndex++)
                {
                    DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter destTmpCounter = null;

                    destCounter.PrintCounterList.Add(ConvertTypeCounter(tmpCounter.PrintCounterList[iIndex], ref destTmpCounter));
                }

                //スキャン
                iIndex = 0;
                // Scan/fax counters, same pattern.
                destCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (iIndex = 0; iIndex <= tmpCounter.ScanFaxCounterList.Count - 1; iIndex++)
                {
                    DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter destTmpCounter = null;

                    destCounter.ScanFaxCounterList.Add(ConvertTypeCounter(tmpCounter.ScanFaxCounterList[iIndex], ref destTmpCounter));
                }

                //合計カウンタsize
                iIndex = 0;
                // Paper-size counters use ConvertSizeCounter but otherwise follow the same
                // pattern.
                destCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounterCollection();
                for (iIndex = 0; iIndex <= tmpCounter.TotalSizeCounterList.Count - 1; iIndex++)
                {
                    DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter destTmpCounter = null;

                    destCounter.TotalSizeCounterList.Add(ConvertSizeCounter(tmpCounter.TotalSizeCounterList[iIndex], ref destTmpCounter));
                }

                //ライセンス
                DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CUserReferLevelSetting destReferSetting = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
                //ReferLevelSetting
                destReferSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                // ConvertAuthUserSetting does not touch ReferLicence, so the refer level values
                // are copied here from the source setting. The source must therefore have
                // AuthUserSetting.ReferLicence.ReferLevelSetting whenever AuthCounter is set.
                destReferSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                //ReferGroupSetting
                DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CUserReferGroupSetting destGroupSetting = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
                //リストに目的の数分格納する
                for (int iStartNo = 1; iStartNo <= 20; iStartNo++)
                {
                    // Twenty groups numbered "1" through "20" are appended to ReferGroupList. Only
                    // ReferGroupNo is set, and no group data is read from the source.
                    DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CUserReferLicenceGroup licenceGroup = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                    licenceGroup.ReferGroupNo = iStartNo.ToString();
                    destGroupSetting.ReferGroupList.Add(licenceGroup);
                }     

            }

      
            // GetEditFlag maps the V7.22 flag to the V3.0 enum. This and IsExecuteCounterClear are
            // set whether or not AuthCounter was present.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V722toV30.Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return (dest);
        }

        /// <summary>
        /// 認証ユーザー設定情報の変換
        /// </summary>
        /// <returns>認証ユーザー設定情報成功時CAuthUserSetting/変換処理失敗時nullを返却</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Creates the setting when the caller passes null. Because dest is ref, the caller's
            // variable receives the new object. source must not be null, since its members are
            // read directly.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting();
            }

            // destTmp and dest refer to the same object, so assignments through either name land
            // in one setting.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting destTmp = dest;

            //認証・ユーザー情報
            destTmp.AuthNo = source.AuthNo;
            destTmp.UserType = source.UserType;
            destTmp.Address = source.Address;
            destTmp.UserName = source.UserName;

            destTmp.OverWritePassword = source.OverWritePassword;
            destTmp.Password = source.Password;
            destTmp.TargetTrackType = source.TargetTrackType;
            destTmp.TrackID = source.TrackID;
            // Identity, password and tracking fields are copied unchanged.
            destTmp.TrackName = source.TrackName;

            //文木クラスに対して記述をする
            //合計プリント枚数上限
            destTmp.TotalPrint.Limit = source.TotalPrint.Limit;
            destTmp.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            //白黒プリント
            destTmp.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            destTmp.BwPrint.IsPrint = source.BwPrint.IsPrint;
            destTmp.BwPrint.Limit = source.BwPrint.Limit;

            //カラープリント
            destTmp.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            destTmp.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
            destTmp.ColorPrint.Limit = source.ColorPrint.Limit;

 
            //カラー送信
            destTmp.ColorSend.IsSend = source.ColorSend.IsSend;

            //機能利用制限
            destTmp.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            destTmp.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            destTmp.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            destTmp.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            destTmp.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            // Of these bool copies, only IsEnableBox survives. The other five are recomputed below
            // from the V7.22 string fields.
            destTmp.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;

            //機能利用制限のアップデート対応
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CFunctionLimit tmpFunctionLimit = source.FunctionLimit;
            //プリントの値が、指定外ならbool値
            if (tmpFunctionLimit.EnablePrint2 == "BlackOnly")
            {
                //オプションがTrue　bool値
                if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
                {
                    // EnablePrint2 is "BlackOnly", so
                    // oAppOption.BulkFunctionConvertBluckOnlyIsTrue alone decides the value.
                    // oAppOption is read only in these "BlackOnly" branches.
                    dest.FunctionLimit.IsEnablePrint = true;
                }
                else
                {
                    // Example: "BlackOnly" with the option false gives IsEnablePrint = false.
                    dest.FunctionLimit.IsEnablePrint = false;
                }
            }
            //プリントの値が、Allならboll値true固定
            else if(tmpFunctionLimit.EnablePrint2 == "All")
            {
                // "All" always enables printing.
                dest.FunctionLimit.IsEnablePrint = true;
            }
            else
            {
                // Any other value, including null or empty, disables printing.
                dest.FunctionLimit.IsEnablePrint = false;
            }


            //プリントの値が、指定外ならbool値
            if (tmpFunctionLimit.EnablePrintSend2 == "BlackOnly")
            {
                //オプションがTrue　bool値
                if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
                {
                    // Same three-way mapping as for print, applied to EnablePrintSend2: "All"
                    // gives true, "BlackOnly" follows the option, anything else gives false.
                    dest.FunctionLimit.IsEnablePrintSend = true;
                }
                else
                {
                    dest.FunctionLimit.IsEnablePrintSend = false;
                }
            }
            //プリントの値が、Allならboll値true固定
            else if (tmpFunctionLimit.EnablePrintSend2 == "All")
            {
                // Example: EnablePrintSend2 = "All" gives true whatever the option says.
                dest.FunctionLimit.IsEnablePrintSend = true;
            }
            else
            {
                dest.FunctionLimit.IsEnablePrintSend = false;
            }

            //プリントの値が、指定外ならbool値
            if (tmpFunctionLimit.EnableCopy2 == "BlackOnly")
            {
                //オプションがTrue　bool値
                if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
                {
                    // Same mapping for copy, from EnableCopy2.
                    dest.FunctionLimit.IsEnableCopy = true;
                }
                else
                {
                    dest.FunctionLimit.IsEnableCopy = false;
                }
            }
            //プリントの値が、Allならboll値true固定
            else if (tmpFunctionLimit.EnableCopy2 == "All")
            {
                dest.FunctionLimit.IsEnableCopy = true;
            }
            else
            {
                dest.FunctionLimit.IsEnableCopy = false;
            }

            //プリントの値が、指定外ならbool値
            if (tmpFunctionLimit.EnableScan2 == "BlackOnly")
            {
                //オプションがTrue　bool値
                if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
                {
                    // Same mapping for scan, from EnableScan2.
                    dest.FunctionLimit.IsEnableScan = true;
                }
                else
                {
                    dest.FunctionLimit.IsEnableScan = false;
                }
            }
            //プリントの値が、Allならboll値true固定
            else if (tmpFunctionLimit.EnableScan2 == "All")
            {
                dest.FunctionLimit.IsEnableScan = true;
            }
            else
            {
                dest.FunctionLimit.IsEnableScan = false;
            }

            //プリントの値が、指定外ならbool値
            if (tmpFunctionLimit.EnableFaxSend2 == "BlackOnly")
            {
                //オプションがTrue　bool値
                if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
                {
                    // Same mapping for fax send, from EnableFaxSend2.
                    dest.FunctionLimit.IsEnableFaxSend = true;
                }
                else
                {
                    dest.FunctionLimit.IsEnableFaxSend = false;
                }
            }
            //プリントの値が、Allならboll値true固定
            else if (tmpFunctionLimit.EnableFaxSend2 == "All")
            {
                dest.FunctionLimit.IsEnableFaxSend = true;
            }
            else
            {
                dest.FunctionLimit.IsEnableFaxSend = false;
            }

            //カラー送信・カラープリント・白黒プリントは許可固定
            dest.ColorSend.IsSend = true;
            // These run after the copies above, so ColorSend.IsSend, ColorPrint.IsPrint and
            // BwPrint.IsPrint always end up true whatever the source held. The limit values keep
            // their copied values.
            dest.ColorPrint.IsPrint = true;
            dest.BwPrint.IsPrint = true;

            //ボックス番号制限
            destTmp.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            // Box number limit fields are copied unchanged.
            destTmp.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            destTmp.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            destTmp.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            // Returns the same object that the caller's ref variable now holds.
            return (dest);
        }

        /// <summary>
        /// タイプ別カウンタ情報の変換
        /// </summary>
        /// <returns>タイプ別カウンタ情報成功CTypeCounter/変換処理失敗時nullを返却</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                // A new counter is created when dest is null. ConvertItem always passes null, so
                // each list entry is a distinct object.
                dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter();
            }

            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter destTmp = dest;

            destTmp.CounterType = source.CounterType;
            // Only the counter type and count are carried over.
            destTmp.Count = source.Count;

            return (dest);

        }

        /// <summary>
        /// 用紙サイズ別カウンタ情報の変換
        /// </summary>
        /// <returns>タイプ別カウンタ情報成功CSizeCounter/変換処理失敗時nullを返却</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                // Same create-if-null rule as ConvertTypeCounter, for paper-size counters.
                dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter();
            }

            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter destTmp = dest;

            destTmp.SizeCode = source.SizeCode;
            // Only the size code and count are carried over.
            destTmp.Count = source.Count;

            return (dest);
        }
    }
}
