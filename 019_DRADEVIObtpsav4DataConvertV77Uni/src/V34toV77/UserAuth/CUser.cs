using System;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common;

using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V34toV77.Common;

using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V34toV77.UserAuth
{
    /// <summary>
    /// Converts user authentication records from the older format to the newer one. oAppOption
    /// decides how enabled functions map to color levels.
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// Builds one converted entry per source entry, in order. A null source entry adds a null.
        /// </summary>
        public static CUserInfoCollection CreateCollection(DataObjectV34.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            CUserInfoCollection oList = new CUserInfoCollection();

            foreach (DataObjectV34.Device.UserAuth.CUserInfo item in sourceList)
            {
                oList.Add(ConvertItem(item, null, oAppOption));
            }

            return oList;
        }

        /// <summary>
        /// Same slot-filling rule as the track version. Non-deleted sources fill Add/Edit
        /// destination slots from intStartIndex on, in order, and the return value is the number
        /// filled.
        /// </summary>
        public static int MoveCollection(DataObjectV34.Device.UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {

            // 追加・修正対象のデータの要素番号を取得。
            int[] indexes = null;
            int count = 0;
            int copyCount = 0;
            
            // Nothing is converted when intStartIndex is past the last index.
            if (intStartIndex <= destList.Count - 1)
            {
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case CEnumDefine.EEditFlag.Appended:
                        case CEnumDefine.EEditFlag.Modified:
                            Array.Resize(ref indexes, count + 1);
                            indexes[count] = i;
                            count++;
                            break;

                        default:
                            break;
                    }
                }

                // 編集した設定値が反映されているデータの件数分ループ
                if (count > 0)
                {
                    // The Nth non-deleted source maps to the Nth pending slot. The move stops
                    // once every slot is filled.
                    foreach (DataObjectV34.Device.UserAuth.CUserInfo item in sourceList)
                    {
                        if (copyCount >= count)
                            break;
                        switch (item.EditFlag)
                        {
                            case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                //変換しない
                                break;
                            default:
                                ConvertItem(item, destList[indexes[copyCount]], oAppOption);
                                copyCount++;
                                break;
                        }
                    }
                }
            }

            return copyCount;
        }

        /// <summary>
        /// Updates dest in place, or a new object when dest is null. A null source returns null.
        /// </summary>
        public static CUserInfo ConvertItem(DataObjectV34.Device.UserAuth.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
        {
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new CUserInfo();
            }

            // A fresh settings object is passed, so an existing AuthUserSetting on dest is
            // replaced when the source has one.
            CAuthUserSetting tmp_CAuthUserSetting = null;

            if (source.AuthUserSetting != null)
            {
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref tmp_CAuthUserSetting, oAppOption);
            }


            // カードリーダーアカウントの存在確認
            if (source.UserAuthData != null)
            {
                var task276 = dest.UserAuthData;

                // Biometric data is not carried over. The destination keeps its existing auth data
                // and card data for such users.
                if (source.UserAuthData.DeviceAuthMethod == "BiometricAuth") 
                {
                    // 生体情報は認証情報に出力しない
                } else {

                    task276.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    task276.AuthNo = source.UserAuthData.AuthNo;
                    task276.AuthDataSize = source.UserAuthData.AuthDataSize;
                    task276.AuthData = source.UserAuthData.AuthData;
                    task276.CardType = source.UserAuthData.CardType;
                    // This reads source.AuthUserSetting and writes dest.AuthUserSetting even
                    // though only UserAuthData was checked for null above.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;

                }

            }

            // A null source counter keeps the destination counter as it was. Otherwise all five
            // lists are rebuilt from empty.
            if (source.AuthCounter != null)
            {

                dest.AuthCounter = new CAuthCounter();

                var task280 = dest.AuthCounter;
                task280.AuthNo = source.AuthCounter.AuthNo;
                task280.UserType = source.AuthCounter.UserType;

                // TotalCounterList
                task280.TotalCounterList = new CTypeCounterCollection();

                var loopTo = source.AuthCounter.TotalCounterList.Count - 1;
                for (int i = 0; i <= loopTo; i++)
                {
                    CTypeCounter tmpCounter = null;
                    task280.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref tmpCounter));
                }

                // CopyCounterList
                task280.CopyCounterList = new CTypeCounterCollection();

                var loopTo1 = source.AuthCounter.CopyCounterList.Count - 1;
                for (int i = 0; i <= loopTo1; i++)
                {
                    CTypeCounter tmpCounter = null;
                    task280.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref tmpCounter));
                }
                
                // PrintCounterList
                task280.PrintCounterList = new CTypeCounterCollection();

                var loopTo2 = source.AuthCounter.PrintCounterList.Count - 1;
                for (int i = 0; i <= loopTo2; i++)
                {
                    CTypeCounter tmpCounter = null;
                    task280.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref tmpCounter));
                }
                
                // ScanFaxCounterList
                task280.ScanFaxCounterList = new CTypeCounterCollection();

                var loopTo3 = source.AuthCounter.ScanFaxCounterList.Count - 1;
                for (int i = 0; i <= loopTo3; i++)
                {
                    CTypeCounter tmpCounter = null;
                    task280.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref tmpCounter));
                }

                // TotalSizeCounterList
                task280.TotalSizeCounterList = new CSizeCounterCollection();

                var loopTo4 = source.AuthCounter.TotalSizeCounterList.Count - 1;
                for (int i = 0; i <= loopTo4; i++)
                {
                    CSizeCounter tmpCounter = null;
                    task280.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref tmpCounter));
                }
            }

            // 追跡情報引継ぎ対象(リファレンスモード)

            // レベル指定
            CUserReferLevelSetting workReferLevelSetting = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            // This needs source.AuthUserSetting and dest.AuthUserSetting to be non-null, even when
            // the earlier conversion was skipped.
            workReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            workReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            //グループ指定
            CUserReferGroupSetting workReferGroupSetting = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;

            //グループNo1～20を作成し、登録する。
            for (int i = 1; i <= 20; i++)
            {
                CUserReferLicenceGroup workReferLicenceGroup = new CUserReferLicenceGroup();
                workReferLicenceGroup.ReferGroupNo = i.ToString();
                workReferGroupSetting.ReferGroupList.Add(workReferLicenceGroup);
            }

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// Copies user identity, function permissions and limits. Its nested objects on dest are
        /// used without null checks.
        /// </summary>
        public static CAuthUserSetting ConvertAuthUserSetting(DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
        {
            if (dest == null)
            {
                dest = new CAuthUserSetting();
            }

            var task281 = dest;
            task281.AuthNo = source.AuthNo;
            task281.UserType = source.UserType;
            task281.Address = source.Address;
            task281.UserName = source.UserName;
            task281.OverWritePassword = source.OverWritePassword;
            task281.Password = source.Password;

            task281.TargetTrackType = source.TargetTrackType;

            task281.TrackID = source.TrackID;
            task281.TrackName = source.TrackName;
            task281.IconID = source.IconID;

            // A user is linked to a department exactly when it has a non-empty TrackName. A null
            // or empty name gives Off.
            if (!string.IsNullOrEmpty(task281.TrackName))
            {
                task281.SynchronizedTrack = "On";
            }
            else
            {
                task281.SynchronizedTrack = "Off";
            }

            var task282 = task281.FunctionLimit;
            task282.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            task282.IsEnableScan = source.FunctionLimit.IsEnableScan;
            task282.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            task282.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            task282.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            task282.IsEnableBox = source.FunctionLimit.IsEnableBox;
            task282.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
            task282.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

            // Each enabled function becomes All when the option treats enabled as color, and
            // BlackOnly otherwise. A disabled function is always Off. Box, manual address input
            // and scan-to-USB keep only their boolean flags.
            if (source.FunctionLimit.IsEnablePrint)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    task282.EnablePrint2 = "All";
                }
                else
                {
                    task282.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                task282.EnablePrint2 = "Off";
            }

            if (source.FunctionLimit.IsEnablePrintSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    task282.EnablePrintSend2 = "All";
                }
                else
                {
                    task282.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                task282.EnablePrintSend2 = "Off";
            }

            if (source.FunctionLimit.IsEnableScan)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    task282.EnableScan2 = "All";
                }
                else
                {
                    task282.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                task282.EnableScan2 = "Off";
            }

            if (source.FunctionLimit.IsEnableCopy)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    task282.EnableCopy2 = "All";
                }
                else
                {
                    task282.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                task282.EnableCopy2 = "Off";
            }

            if (source.FunctionLimit.IsEnableFaxSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    task282.EnableFaxSend2 = "All";
                }
                else
                {
                    task282.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                task282.EnableFaxSend2 = "Off";
            }

            var task283 = task281.TotalPrint;
            task283.Limit = source.TotalPrint.Limit;
            task283.IsLimitOn = source.TotalPrint.IsLimitOn;

            var task284 = task281.BwPrint;
            task284.IsLimitOn = source.BwPrint.IsLimitOn;
            task284.IsPrint = source.BwPrint.IsPrint;
            task284.Limit = source.BwPrint.Limit;

            var task285 = task281.ColorPrint;
            task285.IsLimitOn = source.ColorPrint.IsLimitOn;
            task285.IsPrint = source.ColorPrint.IsPrint;
            task285.Limit = source.ColorPrint.Limit;

            task281.ColorSend.IsSend = source.ColorSend.IsSend;

            var task286 = task281.BoxNumberLimit;
            task286.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            task286.Limit = source.BoxNumberLimit.Limit;
            task286.LimitOn = source.BoxNumberLimit.LimitOn;
            task286.LimitValue = source.BoxNumberLimit.LimitValue;
            
            return dest;
        }

        /// <summary>
        /// Copies one counter value into dest, creating dest when null.
        /// </summary>
        public static CTypeCounter ConvertTypeCounter(DataObjectV34.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new CTypeCounter();
            }

            var task286 = dest;
            task286.CounterType = source.CounterType;
            task286.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// Copies one paper-size counter into dest, creating dest when null.
        /// </summary>
        public static CSizeCounter ConvertSizeCounter(DataObjectV34.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new CSizeCounter();
            }

            var task287 = dest;
            task287.SizeCode = source.SizeCode;
            task287.Count = source.Count;

            return dest;
        }
    }
}
