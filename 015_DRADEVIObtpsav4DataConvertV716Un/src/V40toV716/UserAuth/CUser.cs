/*
 * Converts V40 user-authentication records into V716 ones. CreateCollection builds a fresh list
 * with one converted user per source user. MoveCollection instead reuses destination entries, from
 * a start index, whose edit flag is Deleted or Registered, and overwrites them in order with
 * source users flagged Registered or Appended. ConvertItem does the per-user copy:
 * ConvertAuthUserSetting for account settings, ConvertTypeCounter and ConvertSizeCounter for each
 * counter entry, CCommon.GetEditFlag for the edit flag. The CAppOption passed down decides how an
 * enabled function becomes a V716 colour-level string.
 */
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.ConvertResult;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V40toV716.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V40toV716.UserAuth
{
    public class CUser
    {
        /// <summary>
        /// Each source user is converted with a null dest, so every element is a new object. A null
        /// source entry adds a null element, because ConvertItem returns null for it.
        /// </summary>
        public static DataObjectV716.Device.UserAuth.CUserInfoCollection CreateCollection(
            DataObjectV40.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            DataObjectV716.Device.UserAuth.CUserInfoCollection destItem = new DataObjectV716.Device.UserAuth.CUserInfoCollection();

            //全アイテム生成
            foreach (DataObjectV40.Device.UserAuth.CUserInfo itemsource in sourceList)
            {
                destItem.Add(CUser.ConvertItem(itemsource, null, oAppOption: oAppOption));
            }

            return destItem;

        }

        /// <summary>
        /// Returns the number of destination entries overwritten. Example: from intStartIndex 2 the
        /// flags are Registered, Modified, Deleted at indexes 2, 3, 4, so slots 2 and 4 are
        /// recorded. Source flags Appended, Deleted, Registered, Appended send the first Appended
        /// to slot 2 and the Registered to slot 4, skip the last Appended, and return 2. A start
        /// index past the end, or no qualifying slot, returns 0 without reading sourceList.
        /// </summary>
        public static int MoveCollection(DataObjectV40.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV716.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            int[] intNo = null;
            int no = 0;
            int i;
            int no_next = 0;

            // destList is never reassigned; entries are updated in place through this alias.
            DataObjectV716.Device.UserAuth.CUserInfoCollection userInfoCollection = destList;

            //インターフェースIDでのソート不要の為、先にアイテムを生成
            if (intStartIndex <= userInfoCollection.Count - 1)
            {


                // Only entries from intStartIndex onward are scanned; earlier entries are never
                // touched.
                for (i = intStartIndex; i <= userInfoCollection.Count - 1; i++)
                {
                    switch (userInfoCollection[i].EditFlag)
                    {
                        case CEnumDefine.EEditFlag.Deleted:
                        case CEnumDefine.EEditFlag.Registered:
                            //ソート結果復元の為の順番記録
                            Array.Resize(ref intNo, no + 1);
                            intNo.SetValue(i, no);
                            no += 1;
                            break;
                    }
                }

                // With no recorded slot there is nowhere to write, so sourceList is not read.
                if (no > 0)
                {

                    //全アイテム生成
                    foreach (DataObjectV40.Device.UserAuth.CUserInfo itemSource in sourceList)
                    {
                        DataObjectV40.Device.Common.CEnumDefine.EEditFlag obj = itemSource.EditFlag;

                        switch (obj)
                        {
                            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended:

                                // The nth qualifying source user overwrites the nth recorded
                                // destination slot. Qualifying sources beyond the recorded slots
                                // are not written.
                                if (no_next >= no) break;
                                // ConvertItem writes into the existing entry, so the entry keeps
                                // its position in the list and the return value is not needed.
                                CUser.ConvertItem(itemSource, userInfoCollection[intNo[no_next]], oAppOption);

                                no_next += 1;
                                break;
                        }
                    }
                }
            }

            return no_next;

        }

        /// <summary>
        /// Returns null for a null source and otherwise fills dest, creating it when null.
        /// source.AuthUserSetting must be non-null, because the refer-level copy below reads it
        /// without a check. dest.UserAuthData must already exist, since it is written into without
        /// a check.
        /// </summary>
        public static DataObjectV716.Device.UserAuth.CUserInfo ConvertItem(DataObjectV40.Device.UserAuth.CUserInfo source, DataObjectV716.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {
            if (source == null)
            {
                return null;
            }
            if (dest == null)
            {
                dest = new DataObjectV716.Device.UserAuth.CUserInfo();
            }

            CAuthUserSetting authUserSetting = null;
            DataObjectV716.Device.UserAuth.CUserInfo user = dest;
            // authUserSetting is a fresh null local, so ConvertAuthUserSetting always builds a new
            // CAuthUserSetting that replaces dest's rather than filling the existing one.
            if (source.AuthUserSetting != null)
            {
                user.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref authUserSetting, oAppOption);
            }
            if (source.UserAuthData != null)
            {
                CUserAuthData userAuthData = user.UserAuthData;
                // Any method except the exact string BiometricAuth copies the auth data and the
                // card auth data; for BiometricAuth, dest keeps its existing values.
                if (source.UserAuthData.DeviceAuthMethod != "BiometricAuth")
                {
                    userAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    userAuthData.AuthNo = source.UserAuthData.AuthNo;
                    userAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    userAuthData.AuthData = source.UserAuthData.AuthData;
                    userAuthData.CardType = source.UserAuthData.CardType;
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }
            if (source.AuthCounter != null)
            {
                // A new CAuthCounter and new empty lists replace dest's, so converting into an
                // existing user does not add to its old counters.
                user.AuthCounter = new CAuthCounter();
                CAuthCounter authCounter = user.AuthCounter;

                authCounter.AuthNo = source.AuthCounter.AuthNo;
                authCounter.UserType = source.AuthCounter.UserType;

                int no = 0;

                authCounter.TotalCounterList = new CTypeCounterCollection();

                for (no = 0; no <= source.AuthCounter.TotalCounterList.Count - 1; no++)
                {
                    // Reset to null on each pass so ConvertTypeCounter creates a separate object
                    // per entry; reusing one object would make every list element the same object,
                    // holding the last entry's values.
                    CTypeCounter dstTypeCounter = null;
                    authCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[no], ref dstTypeCounter));
                }

                authCounter.CopyCounterList = new CTypeCounterCollection();

                for (no = 0; no <= source.AuthCounter.CopyCounterList.Count - 1; no++)
                {
                    CTypeCounter dstTypeCounter = null;
                    authCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[no], ref dstTypeCounter));
                }


                authCounter.PrintCounterList = new CTypeCounterCollection();

                for (no = 0; no <= source.AuthCounter.PrintCounterList.Count - 1; no++)
                {
                    CTypeCounter dstTypeCounter = null;
                    authCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[no], ref dstTypeCounter));
                }


                authCounter.ScanFaxCounterList = new CTypeCounterCollection();

                for (no = 0; no <= source.AuthCounter.ScanFaxCounterList.Count - 1; no++)
                {
                    CTypeCounter dstTypeCounter = null;
                    authCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[no], ref dstTypeCounter));
                }


                authCounter.TotalSizeCounterList = new CSizeCounterCollection();

                for (no = 0; no <= source.AuthCounter.TotalSizeCounterList.Count - 1; no++)
                {
                    // Same pattern as the type counters: a new CSizeCounter per entry.
                    CSizeCounter dstSizeCounter = null;
                    authCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[no], ref dstSizeCounter));
                }


            }

            //基本設定(リファレンス)
            CUserReferLevelSetting userReferLevelSetting = user.AuthUserSetting.ReferLicence.ReferLevelSetting;
            userReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            userReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            //機能設定(制御グループ)
            CUserReferGroupSetting userReferGroupSetting = user.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Appends 20 groups numbered "1" through "20" with only ReferGroupNo set; nothing is
            // copied from the source's group setting.
            for (int i = 1; i <= 20; i++)
            {
                CUserReferLicenceGroup userReferLicenceGroup = new CUserReferLicenceGroup();
                userReferLicenceGroup.ReferGroupNo = Convert.ToString(i);
                userReferGroupSetting.ReferGroupList.Add(userReferLicenceGroup);
            }

            // V40 flags outside the four named values become Modified.
            user.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            user.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// Fills dest, creating it when null. Identity fields, track fields and the icon ID are
        /// copied as they are; then SynchronizedTrack, the colour-level strings and the limit
        /// objects are derived or copied from source. The nested FunctionLimit, TotalPrint,
        /// BwPrint, ColorPrint, ColorSend and BoxNumberLimit objects are written into, so they must
        /// already exist on dest.
        /// </summary>
        public static CAuthUserSetting ConvertAuthUserSetting(DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
        {
            if (dest == null)
            {
                dest = new CAuthUserSetting();
            }
            CAuthUserSetting authUserSetting = dest;
            authUserSetting.AuthNo = source.AuthNo;
            authUserSetting.UserType = source.UserType;
            authUserSetting.Address = source.Address;
            authUserSetting.UserName = source.UserName;
            authUserSetting.OverWritePassword = source.OverWritePassword;
            authUserSetting.Password = source.Password;

            //V115対応で同期先の種別とIDを追加
            authUserSetting.TargetTrackType = source.TargetTrackType;
            authUserSetting.TrackID = source.TrackID;
            authUserSetting.TrackName = source.TrackName;
            //アイコンのIDを登録
            authUserSetting.IconID = source.IconID;

            //同期設定で記載の「Office連携」に対応するデータに変換する
            if (!String.IsNullOrEmpty(authUserSetting.TrackName))
            {
                // SynchronizedTrack follows TrackName: any non-empty name gives On, while null or
                // an empty string gives Off.
                authUserSetting.SynchronizedTrack = "On";
            }
            else
            {
                authUserSetting.SynchronizedTrack = "Off";
            }

            //機能制限
            CFunctionLimit functionLimit = authUserSetting.FunctionLimit;
            // These eight flags are copied as booleans; only print, print-send, scan, copy and
            // fax-send also get a string level below.
            functionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            functionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            functionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            functionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            functionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            functionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
            functionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
            functionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
            //Iｓenable系はtrueで、thresholdafterconvertがtrueならALL
            //Iｓenable系はtrueで、thresholdafterconvertがfalseならBlackOnly
            //Iｓenable系はfalse
            if (source.FunctionLimit.IsEnablePrint)
            {
                // oAppOption is read only when the flag is true, so it may be null if every such
                // flag is false. Example: IsEnablePrint true gives All when
                // BulkFunctionConvertTrueIsColor is true and BlackOnly when it is false.
                // IsEnablePrint false gives Off whatever the option, and the four blocks below
                // follow the same rule.
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    functionLimit.EnablePrint2 = "All";
                }
                else
                {
                    functionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                functionLimit.EnablePrint2 = "Off";
            }

            if (source.FunctionLimit.IsEnablePrintSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    functionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    functionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                functionLimit.EnablePrintSend2 = "Off";
            }

            if (source.FunctionLimit.IsEnableScan)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    functionLimit.EnableScan2 = "All";
                }
                else
                {
                    functionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                functionLimit.EnableScan2 = "Off";
            }

            if (source.FunctionLimit.IsEnableCopy)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    functionLimit.EnableCopy2 = "All";
                }
                else
                {
                    functionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                functionLimit.EnableCopy2 = "Off";
            }

            if (source.FunctionLimit.IsEnableFaxSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    functionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    functionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                functionLimit.EnableFaxSend2 = "Off";
            }

            //プリント回数制限
            CTotalPrint tpp = authUserSetting.TotalPrint;
            tpp.Limit = source.TotalPrint.Limit;
            tpp.IsLimitOn = source.TotalPrint.IsLimitOn;

            //単色プリント回数制限
            CBwPrint bpp = authUserSetting.BwPrint;
            bpp.IsLimitOn = source.BwPrint.IsLimitOn;
            bpp.IsPrint = source.BwPrint.IsPrint;
            bpp.Limit = source.BwPrint.Limit;

            //カラープリント回数制限
            CColorPrint ccp = authUserSetting.ColorPrint;
            ccp.IsLimitOn = source.ColorPrint.IsLimitOn;
            ccp.IsPrint = source.ColorPrint.IsPrint;
            ccp.Limit = source.ColorPrint.Limit;

            //カラー送信回数制限
            CColorSend cs = authUserSetting.ColorSend;
            // Only IsSend is copied for colour sending.
            cs.IsSend = source.ColorSend.IsSend;

            //ボックス数制限
            CUserBoxLimit ubx = authUserSetting.BoxNumberLimit;
            ubx.IsLimitOn = source.BoxNumberLimit.IsLimitOn; //ボックス数制限ON
            ubx.Limit = source.BoxNumberLimit.Limit; //ボックス数制限値
            ubx.LimitOn = source.BoxNumberLimit.LimitOn;    //ボックス数制限個人/承認設定
            ubx.LimitValue = source.BoxNumberLimit.LimitValue;  //ボックス数(この値は保存しておき、UI 更新時に保存した値でLimitComboBoxを初期化する)

            return dest;
        }

        /// <summary>
        /// Copies the counter type and count into dest, creating it when null; ConvertItem always
        /// passes null, so each call yields a new object.
        /// </summary>
        public static CTypeCounter ConvertTypeCounter(DataObjectV40.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new CTypeCounter();
            }

            CTypeCounter dst = dest;
            dst.CounterType = source.CounterType;
            dst.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Same as ConvertTypeCounter, keyed by size code instead of counter type.
        /// </summary>
        public static CSizeCounter ConvertSizeCounter(DataObjectV40.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new CSizeCounter();
            }

            CSizeCounter dst = dest;
            dst.SizeCode = source.SizeCode;
            dst.Count = source.Count;
            return dest;
        }
    }
}
