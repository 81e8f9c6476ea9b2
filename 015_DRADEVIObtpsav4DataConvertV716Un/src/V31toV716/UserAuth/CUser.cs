/*
 * Converts V31 user authentication records into V716 user info objects. CreateCollection builds a
 * new collection, converting every source user into a new object. MoveCollection writes source
 * users into existing destination entries instead. It collects the indexes of entries flagged
 * Appended from a start index on and fills them, in order, with source users flagged Registered,
 * Deleted or Modified. ConvertItem converts one user: it hands basic settings to
 * ConvertAuthUserSetting and counters to ConvertTypeCounter and ConvertSizeCounter, copies
 * non-biometric auth data and refer level settings, adds 20 refer groups and maps the edit flag
 * through CCommon.GetEditFlag.
 */
using System;
using System.Linq;

using DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter;
using DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31;
using PluginInterface = DRADEVIO.bt.psa.v2.Plugin;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V31toV716.UserAuth
{
    public class CUser
    {
        #region　コレクション
        /// <summary>
        /// Each source user is converted with a null dest, so every item in the result is new. A
        /// null source item adds null, because ConvertItem returns null for it.
        /// </summary>
        public static DataObjectV716.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV31.Device.UserAuth.CUserInfoCollection sourceList, PluginInterface.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            //コレクションのnewをする。
            DataObjectV716.Device.UserAuth.CUserInfoCollection itemList = new DataObjectV716.Device.UserAuth.CUserInfoCollection();
            //追加されてたものをListに追加してく。
            foreach (DataObjectV31.Device.UserAuth.CUserInfo item in sourceList)
            {
                itemList.Add(ConvertItem(item, null, oAppOption));
            }
            return itemList;
        }

        /// <summary>
        /// destList must not be null, because its Count is read first. The ref is never reassigned,
        /// and its entries are updated in place. Example: dest flags [Registered, Appended,
        /// Appended] with start 0 collect indexes [1, 2]. Source flags [Modified, Appended,
        /// Registered, Deleted] then write Modified into dest[1] and Registered into dest[2].
        /// Appended does not match, Deleted comes after both slots are filled, and the method
        /// returns 2.
        /// </summary>
        public static int MoveCollection(DataObjectV31.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV716.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, PluginInterface.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            //戻り値用のカウンタ
            int intTotalCount = 0;

            //変換対象かをおぼえるリスト
            int[] intEditItems = null;
            // Counts the Appended entries found so far. It is also the next free slot in
            // intEditItems.
            int intSourceViewEditUserNameNewCounter = 0;
            // When intStartIndex is past the last index, nothing is converted and 0 is returned.
            if (intStartIndex <= (destList.Count - 1))
            {
                // Only entries from intStartIndex onward are examined, so earlier Appended entries
                // are never filled.
                for (int intSourceViewUserNameLoopCounter = intStartIndex; intSourceViewUserNameLoopCounter <= destList.Count - 1; intSourceViewUserNameLoopCounter++)
                {
                    switch (destList[intSourceViewUserNameLoopCounter].EditFlag)
                    {
                        case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Appended:
                            {
                                //intEditItemsを１増やす
                                int[] intWork = intEditItems;
                                // The array grows by one element per match, with the old contents
                                // copied over. Math.Min keeps the copy length within the old
                                // array.
                                intEditItems = new int[(intSourceViewEditUserNameNewCounter + 1)];
                                // intWork is null on the first match, when there is nothing to
                                // copy.
                                if (intWork != null)
                                    Array.Copy(intWork, intEditItems, Math.Min((intSourceViewEditUserNameNewCounter + 1), intWork.Length));
                                //intEditItemsに挿入
                                intEditItems[intSourceViewEditUserNameNewCounter] = intSourceViewUserNameLoopCounter;
                                // After the scan this holds how many destination slots can be
                                // filled.
                                intSourceViewEditUserNameNewCounter += 1;
                                break;
                            }
                        default:
                            break;
                    }
                }

                //上でチェックされたものだけ
                if (intSourceViewEditUserNameNewCounter > 0)
                {
                    //レスポンスで来たユーザー分のループ
                    foreach (DataObjectV31.Device.UserAuth.CUserInfo item in sourceList)
                    {
                        // The n-th matching source user is written into the n-th collected
                        // destination slot, so the order of both lists decides the pairing.
                        // Matching source users beyond the collected slots are not written.
                        switch (item.EditFlag)
                        {
                            case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified:
                                {
                                    // This break leaves only the switch, so the foreach keeps
                                    // running but writes nothing more once every slot is used.
                                    if (intTotalCount >= intSourceViewEditUserNameNewCounter) break;
                                    // The return value is ignored, because ConvertItem fills the
                                    // non-null destination entry in place. That includes its
                                    // EditFlag, which takes the source user's mapped flag and so
                                    // no longer reads Appended.
                                    ConvertItem(item, destList[intEditItems[intTotalCount]], oAppOption);
                                    intTotalCount += 1;
                                }
                                break;
                            default:
                                break;
                        }
                    }
                }



            }
            // 0 when intStartIndex is past the end, when no Appended entry was found or when no
            // source user matched.
            return intTotalCount;


        }

        #endregion

        #region　エレメント
        /// <summary>
        /// A null source returns null. A non-null dest is updated in place and returned. Otherwise
        /// a new user info object is created.
        /// </summary>
        public static DataObjectV716.Device.UserAuth.CUserInfo ConvertItem(DataObjectV31.Device.UserAuth.CUserInfo source, DataObjectV716.Device.UserAuth.CUserInfo dest, PluginInterface.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            if (source is null)
            {
                return null;
            }

            if (dest is null)
            {
                dest = new DataObjectV716.Device.UserAuth.CUserInfo();
            }

            //************************************************
            //認証ユーザー基本設定
            //************************************************
            DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting oAuthUserSetting = null;
            // oAuthUserSetting is null here, so ConvertAuthUserSetting always creates a new
            // setting that replaces dest.AuthUserSetting. When the source has no setting, dest
            // keeps its current one.
            if (source.AuthUserSetting != null)
            {
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref oAuthUserSetting, oAppOption);
            }

            //************************************************
            //認証情報
            //************************************************
            if (source.UserAuthData != null)
            {
                // Updates the UserAuthData object that dest already holds, not a new one.
                DataObjectV716.Device.UserAuth.Parameter.CUserAuthData oUserAuthData = dest.UserAuthData;
                // 生体認証は変換しない
                if (source.UserAuthData.DeviceAuthMethod != "BiometricAuth")
                {
                    // For "BiometricAuth", none of these fields, the card auth data included, is
                    // copied, and dest keeps what it held.
                    oUserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    // 認証情報番号
                    oUserAuthData.AuthNo = source.UserAuthData.AuthNo;
                    // サイズ
                    oUserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    // 認証情報
                    oUserAuthData.AuthData = source.UserAuthData.AuthData;
                    // カード種類 
                    oUserAuthData.CardType = source.UserAuthData.CardType;
                    // カード認証情報
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }

            //************************************************
            //認証カウンタ情報
            //************************************************
            if (source.AuthCounter != null)
            {
                // A new counter object replaces any counter dest held, so earlier counter values
                // on dest are dropped. Without a source counter, dest's counter is left alone.
                dest.AuthCounter = new DataObjectV716.Device.UserAuth.Parameter.CAuthCounter();
                DataObjectV716.Device.UserAuth.Parameter.CAuthCounter oAuthCounter = dest.AuthCounter;

                oAuthCounter.AuthNo = source.AuthCounter.AuthNo;
                oAuthCounter.UserType = source.AuthCounter.UserType;

                //総印刷枚数
                int intLoopCounter = 0;
                // Every counter list is rebuilt from scratch. An empty source list gives an empty
                // collection.
                oAuthCounter.TotalCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (intLoopCounter = 0; intLoopCounter <= source.AuthCounter.TotalCounterList.Count - 1; intLoopCounter++)
                {
                    // Passing a null ref makes ConvertTypeCounter create a new entry for each
                    // item.
                    DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oTypeCounter = null;
                    oAuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intLoopCounter], ref oTypeCounter));
                }

                //コピー印刷枚数
                oAuthCounter.CopyCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (intLoopCounter = 0; intLoopCounter <= source.AuthCounter.CopyCounterList.Count - 1; intLoopCounter++)
                {
                    DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oTypeCounter = null;
                    oAuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intLoopCounter], ref oTypeCounter));
                }

                //プリント印刷枚数
                oAuthCounter.PrintCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (intLoopCounter = 0; intLoopCounter <= source.AuthCounter.PrintCounterList.Count - 1; intLoopCounter++)
                {
                    DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oTypeCounter = null;
                    oAuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intLoopCounter], ref oTypeCounter));
                }

                //ファクス・スキャン枚数
                oAuthCounter.ScanFaxCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (intLoopCounter = 0; intLoopCounter <= source.AuthCounter.ScanFaxCounterList.Count - 1; intLoopCounter++)
                {
                    DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oTypeCounter = null;
                    oAuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intLoopCounter], ref oTypeCounter));
                }

                //印刷総サイズ
                oAuthCounter.TotalSizeCounterList = new DataObjectV716.Device.UserAuth.Parameter.CSizeCounterCollection();
                // Size counters follow the same pattern, through ConvertSizeCounter.
                for (intLoopCounter = 0; intLoopCounter <= source.AuthCounter.TotalSizeCounterList.Count - 1; intLoopCounter++)
                {
                    DataObjectV716.Device.UserAuth.Parameter.CSizeCounter oSizeCounter = null;
                    oAuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intLoopCounter], ref oSizeCounter));
                }
            }

            //************************************************
            //参照制御グループリスト　
            //************************************************
            DataObjectV716.Device.UserAuth.Parameter.CUserReferLevelSetting oReferLevelSetting = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            // 参照制御グループ設定
            oReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            // 参照レベル
            oReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            // The group list is appended to and never cleared, so each call into the same dest
            // adds 20 more groups.
            DataObjectV716.Device.UserAuth.Parameter.CUserReferGroupSetting oReferGroupSetting = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Groups are numbered "1" to "20" as strings. Only the number is set, and nothing is
            // taken from the source's groups.
            for (int i = 1; i <= 20; i++)
            {
                DataObjectV716.Device.UserAuth.Parameter.CUserReferLicenceGroup oTmpReferLicenceInfo = new CUserReferLicenceGroup();
                oTmpReferLicenceInfo.ReferGroupNo = i.ToString();
                oReferGroupSetting.ReferGroupList.Add(oTmpReferLicenceInfo);
            }

            //************************************************
            //共通設定
            //************************************************

            //変更フラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // Copied last, after the edit flag has been mapped.
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        //認証ユーザー基本設定
        public static DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting dest, PluginInterface.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // A null dest gets a new setting. Otherwise the given one is updated in place.
            if (dest is null)
            {
                dest = new DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting();
            }

            //認証ユーザー情報
            dest.AuthNo = source.AuthNo;
            // User identity, password and track values are copied as is.
            dest.UserType = source.UserType;
            dest.Address = source.Address;
            dest.UserName = source.UserName;
            dest.OverWritePassword = source.OverWritePassword;
            dest.Password = source.Password;
            dest.TargetTrackType = source.TargetTrackType;
            dest.TrackID = source.TrackID;
            dest.TrackName = source.TrackName;
            // SynchronizedTrack comes from the copied TrackName: "On" when it has text, "Off" when
            // it is null or "".
            if (!string.IsNullOrEmpty(dest.TrackName))
            {
                dest.SynchronizedTrack = "On";
            }
            else
            {
                dest.SynchronizedTrack = "Off";
            }

            //ファンクション制限
            dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            // The plain enable flags are copied first. The string values below are derived from
            // them.
            dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
            // IsEnablePrint
            if (source.FunctionLimit.IsEnablePrint)
            {
                //Unity->Unityの場合はすべて一致でいいが、設定なしを考慮
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    // An enabled function gets "All" when BulkFunctionConvertTrueIsColor is true
                    // and "BlackOnly" otherwise. A disabled function gets "Off". Print, print
                    // send, scan, copy and fax send all follow this rule, so oAppOption must be
                    // non-null when any of them is enabled. Box has no such string value.
                    dest.FunctionLimit.EnablePrint2 = "All";
                }
                else
                {
                    dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                dest.FunctionLimit.EnablePrint2 = "Off";
            }

            // IsEnablePrintSend
            if (source.FunctionLimit.IsEnablePrintSend)
            {
                //Unity->Unityの場合はすべて一致でいいが、設定なしを考慮
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    dest.FunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                dest.FunctionLimit.EnablePrintSend2 = "Off";
            }

            // IsEnableScan
            if (source.FunctionLimit.IsEnableScan)
            {
                //Unity->Unityの場合はすべて一致でいいが、設定なしを考慮
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    dest.FunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    dest.FunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                dest.FunctionLimit.EnableScan2 = "Off";
            }

            // IsEnableCopy
            if (source.FunctionLimit.IsEnableCopy)
            {
                //Unity->Unityの場合はすべて一致でいいが、設定なしを考慮
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    dest.FunctionLimit.EnableCopy2 = "All";
                }
                else
                {
                    dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                dest.FunctionLimit.EnableCopy2 = "Off";
            }

            // IsEnableFaxSend
            if (source.FunctionLimit.IsEnableFaxSend)
            {
                //Unity->Unityの場合はすべて一致でいいが、設定なしを考慮
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    dest.FunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                dest.FunctionLimit.EnableFaxSend2 = "Off";
            }

            //印刷制限
            dest.TotalPrint.Limit = source.TotalPrint.Limit;
            // Total, black-and-white and colour print limits are copied field by field into dest's
            // existing limit objects.
            dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
            dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
            dest.BwPrint.Limit = source.BwPrint.Limit;

            dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
            dest.ColorPrint.Limit = source.ColorPrint.Limit;

            // Only the send flag exists for colour send.
            dest.ColorSend.IsSend = source.ColorSend.IsSend;

            //　boxの使用をボックス台数に置き換え
            dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            // Both pairs of box limit fields are copied: IsLimitOn/Limit and LimitOn/LimitValue.
            dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            // 追加
            dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
            return dest;
        }

        // 総印刷枚数
        public static DataObjectV716.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV31.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV716.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Fills the given dest, or a new one when it is null. Only the counter type and count
            // are copied.
            if (dest is null)
            {
                dest = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounter();
            }

            //区分
            dest.CounterType = source.CounterType;
            //印刷枚数
            dest.Count = source.Count;

            return dest;
        }

        // 印刷総サイズ
        public static DataObjectV716.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV31.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV716.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Like ConvertTypeCounter, but copies a size code in place of a counter type.
            if (dest is null)
            {
                dest = new DataObjectV716.Device.UserAuth.Parameter.CSizeCounter();
            }

            //サイズコード
            dest.SizeCode = source.SizeCode;
            //印刷枚数
            dest.Count = source.Count;

            return dest;
        }
        #endregion

    }
}
