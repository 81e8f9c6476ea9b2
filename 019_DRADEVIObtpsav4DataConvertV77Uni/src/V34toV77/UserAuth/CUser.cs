/*
 * Converts authenticated user records from the V34 data objects into the V77 ones, in the same two
 * modes as the track conversion. CreateCollection makes a new list, and MoveCollection refills
 * destination entries flagged Appended or Modified, in order, from non-deleted source entries.
 * ConvertItem fills the user setting through ConvertAuthUserSetting, copies card authentication
 * data unless the method is "BiometricAuth", rebuilds the counter lists and adds refer groups 1 to
 * 20. The application option BulkFunctionConvertTrueIsColor is passed down every path and decides
 * whether an allowed function becomes "All" or "BlackOnly".
 */
using System;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common;

using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V34toV77.Common;

using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V34toV77.UserAuth
{
    public class CUser
    {
        /// <summary>
        /// oAppOption is handed unchanged to each ConvertItem call; a null source item yields a
        /// null entry.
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
        /// Returns the number of entries overwritten. Example: destination entries 0 to 3, with 1
        /// Modified, 3 Appended and intStartIndex 0, give indexes {1, 3}. Source entries X, Deleted
        /// Y, Z then fill entry 1 from X and entry 3 from Z, and the method returns 2.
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
                // Entries before intStartIndex are never examined or changed.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case CEnumDefine.EEditFlag.Appended:
                        case CEnumDefine.EEditFlag.Modified:
                            // One slot is added per match; indexes is only read when count is
                            // above zero, so it can stay null.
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
                        // Stop once every pending slot is filled; extra source entries are
                        // ignored.
                        if (copyCount >= count)
                            break;
                        switch (item.EditFlag)
                        {
                            // Deleted source entries take no slot, so the next live entry fills
                            // the same slot.
                            case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                //変換しない
                                break;
                            default:
                                // The existing destination object is filled in place, so the
                                // return value can be dropped.
                                ConvertItem(item, destList[indexes[copyCount]], oAppOption);
                                copyCount++;
                                break;
                        }
                    }
                }
            }

            // Slots left over when the source runs short keep their earlier contents.
            return copyCount;
        }

        /// <summary>
        /// Returns null for a null source. Otherwise it fills dest, or a new object when dest is
        /// null, and returns it.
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

            // Left null so ConvertAuthUserSetting builds a new setting, which replaces dest's when
            // the source has one.
            CAuthUserSetting tmp_CAuthUserSetting = null;

            if (source.AuthUserSetting != null)
            {
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref tmp_CAuthUserSetting, oAppOption);
            }


            // カードリーダーアカウントの存在確認
            if (source.UserAuthData != null)
            {
                // The auth data object already on dest is written into, not replaced.
                var userAuthData = dest.UserAuthData;

                // For "BiometricAuth" nothing is copied: dest's UserAuthData fields keep their
                // current values, and CardAuthData is not set from the source.
                if (source.UserAuthData.DeviceAuthMethod == "BiometricAuth") 
                {
                    // 生体情報は認証情報に出力しない
                } else {

                    userAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    userAuthData.AuthNo = source.UserAuthData.AuthNo;
                    userAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    userAuthData.AuthData = source.UserAuthData.AuthData;
                    userAuthData.CardType = source.UserAuthData.CardType;
                    // This must run after the setting is converted above. That step gives dest a
                    // new AuthUserSetting, which would drop card data set any earlier.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;

                }

            }

            // Without a source counter, dest keeps its current AuthCounter.
            if (source.AuthCounter != null)
            {

                // A new counter replaces the old one, so the five lists are rebuilt from the
                // source, not merged.
                dest.AuthCounter = new CAuthCounter();

                var authCounter = dest.AuthCounter;
                authCounter.AuthNo = source.AuthCounter.AuthNo;
                authCounter.UserType = source.AuthCounter.UserType;

                // TotalCounterList
                authCounter.TotalCounterList = new CTypeCounterCollection();

                // Count - 1 is -1 for an empty list, so the loop is skipped.
                var loopTo = source.AuthCounter.TotalCounterList.Count - 1;
                for (int i = 0; i <= loopTo; i++)
                {
                    // A fresh null on each pass makes ConvertTypeCounter create a separate object
                    // per entry.
                    CTypeCounter tmpCounter = null;
                    authCounter.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref tmpCounter));
                }

                // CopyCounterList
                authCounter.CopyCounterList = new CTypeCounterCollection();

                var loopTo1 = source.AuthCounter.CopyCounterList.Count - 1;
                for (int i = 0; i <= loopTo1; i++)
                {
                    CTypeCounter tmpCounter = null;
                    authCounter.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref tmpCounter));
                }
                
                // PrintCounterList
                authCounter.PrintCounterList = new CTypeCounterCollection();

                var loopTo2 = source.AuthCounter.PrintCounterList.Count - 1;
                for (int i = 0; i <= loopTo2; i++)
                {
                    CTypeCounter tmpCounter = null;
                    authCounter.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref tmpCounter));
                }
                
                // ScanFaxCounterList
                authCounter.ScanFaxCounterList = new CTypeCounterCollection();

                var loopTo3 = source.AuthCounter.ScanFaxCounterList.Count - 1;
                for (int i = 0; i <= loopTo3; i++)
                {
                    CTypeCounter tmpCounter = null;
                    authCounter.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref tmpCounter));
                }

                // TotalSizeCounterList
                authCounter.TotalSizeCounterList = new CSizeCounterCollection();

                // Size counters go through ConvertSizeCounter, keyed by size code instead of
                // counter type.
                var loopTo4 = source.AuthCounter.TotalSizeCounterList.Count - 1;
                for (int i = 0; i <= loopTo4; i++)
                {
                    CSizeCounter tmpCounter = null;
                    authCounter.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref tmpCounter));
                }
            }

            // 追跡情報引継ぎ対象(リファレンスモード)

            // レベル指定
            CUserReferLevelSetting workReferLevelSetting = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            // Level settings are copied into the object already under dest's refer licence rather
            // than into a new one.
            workReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            workReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            //グループ指定
            CUserReferGroupSetting workReferGroupSetting = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;

            //グループNo1～20を作成し、登録する。
            for (int i = 1; i <= 20; i++)
            {
                // Groups are numbered "1" to "20" as strings and appended without clearing the
                // list first, so filling the same dest twice leaves 40 entries.
                CUserReferLicenceGroup workReferLicenceGroup = new CUserReferLicenceGroup();
                workReferLicenceGroup.ReferGroupNo = i.ToString();
                workReferGroupSetting.ReferGroupList.Add(workReferLicenceGroup);
            }

            // Maps the source edit flag onto the destination enum type.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// Copies identity, password, track and icon fields, sets SynchronizedTrack, then copies
        /// the function flags and derives their string modes. oAppOption is read only for functions
        /// the source allows, and the limit parts are written into the objects dest already
        /// carries.
        /// </summary>
        public static CAuthUserSetting ConvertAuthUserSetting(DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
        {
            if (dest == null)
            {
                dest = new CAuthUserSetting();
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
            dest.IconID = source.IconID;

            // SynchronizedTrack depends only on the copied TrackName: any non-empty name gives
            // "On", while null or an empty string gives "Off".
            if (!string.IsNullOrEmpty(dest.TrackName))
            {
                dest.SynchronizedTrack = "On";
            }
            else
            {
                dest.SynchronizedTrack = "Off";
            }

            // The boolean flags are copied as they are; the string modes below are derived from
            // them.
            var functionLimit = dest.FunctionLimit;
            functionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            functionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            functionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            functionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            functionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            functionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
            functionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
            functionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

            // Each mode follows one rule: a disabled function gives "Off", and an allowed one
            // gives "All" when BulkFunctionConvertTrueIsColor is set, else "BlackOnly". Example:
            // IsEnablePrint true with the option false sets EnablePrint2 to "BlackOnly".
            if (source.FunctionLimit.IsEnablePrint)
            {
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

            // Fax send is the last function given a string mode; box, manual address input and
            // scan to USB keep only their boolean flags.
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

            // Unlike the track conversion, the print and send limits copied from here on play no
            // part in the function modes above.
            var totalPrint = dest.TotalPrint;
            totalPrint.Limit = source.TotalPrint.Limit;
            totalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            var bwPrint = dest.BwPrint;
            bwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            bwPrint.IsPrint = source.BwPrint.IsPrint;
            bwPrint.Limit = source.BwPrint.Limit;

            var colorPrint = dest.ColorPrint;
            colorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            colorPrint.IsPrint = source.ColorPrint.IsPrint;
            colorPrint.Limit = source.ColorPrint.Limit;

            dest.ColorSend.IsSend = source.ColorSend.IsSend;

            var boxNumberLimit = dest.BoxNumberLimit;
            boxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            boxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            boxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            boxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
            
            return dest;
        }

        /// <summary>
        /// Copies counter type and count, reusing dest when given and creating it when null.
        /// </summary>
        public static CTypeCounter ConvertTypeCounter(DataObjectV34.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new CTypeCounter();
            }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// Same create-or-reuse handling as ConvertTypeCounter, for size code and count.
        /// </summary>
        public static CSizeCounter ConvertSizeCounter(DataObjectV34.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new CSizeCounter();
            }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

            return dest;
        }
    }
}
