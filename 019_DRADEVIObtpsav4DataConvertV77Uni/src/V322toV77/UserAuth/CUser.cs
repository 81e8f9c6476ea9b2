/*
 * Converts V322 card-authentication user records into V77 user records, covering user settings,
 * authentication data, usage counters, reference licence, edit flag and counter-clear flag.
 * CreateCollection builds a new V77 list from every source item. MoveCollection overwrites V77
 * entries already in a list, pairing them in order with qualifying source items. ConvertItem
 * drives each conversion and calls ConvertAuthUserSetting, ConvertTypeCounter and
 * ConvertSizeCounter. The CAppOption passed through decides whether an enabled V322 function
 * becomes All or BlackOnly in V77.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DataDefineV322 = DRADEVIO.bt.psa.v4.DataObjectV322;
using DataDefineV77 = DRADEVIO.bt.psa.v4.DataObjectV77;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V322toV77.UserAuth
{
    /// <summary>
    /// カード認証のユーザ情報クラスをV77に変換するクラスです。
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// CUserInfoCollectionオブジェクト生成
        /// </summary>
        /// <param name="sourceList">変換元となるCUserInfoCollectionオブジェクト</param>
        /// <param name="oAppOption">オプション情報</param>
        /// <returns>V77のCUserInfoCollectionオブジェクト</returns>
        public static DataDefineV77.Device.UserAuth.CUserInfoCollection CreateCollection(DataDefineV322.Device.UserAuth.CUserInfoCollection sourceList,
                                                                                          CAppOption oAppOption)
        {
            // Each call returns a new collection and only reads sourceList. Every element is
            // converted with a null dest, so ConvertItem allocates a fresh V77 user. A null
            // element comes back as null and is passed to Add as such.
            DataDefineV77.Device.UserAuth.CUserInfoCollection collection = new DataDefineV77.Device.UserAuth.CUserInfoCollection();

            foreach (DataDefineV322.Device.UserAuth.CUserInfo item in sourceList)
            {
                collection.Add(ConvertItem(item, null, oAppOption));
            }

            return collection;
        }


        /// <summary>
        /// 別Collectionに格納されているCUserInfo要素のうち、編集時のみ元のCollectionに移動させる。
        /// </summary>
        /// <param name="sourceList">変更元となるCUserInfoCollectionオブジェクト</param>
        /// <param name="destList">移動先のCUserInfoCollectionオブジェクト</param>
        /// <param name="intStartIndex">移動先の開始Index</param>
        /// <param name="oAppOption">オプション情報</param>
        /// <returns>移動したバッチの件数</returns>
        public static int MoveCollection(DataDefineV322.Device.UserAuth.CUserInfoCollection sourceList,
                                         ref DataDefineV77.Device.UserAuth.CUserInfoCollection destList,
                                         int intStartIndex, CAppOption oAppOption)
        {
            // moveTargetIndexList gathers the destination indexes to overwrite, and moreNum counts
            // them. seq counts the source users applied and is returned.
            int[] moveTargetIndexList = null;
            int moreNum = 0;
            int seq = 0;

            // convertedList is the same object as destList, so users are updated in place. The
            // method never assigns destList.
            DataDefineV77.Device.UserAuth.CUserInfoCollection convertedList = destList;

            // The scan runs only when at least one item lies at or after intStartIndex. For
            // example, with Count 5, start 5 returns 0 without scanning.
            if (intStartIndex <= convertedList.Count - 1)
            {
                // 移動元と移動先とを比較し、変更(Edit)、変更→削除(EditDelete)のインデックスを取得する
                for (int i = intStartIndex; i <= convertedList.Count - 1; i++)
                {
                    // Only destination users whose V77 edit flag equals Modified, at or after
                    // intStartIndex, are recorded as targets.
                    var flag = convertedList[i].EditFlag;
                    if (flag == DataDefineV77.Device.Common.CEnumDefine.EEditFlag.Modified ||
                        flag == DataDefineV77.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        int[] objParameterTmp = moveTargetIndexList;
                        // The index array grows by one slot per match. The old contents, moreNum
                        // entries, are copied into a new array one element longer, and the current
                        // index is written last. Example: matches at 1 and 3 give [1, 3] and
                        // moreNum 2.
                        moveTargetIndexList = new int[moreNum + 1];

                        if (objParameterTmp != null)
                        {
                            Array.Copy(objParameterTmp, moveTargetIndexList, Math.Min(moreNum + 1, objParameterTmp.Length));
                        }

                        moveTargetIndexList[moreNum] = i;
                        moreNum++;
                    }
                }

                // 該当項目を取得し、変更先に上書きする
                if (moreNum > 0)
                {
                    // Source users are matched to targets in order: the n-th qualifying source
                    // user overwrites the n-th recorded index. A source user qualifies when its
                    // V322 flag is Registered, Appended or Modified. Others are skipped without
                    // using a target.
                    foreach (DataDefineV322.Device.UserAuth.CUserInfo item in sourceList)
                    {
                        // This test runs before the flag is examined and ends the loop once every
                        // target is filled. Example: 2 targets and 4 qualifying users apply only
                        // the first two, and the method returns 2. If fewer users qualify, the
                        // unfilled targets keep their contents and the result is below moreNum.
                        if (seq >= moreNum)
                            break;
                        var flag = item.EditFlag;
                        if (flag == DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered ||
                            flag == DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended ||
                            flag == DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified)
                        {
                            // The existing V77 user is passed as dest, so ConvertItem overwrites
                            // that object and the return value can be dropped.
                            ConvertItem(item, convertedList[moveTargetIndexList[seq]], oAppOption);
                            seq++;
                        }
                    }
                }
            }

            return seq;
        }

        /// <summary>
        /// CUserInfoオブジェクト生成
        /// </summary>
        /// <param name="source">変換元のCUserInfoオブジェクト</param>
        /// <param name="dest">変換先のCUserInfoオブジェクト</param>
        /// <param name="oAppOption">オプション情報</param>
        /// <returns>V77のCUserInfoオブジェクト</returns>
        public static DataDefineV77.Device.UserAuth.CUserInfo ConvertItem(DataDefineV322.Device.UserAuth.CUserInfo source,
                                                                          DataDefineV77.Device.UserAuth.CUserInfo dest,
                                                                          CAppOption oAppOption)
        {
            // A null source yields null, and no empty V77 user is built.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new DataDefineV77.Device.UserAuth.CUserInfo();
            }

            // objAuthUserSetting starts as null, so ConvertAuthUserSetting builds a new settings
            // object that replaces dest.AuthUserSetting. When the source has no settings, dest
            // keeps its current ones.
            DataDefineV77.Device.UserAuth.Parameter.CAuthUserSetting objAuthUserSetting = null;

            if (source.AuthUserSetting != null)
            {
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref objAuthUserSetting, oAppOption);
            }

            if (source.UserAuthData != null)
            {
                // userAuthData is dest's existing UserAuthData object, so its fields are written
                // in place, and it must be non-null here.
                var userAuthData = dest.UserAuthData;
                var dmi = source.UserAuthData.DeviceAuthMethod;
                // A user whose V322 method is the string BiometricAuth has nothing copied in this
                // block, so dest keeps its previous auth data and card data. Any other value, null
                // included, is copied.
                if (dmi != "BiometricAuth")
                {
                    userAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    userAuthData.AuthNo = source.UserAuthData.AuthNo;
                    userAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    userAuthData.AuthData = source.UserAuthData.AuthData;
                    userAuthData.CardType = source.UserAuthData.CardType;
                    // The card data is read from source.AuthUserSetting and written into
                    // dest.AuthUserSetting, so both must exist when this branch runs.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }

            // Counters are rebuilt only when the source has them. The new counter object and five
            // new lists replace any existing ones, so the V77 lists hold exactly the source
            // entries in source order. All five source lists must be non-null.
            if (source.AuthCounter != null)
            {
                dest.AuthCounter = new DataDefineV77.Device.UserAuth.Parameter.CAuthCounter();

                dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                dest.AuthCounter.UserType = source.AuthCounter.UserType;

                int numberIndex;

                dest.AuthCounter.TotalCounterList = new DataDefineV77.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (numberIndex = 0; numberIndex <= source.AuthCounter.TotalCounterList.Count - 1; numberIndex++)
                {
                    // objTC is reset to null for every element, so ConvertTypeCounter allocates a
                    // separate V77 counter for each entry.
                    DataDefineV77.Device.UserAuth.Parameter.CTypeCounter objTC = null;
                    dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[numberIndex], ref objTC));
                }

                dest.AuthCounter.CopyCounterList = new DataDefineV77.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (numberIndex = 0; numberIndex <= source.AuthCounter.CopyCounterList.Count - 1; numberIndex++)
                {
                    DataDefineV77.Device.UserAuth.Parameter.CTypeCounter objTC = null;
                    dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[numberIndex], ref objTC));
                }

                dest.AuthCounter.PrintCounterList = new DataDefineV77.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (numberIndex = 0; numberIndex <= source.AuthCounter.PrintCounterList.Count - 1; numberIndex++)
                {
                    DataDefineV77.Device.UserAuth.Parameter.CTypeCounter objTC = null;
                    dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[numberIndex], ref objTC));
                }

                dest.AuthCounter.ScanFaxCounterList = new DataDefineV77.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (numberIndex = 0; numberIndex <= source.AuthCounter.ScanFaxCounterList.Count - 1; numberIndex++)
                {
                    DataDefineV77.Device.UserAuth.Parameter.CTypeCounter objTC = null;
                    dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[numberIndex], ref objTC));
                }

                dest.AuthCounter.TotalSizeCounterList = new DataDefineV77.Device.UserAuth.Parameter.CSizeCounterCollection();
                for (numberIndex = 0; numberIndex <= source.AuthCounter.TotalSizeCounterList.Count - 1; numberIndex++)
                {
                    // objSC is likewise reset per entry, so each size counter in the list is its
                    // own object.
                    DataDefineV77.Device.UserAuth.Parameter.CSizeCounter objSC = null;
                    dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[numberIndex], ref objSC));
                }
            }

            // The refer-level setting is read from source.AuthUserSetting and written into
            // dest.AuthUserSetting at this point. source's settings, ReferLicence and
            // ReferLevelSetting must therefore be non-null, and dest must already hold the
            // matching nested objects.
            var refSetting = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            refSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            refSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            var referGroup = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Twenty group entries numbered "1" through "20" are added as strings. Only their
            // number is set, and nothing is read from the V322 groups. They are appended to the
            // existing ReferGroupList rather than replacing its contents.
            for (int i = 1; i <= 20; i++)
            {
                // 設定値が反映されないから自分で作る
                var refGroup = new DataDefineV77.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                refGroup.ReferGroupNo = i.ToString();
                referGroup.ReferGroupList.Add(refGroup);
            }

            // The edit flag is translated from the V322 enum to the separate V77 enum by the
            // shared CCommon helper. The counter-clear flag is copied unchanged.
            dest.EditFlag = DataConvertV77.UnityToUnity.V322toV77.Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// CAuthUserSettingオブジェクト生成
        /// </summary>
        /// <param name="source">変換元のCAuthUserSettingオブジェクト</param>
        /// <param name="dest">変換先のCAuthUserSettingオブジェクト</param>
        /// <param name="oAppOption">オプション情報</param>
        /// <returns>V77のCAuthUserSettingオブジェクト</returns>
        public static DataDefineV77.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataDefineV322.Device.UserAuth.Parameter.CAuthUserSetting source,
                                                                                                      ref DataDefineV77.Device.UserAuth.Parameter.CAuthUserSetting dest,
                                                                                                      CAppOption oAppOption)
        {
            // A null dest is allocated. The nested objects written below, FunctionLimit,
            // TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit, are not created here,
            // so they must already exist on dest. source, oAppOption and the nested parts of
            // source that are read must be non-null.
            if (dest == null)
            {
                dest = new DataDefineV77.Device.UserAuth.Parameter.CAuthUserSetting();
            }

            dest.AuthNo = source.AuthNo;
            dest.UserType = source.UserType;
            dest.Address = source.Address;
            dest.UserName = source.UserName;
            dest.OverWritePassword = source.OverWritePassword;
            dest.Password = source.Password;
            dest.TargetTrackType = source.TargetTrackType;
            dest.TrackID = source.TrackID;
            dest.TrackName = source.TrackName;
            // SynchronizedTrack is derived from the copied track name: any non-empty name gives
            // On, while null or empty gives Off.
            if (!string.IsNullOrEmpty(dest.TrackName))
            {
                dest.SynchronizedTrack = "On";
            }
            else
            {
                dest.SynchronizedTrack = "Off";
            }
            #region 機能制限の設定
            // The V322 boolean switches are kept as they are. The string fields below are derived
            // from five of them.
            dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
            dest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
            dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

            // funcLimit is dest.FunctionLimit itself, so each assignment below changes dest
            // directly.
            var funcLimit = dest.FunctionLimit;
            // プリント
            if (source.FunctionLimit.IsEnablePrint)
            {
                // Each enabled function becomes All when BulkFunctionConvertTrueIsColor is set and
                // BlackOnly when it is not, and a disabled one becomes Off. Example: IsEnablePrint
                // true with the option false gives EnablePrint2 BlackOnly. The same three-way rule
                // repeats for print send, scan, copy and fax send. Box, manual address input and
                // scan-to-USB keep only their boolean.
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    funcLimit.EnablePrint2 = "All";
                }
                else
                {
                    funcLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                funcLimit.EnablePrint2 = "Off";
            }

            // プリント送信
            if (source.FunctionLimit.IsEnablePrintSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    funcLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    funcLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                funcLimit.EnablePrintSend2 = "Off";
            }

            // スキャン
            if (source.FunctionLimit.IsEnableScan)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    funcLimit.EnableScan2 = "All";
                }
                else
                {
                    funcLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                funcLimit.EnableScan2 = "Off";
            }

            // コピー
            if (source.FunctionLimit.IsEnableCopy)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    funcLimit.EnableCopy2 = "All";
                }
                else
                {
                    funcLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                funcLimit.EnableCopy2 = "Off";
            }

            // ファクス送信
            if (source.FunctionLimit.IsEnableFaxSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    funcLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    funcLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                funcLimit.EnableFaxSend2 = "Off";
            }

            #endregion // 機能制限の設定

            // Print, colour, send and box limits are copied unchanged. Unlike the function
            // switches above, they feed no derived string field in this method.
            dest.TotalPrint.Limit = source.TotalPrint.Limit;
            dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
            dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
            dest.BwPrint.Limit = source.BwPrint.Limit;
            dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
            dest.ColorPrint.Limit = source.ColorPrint.Limit;
            dest.ColorSend.IsSend = source.ColorSend.IsSend;
            dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        /// <summary>
        /// CTypeCounterオブジェクト生成
        /// </summary>
        /// <param name="source">変換元のCTypeCounterオブジェクト</param>
        /// <param name="dest">変換先のCTypeCounterオブジェクト</param>
        /// <returns>V77のCTypeCounterオブジェクト</returns>
        public static DataDefineV77.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataDefineV322.Device.UserAuth.Parameter.CTypeCounter source,
                                                                                                ref DataDefineV77.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // A null dest is allocated first. Only the counter type and count are then copied, so
            // source must be non-null.
            if (dest == null)
            {
                dest = new DataDefineV77.Device.UserAuth.Parameter.CTypeCounter();
            }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// CSizeCounterオブジェクト生成
        /// </summary>
        /// <param name="source">変換元のCSizeCounterオブジェクト</param>
        /// <param name="dest">変換先のCSizeCounterオブジェクト</param>
        /// <returns>V77のCSizeCounterオブジェクト</returns>
        public static DataDefineV77.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataDefineV322.Device.UserAuth.Parameter.CSizeCounter source,
                                                                                                ref DataDefineV77.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // A null dest is allocated first. Only the size code and count are then copied, so
            // source must be non-null.
            if (dest == null)
            {
                dest = new DataDefineV77.Device.UserAuth.Parameter.CSizeCounter();
            }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

            return dest;
        }
    }
}
