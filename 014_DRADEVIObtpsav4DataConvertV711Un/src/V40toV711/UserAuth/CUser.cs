/*
 * Converts user-authentication records from the V40 model into the V711 one, with the same
 * create-or-move collection pair as the track conversion. ConvertItem builds a new authentication
 * setting through ConvertAuthUserSetting and copies non-biometric authentication data. It also
 * rebuilds the counter lists, fills twenty numbered refer groups and maps the edit flag.
 * ConvertAuthUserSetting copies the account fields and limits, and turns each function permission
 * into "All", "BlackOnly" or "Off", choosing between the first two with the AppOption colour flag.
 * The AppOption passes unchanged from the collection methods down to ConvertAuthUserSetting.
 */
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V3_7_DataConvertCommon = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V40toV711.Common.CCommon;
using V4DataObject = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth;
using V4DataObjectCmnEnum = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine;
using V4DataObjectParam = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter;
using V711DataObject = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
using V711DataObjectCmnEnum = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;
using V711DataObjectParam = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V40toV711.UserAuth
{
    /// <summary>
    /// ユーザ認証情報のデータ移送を行います。
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// ユーザ認証情報コレクションを作成します。
        /// </summary>
        /// <param name="sourceList">受渡し元となるユーザ認証情報コレクション</param>
        /// <param name="oAppOption">AppOption情報</param>
        /// <returns>作成されたユーザ認証情報コレクション</returns>
        public static V711DataObject.CUserInfoCollection CreateCollection(V4DataObject.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // As in the track version, each source item is converted into a new object. oAppOption
            // is handed to every ConvertItem call, where it decides the colour level of enabled
            // functions.
            V711DataObject.CUserInfoCollection destList = new V711DataObject.CUserInfoCollection();

            foreach (V4DataObject.CUserInfo source in sourceList)
            {
                destList.Add(ConvertItem(source, null, oAppOption));
            }
            return destList;
        }

        /// <summary>
        /// ユーザ認証情報コレクションのデータ移送を行います。
        /// </summary>
        /// <param name="sourceList">受渡し元となるユーザ認証情報コレクション</param>
        /// <param name="destList">受渡し先となるユーザ認証情報コレクション</param>
        /// <param name="intStartIndex">更新を行う最初のインデックス</param>
        /// <param name="oAppOption">AppOption情報</param>
        /// <returns>データを変換した件数</returns>
        public static int MoveCollection(V4DataObject.CUserInfoCollection sourceList, ref V711DataObject.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // Collects the destination positions of Registered items, grown one element at a time
            // by Array.Resize, which also creates the first array from null.
            int[] intSourceIndex = null;
            int count = 0;
            int index = 0;

            // Destination items are overwritten in place through this alias; the ref collection
            // reference is never reassigned.
            V711DataObject.CUserInfoCollection c = destList;

            // Nothing is updated unless the start index is at or below the last index.
            if (intStartIndex <= c.Count - 1)
            {
                // The first pass runs from the start index to the end. Example: start index 1 with
                // destination flags [Registered, other, Registered, Registered] records slots {2,
                // 3}; the Registered item at 0 is outside the range and is not recorded.
                for (int i = intStartIndex; i <= c.Count - 1; i++)
                {
                    switch (c[i].EditFlag)
                    {
                        case V711DataObjectCmnEnum.EEditFlag.Registered:
                            Array.Resize(ref intSourceIndex, count + 1);
                            intSourceIndex[count] = i;
                            count++;
                            break;
                        default:
                            break;
                    }
                }

                if (count > 0)
                {
                    // Second pass: each source item flagged error, new-registration or update is
                    // written into the next recorded destination slot. The two lists are paired
                    // purely by order, so both must list their changed items in the same sequence.
                    // Source items beyond the recorded slots are not written.
                    foreach (V4DataObject.CUserInfo source in sourceList)
                    {
                        // Once all recorded slots are used, the rest of the source is not read.
                        if (index >= count)
                        { break; }
                        switch (source.EditFlag)
                        {
                            // Only Registered source items take a slot, even when items with other
                            // flags sit between them. Continuing the example, source flags [other,
                            // Registered, Registered, Registered] write the second item into slot
                            // 2 and the third into slot 3, and drop the fourth.
                            case V4DataObjectCmnEnum.EEditFlag.Registered:
                                ConvertItem(source, c[intSourceIndex[index]], oAppOption);
                                index++;
                                break;
                            default:
                                break;
                        }
                    }
                }
            }
            // Returns how many destination items were overwritten, which is 2 in the example. It
            // is 0 when the start index is past the end or no slot matched.
            return index;
        }

        /// <summary>
        /// ユーザ認証情報のデータ移送を行います。
        /// </summary>
        /// <param name="source">受渡し元となるユーザ認証情報</param>
        /// <param name="dest">受渡し先となるユーザ認証情報</param>
        /// <param name="oAppOption">AppOption情報</param>
        /// <returns>移送されたユーザ認証情報</returns>
        public static V711DataObject.CUserInfo ConvertItem(V4DataObject.CUserInfo source, V711DataObject.CUserInfo dest, CAppOption oAppOption)
        {
            // A null source returns null and leaves a given destination unchanged.
            if (source == null)
            { return null; }

            if (dest == null)
            {
                dest = new V711DataObject.CUserInfo();
            }
            // Null, so ConvertAuthUserSetting always builds a new setting object, which replaces
            // the destination's previous one.
            V711DataObjectParam.CAuthUserSetting destAuthUserSetting = null;

            V711DataObject.CUserInfo destUserInfo = dest;

            // When the source has no setting, the destination keeps its own.
            if (source.AuthUserSetting != null)
            {
                destUserInfo.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref destAuthUserSetting, oAppOption);
            }

            if (source.UserAuthData != null)
            {
                // 生体認証方式のユーザデータはコンバート対象外のため無視する
                if (source.UserAuthData.DeviceAuthMethod != "BiometricAuth")
                {
                    // The destination's existing authentication-data object receives the fields;
                    // it is not replaced.
                    V711DataObjectParam.CUserAuthData destUserAuthData = destUserInfo.UserAuthData;
                    destUserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    destUserAuthData.AuthNo = source.UserAuthData.AuthNo;
                    destUserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    destUserAuthData.AuthData = source.UserAuthData.AuthData;
                    destUserAuthData.CardType = source.UserAuthData.CardType;

                    // ICカード認証データもUserinfoに格納
                    destUserInfo.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }

            // As with tracks, a fresh counter is built so the lists start empty. Without a source
            // counter, the destination's counter is left as it was.
            if (source.AuthCounter != null)
            {
                destUserInfo.AuthCounter = new V711DataObjectParam.CAuthCounter();
                V711DataObjectParam.CAuthCounter destAuthCounter = destUserInfo.AuthCounter;
                destAuthCounter.AuthNo = source.AuthCounter.AuthNo;
                destAuthCounter.UserType = source.AuthCounter.UserType;

                int index = 0;

                destAuthCounter.TotalCounterList = new V711DataObjectParam.CTypeCounterCollection();
                // Each list is copied item by item, each item into a new V711 counter; empty lists
                // give empty collections.
                for (index = 0; index <= source.AuthCounter.TotalCounterList.Count - 1; index++)
                {
                    V711DataObjectParam.CTypeCounter destTypeCounter = null;
                    destAuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[index], ref destTypeCounter));
                }

                destAuthCounter.CopyCounterList = new V711DataObjectParam.CTypeCounterCollection();
                for (index = 0; index <= source.AuthCounter.CopyCounterList.Count - 1; index++)
                {
                    V711DataObjectParam.CTypeCounter destTypeCounter = null;
                    destAuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[index], ref destTypeCounter));
                }

                destAuthCounter.PrintCounterList = new V711DataObjectParam.CTypeCounterCollection();
                for (index = 0; index <= source.AuthCounter.PrintCounterList.Count - 1; index++)
                {
                    V711DataObjectParam.CTypeCounter destTypeCounter = null;
                    destAuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[index], ref destTypeCounter));
                }

                destAuthCounter.ScanFaxCounterList = new V711DataObjectParam.CTypeCounterCollection();
                for (index = 0; index <= source.AuthCounter.ScanFaxCounterList.Count - 1; index++)
                {
                    V711DataObjectParam.CTypeCounter destTypeCounter = null;
                    destAuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[index], ref destTypeCounter));
                }

                // Size counters go through ConvertSizeCounter, which copies SizeCode and Count.
                destAuthCounter.TotalSizeCounterList = new V711DataObjectParam.CSizeCounterCollection();
                for (index = 0; index <= source.AuthCounter.TotalSizeCounterList.Count - 1; index++)
                {
                    V711DataObjectParam.CSizeCounter destSizeCounter = null;
                    destAuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[index], ref destSizeCounter));
                }
            }

            // The refer level setting is written into the nested object of the destination
            // setting, which must already exist there.
            V711DataObjectParam.CUserReferLevelSetting destUserReferLevelSetting = destUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting;
            destUserReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            destUserReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            V711DataObjectParam.CUserReferGroupSetting destReferGroup = destUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Appends twenty refer groups numbered "1" through "20" by i.ToString(), with only the
            // number set. No group data is read from the source, and nothing clears the list
            // first.
            for (int i = 1; i <= 20; i++)
            {
                V711DataObjectParam.CUserReferLicenceGroup oUserReferLicenceGroup = new V711DataObjectParam.CUserReferLicenceGroup();
                oUserReferLicenceGroup.ReferGroupNo = i.ToString();
                destReferGroup.ReferGroupList.Add(oUserReferLicenceGroup);
            }
            // The V40 edit flag is translated to the V711 enum through the shared helper.
            destUserInfo.EditFlag = V3_7_DataConvertCommon.GetEditFlag(source.EditFlag);
            // Copied even when no counter was converted above.
            destUserInfo.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// ユーザ認証情報のデータ移送を行います。
        /// </summary>
        /// <param name="source">受渡し元となるユーザ認証情報</param>
        /// <param name="dest">受渡し先となるユーザ認証情報</param>
        /// <param name="oAppOption">AppOption情報</param>
        /// <returns>移送された認証ユーザ設定</returns>
        public static V711DataObjectParam.CAuthUserSetting ConvertAuthUserSetting(V4DataObjectParam.CAuthUserSetting source, ref V711DataObjectParam.CAuthUserSetting dest, CAppOption oAppOption)
        {
            // A given destination is updated in place. A null one is replaced by a new object,
            // which also reaches the caller through ref.
            if (dest == null)
            {
                dest = new V711DataObjectParam.CAuthUserSetting();
            }

            V711DataObjectParam.CAuthUserSetting destUserSetting = dest;

            // Account identity, address, password and track link fields are copied unchanged.
            destUserSetting.AuthNo = source.AuthNo;
            destUserSetting.UserType = source.UserType;
            destUserSetting.Address = source.Address;
            destUserSetting.UserName = source.UserName;
            destUserSetting.OverWritePassword = source.OverWritePassword;
            destUserSetting.Password = source.Password;
            destUserSetting.TargetTrackType = source.TargetTrackType;
            destUserSetting.TrackID = source.TrackID;
            destUserSetting.TrackName = source.TrackName;
            destUserSetting.IconID = source.IconID;

            // SynchronizedTrack is derived from the copied track name: "T1" gives "On", while null
            // or an empty string gives "Off".
            if (!String.IsNullOrEmpty(destUserSetting.TrackName))
            {       // トラック名が存在する場合
                destUserSetting.SynchronizedTrack = "On";
            }
            else
            {
                destUserSetting.SynchronizedTrack = "Off";
            }

            // The destination's existing function-limit object is updated in place.
            V711DataObjectParam.CFunctionLimit destFunctionLimit = destUserSetting.FunctionLimit;

            // The boolean enables are copied as they are; the string fields below are derived from
            // them.
            destFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            destFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            destFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            destFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            destFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            destFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
            destFunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
            // v3.10 ブルク機能追加開発 ADD START
            destFunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
            // v3.10 ブルク機能追加開発 ADD END

            if (source.FunctionLimit.IsEnablePrint)
            {
                // ｶﾗｰ決定ﾌﾗｸﾞが真の場合
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    // Each enabled function maps to "All" when BulkFunctionConvertTrueIsColor is
                    // true and to "BlackOnly" when it is false; a disabled one maps to "Off".
                    // Example: IsEnablePrint true with the flag false gives "BlackOnly".
                    // oAppOption is read only inside the enabled branches, so it is used only when
                    // at least one of the five functions is enabled.
                    destFunctionLimit.EnablePrint2 = "All";
                }
                // ｶﾗｰ決定ﾌﾗｸﾞが偽の場合
                else
                {
                    destFunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                // A disabled print function gives "Off" whatever the AppOption flag says.
                destFunctionLimit.EnablePrint2 = "Off";
            }

            if (source.FunctionLimit.IsEnablePrintSend)
            {
                // ｶﾗｰ決定ﾌﾗｸﾞが真の場合
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    // Print-send follows the same rule as print.
                    destFunctionLimit.EnablePrintSend2 = "All";
                }
                // ｶﾗｰ決定ﾌﾗｸﾞが偽の場合
                else
                {
                    destFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                destFunctionLimit.EnablePrintSend2 = "Off";
            }

            if (source.FunctionLimit.IsEnableScan)
            {
                // ｶﾗｰ決定ﾌﾗｸﾞが真の場合
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    destFunctionLimit.EnableScan2 = "All";
                }
                // ｶﾗｰ決定ﾌﾗｸﾞが偽の場合
                else
                {
                    destFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                destFunctionLimit.EnableScan2 = "Off";
            }

            if (source.FunctionLimit.IsEnableCopy)
            {
                // ｶﾗｰ決定ﾌﾗｸﾞが真の場合
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    destFunctionLimit.EnableCopy2 = "All";
                }
                // ｶﾗｰ決定ﾌﾗｸﾞが偽の場合
                else
                {
                    destFunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                destFunctionLimit.EnableCopy2 = "Off";
            }

            if (source.FunctionLimit.IsEnableFaxSend)
            {
                // ｶﾗｰ決定ﾌﾗｸﾞが真の場合
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    // Unlike the track conversion, which derives fax and scan from ColorSend, here
                    // they follow their own enable flags and the AppOption colour flag.
                    destFunctionLimit.EnableFaxSend2 = "All";
                }
                // ｶﾗｰ決定ﾌﾗｸﾞが偽の場合
                else
                {
                    destFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                destFunctionLimit.EnableFaxSend2 = "Off";
            }

            // The limit objects below are updated in place, so they must exist on the destination
            // setting.
            V711DataObjectParam.CTotalPrint destTotalPrint = destUserSetting.TotalPrint;
            destTotalPrint.Limit = source.TotalPrint.Limit;
            destTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            V711DataObjectParam.CBwPrint destBwPrint = destUserSetting.BwPrint;
            destBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            destBwPrint.IsPrint = source.BwPrint.IsPrint;
            destBwPrint.Limit = source.BwPrint.Limit;

            V711DataObjectParam.CColorPrint destColorPrint = destUserSetting.ColorPrint;
            destColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            destColorPrint.IsPrint = source.ColorPrint.IsPrint;
            destColorPrint.Limit = source.ColorPrint.Limit;

            // ColorSend is copied but plays no part in the function-limit strings above.
            destUserSetting.ColorSend.IsSend = source.ColorSend.IsSend;

            // Both limit pairs, Limit with IsLimitOn and LimitValue with LimitOn, are copied
            // unchanged.
            V711DataObjectParam.CUserBoxLimit destBoxLimitUser = destUserSetting.BoxNumberLimit;
            destBoxLimitUser.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            destBoxLimitUser.Limit = source.BoxNumberLimit.Limit;
            destBoxLimitUser.LimitOn = source.BoxNumberLimit.LimitOn;
            destBoxLimitUser.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        /// <summary>
        /// カウンタのデータ移送を行います。
        /// </summary>
        /// <param name="source">受渡し元となるカウンタ</param>
        /// <param name="dest">受渡し先となるカウンタ</param>
        /// <returns>移送されたカウンタ</returns>
        public static V711DataObjectParam.CTypeCounter ConvertTypeCounter(V4DataObjectParam.CTypeCounter source, ref V711DataObjectParam.CTypeCounter dest)
        {
            // Has the same effect as the track version: it reuses or creates the destination and
            // copies CounterType and Count from a non-null source.
            if (dest == null)
            {
                dest = new V711DataObjectParam.CTypeCounter();
            }

            V711DataObjectParam.CTypeCounter destTypeCounter = dest;
            destTypeCounter.CounterType = source.CounterType;
            destTypeCounter.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// カウンタのデータ移送を行います。
        /// </summary>
        /// <param name="source">受渡し元となるカウンタ</param>
        /// <param name="dest">受渡し先となるカウンタ</param>
        /// <returns>移送されたカウンタ</returns>
        public static V711DataObjectParam.CSizeCounter ConvertSizeCounter(V4DataObjectParam.CSizeCounter source, ref V711DataObjectParam.CSizeCounter dest)
        {
            // Copies SizeCode and Count, reusing a given destination or creating a new one.
            if (dest == null)
            {
                dest = new V711DataObjectParam.CSizeCounter();
            }

            V711DataObjectParam.CSizeCounter destTypeCounter = dest;
            destTypeCounter.SizeCode = source.SizeCode;
            destTypeCounter.Count = source.Count;
            return dest;
        }
    }
}
