/*
 * Converts user authentication records from V31 to V727. CreateCollection builds a new list, while
 * MoveCollection overwrites existing destination entries flagged Modified or Deleted with
 * qualifying source users. Both call ConvertItem, which copies the authentication setting,
 * authentication data and usage counters, fills refer settings and maps the edit flag.
 * ConvertAuthUserSetting turns each boolean function permission into an "All", "BlackOnly" or
 * "Off" string, using the app option for enabled functions. The counter helpers copy single
 * counter entries.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V31toV727.Common;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DataObjectV3_V31 = DRADEVIO.bt.psa.v3.DataObjectV31;
using DataObjectV4_V727 = DRADEVIO.bt.psa.v4.DataObjectV727;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V31toV727.UserAuth
{
    public class CUser
    {
        /// <summary>
        /// Each item is converted into a new object because ConvertItem gets a null destination. A
        /// null source item converts to null and is added as a null entry.
        /// </summary>
        public static DataObjectV4_V727.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV3_V31.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            var list = new DataObjectV4_V727.Device.UserAuth.CUserInfoCollection();
            foreach (DataObjectV3_V31.Device.UserAuth.CUserInfo sourceItem in sourceList)
            {
                list.Add(ConvertItem(sourceItem, null, oAppOption));
            }
            return list;
        }

        /// <summary>
        /// Returns how many destination entries were overwritten. Example: destination flags
        /// [Registered, Modified, Deleted, Modified] with intStartIndex 1 give slots [1, 2, 3].
        /// Source flags [Deleted, Modified, Registered, Modified, Registered] then fill slot 1,
        /// then 2, then 3, skip the leading Deleted item, stop before the last item and return 3.
        /// Slots left unpaired keep their old contents.
        /// </summary>
        public static int MoveCollection(DataObjectV3_V31.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV4_V727.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // sIndex starts as null and grows by one for each match; Array.Resize creates the
            // array on the first call.
            int[] sIndex = null;
            int intCheckCounter = 0;        //EditFlag(IsChange…)
            int intDataCounter = 0;         //Convert

            // The scan runs only when intStartIndex is not past the last index, so a start beyond
            // the last item returns 0 and writes nothing.
            if (intStartIndex <= destList.Count - 1)
            {
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Only destination entries flagged Modified or Deleted become slots;
                    // Registered entries are never overwritten.
                    switch (destList[i].EditFlag)
                    {
                        case DataObjectV4_V727.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DataObjectV4_V727.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            Array.Resize(ref sIndex, intCheckCounter + 1);
                            sIndex[intCheckCounter] = i;
                            intCheckCounter++;
                            break;
                    }
                }
                if (intCheckCounter > 0)
                {
                    // Source items are paired with matching destination slots in order; once
                    // intCheckCounter slots are filled, further qualifying source items are not
                    // moved.
                    foreach (DataObjectV3_V31.Device.UserAuth.CUserInfo sourceItem in sourceList)
                    {
                        if (intDataCounter >= intCheckCounter) break;
                        // Deleted source items are skipped and do not use up a slot.
                        switch (sourceItem.EditFlag)
                        {
                            case DataObjectV3_V31.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV3_V31.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // ConvertItem writes into the existing destination object, so its
                                // return value is not needed. It also sets the slot's EditFlag
                                // from the source, replacing the Modified or Deleted flag that
                                // selected the slot.
                                ConvertItem(sourceItem, destList[sIndex[intDataCounter]], oAppOption);
                                intDataCounter++;
                                break;
                        }
                    }
                }
            }

            return intDataCounter;
        }

        /// <summary>
        /// A null source returns null without touching dest; otherwise dest is reused or created
        /// and returned. UserAuthData and AuthUserSetting.ReferLicence are written in place, so
        /// dest must already hold them.
        /// </summary>
        public static DataObjectV4_V727.Device.UserAuth.CUserInfo ConvertItem(DataObjectV3_V31.Device.UserAuth.CUserInfo source, DataObjectV4_V727.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new DataObjectV4_V727.Device.UserAuth.CUserInfo();
            }

            // Passing a null ref makes ConvertAuthUserSetting create a new setting object, so a
            // reused dest gets a fresh AuthUserSetting instead of an updated one.
            DataObjectV4_V727.Device.UserAuth.Parameter.CAuthUserSetting objAuthUserSetting = null;
            DataObjectV4_V727.Device.UserAuth.CUserInfo rDest = dest;

            // When the source has no authentication setting, dest keeps the AuthUserSetting it
            // already holds.
            if (source.AuthUserSetting != null)
            {
                rDest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref objAuthUserSetting, oAppOption);
            }

            // 20161124 カードタイプOFF時、globalでのみ変換不具合が起こるため、修正
            if (source.UserAuthData != null
                && source.UserAuthData.DeviceAuthMethod != "BiometricAuth")
            {
                // The authentication data is written field by field into dest's existing
                // UserAuthData object. When the method is "BiometricAuth", both this object and
                // CardAuthData keep dest's current values.
                var dest_AuthData = rDest.UserAuthData;
                dest_AuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                dest_AuthData.AuthNo = source.UserAuthData.AuthNo;
                dest_AuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                dest_AuthData.AuthData = source.UserAuthData.AuthData;
                dest_AuthData.CardType = source.UserAuthData.CardType;

                // 「UserAuthData」ノードは「バイオメトリック認証」を示すので、Converterにて別で処理を行う(ProcedureConverter側で考慮漏れ時がある為)
                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
            }

            // A null source counter leaves dest's counter as it is. Otherwise a new CAuthCounter
            // replaces it, so counters in a reused dest are discarded.
            if (source.AuthCounter != null)
            {
                rDest.AuthCounter = new DataObjectV4_V727.Device.UserAuth.Parameter.CAuthCounter();
                DataObjectV4_V727.Device.UserAuth.Parameter.CAuthCounter sAuthCounter = rDest.AuthCounter;
                sAuthCounter.AuthNo = source.AuthCounter.AuthNo;
                sAuthCounter.UserType = source.AuthCounter.UserType;

                int i = 0;
                // Each of the five counter lists starts as a new collection and is filled in
                // source order. Every entry goes through its helper with a null ref, so each one
                // is a new object. An empty source list leaves an empty collection.
                sAuthCounter.TotalCounterList = new DataObjectV4_V727.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                {
                    DataObjectV4_V727.Device.UserAuth.Parameter.CTypeCounter dest_g1 = null;
                    sAuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref dest_g1));
                }
                sAuthCounter.CopyCounterList = new DataObjectV4_V727.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                {
                    DataObjectV4_V727.Device.UserAuth.Parameter.CTypeCounter dest_g2 = null;
                    sAuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref dest_g2));
                }
                sAuthCounter.PrintCounterList = new DataObjectV4_V727.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                {
                    DataObjectV4_V727.Device.UserAuth.Parameter.CTypeCounter dest_g3 = null;
                    sAuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref dest_g3));
                }
                sAuthCounter.ScanFaxCounterList = new DataObjectV4_V727.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                {
                    DataObjectV4_V727.Device.UserAuth.Parameter.CTypeCounter dest_g4 = null;
                    sAuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref dest_g4));
                }
                // Size counters use ConvertSizeCounter, which copies SizeCode in place of
                // CounterType.
                sAuthCounter.TotalSizeCounterList = new DataObjectV4_V727.Device.UserAuth.Parameter.CSizeCounterCollection();
                for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                {
                    DataObjectV4_V727.Device.UserAuth.Parameter.CSizeCounter dest_g5 = null;
                    sAuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref dest_g5));
                }
            }

            // The refer level flag and value are copied into the nested setting that dest already
            // holds.
            var Setting = rDest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            Setting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            Setting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            var dest_ReferGroupSetting = rDest.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Appends twenty groups numbered "1" to "20" as strings. The numbers come from the
            // loop counter, and the groups are added after whatever the list already holds.
            for (int i = 1; i <= 20; i++)
            {
                var dest_ReferGroup = new DataObjectV4_V727.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                dest_ReferGroup.ReferGroupNo = i.ToString();
                dest_ReferGroupSetting.ReferGroupList.Add(dest_ReferGroup);
            }

            // The edit flag goes through CCommon.GetEditFlag, so values outside the three known
            // states become Modified.
            rDest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            rDest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;

        }

        /// <summary>
        /// Reuses dest or creates it when it is null, then copies the identity, track and limit
        /// fields. Each boolean print, send, scan, copy and fax permission also yields a string
        /// field. Example: IsEnablePrint true with BulkFunctionConvertTrueIsColor false gives
        /// EnablePrint2 "BlackOnly", and true with the option on gives "All". A false flag gives
        /// "Off" without reading oAppOption. IsEnableBox is copied but has no derived string.
        /// </summary>
        public static DataObjectV4_V727.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV3_V31.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV4_V727.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {
            if (dest == null)
            {
                dest = new DataObjectV4_V727.Device.UserAuth.Parameter.CAuthUserSetting();
            }
            var rDest = dest;
            rDest.AuthNo = source.AuthNo;
            rDest.UserType = source.UserType;
            rDest.Address = source.Address;
            rDest.UserName = source.UserName;
            rDest.OverWritePassword = source.OverWritePassword;
            rDest.Password = source.Password;
            rDest.TargetTrackType = source.TargetTrackType;
            rDest.TrackID = source.TrackID;
            rDest.TrackName = source.TrackName;
            // The check uses the TrackName just copied: a null or empty name gives "Off", and any
            // other name gives "On".
            if (!string.IsNullOrEmpty(rDest.TrackName))
            {
                rDest.SynchronizedTrack = "On";
            }
            else
            {
                rDest.SynchronizedTrack = "Off";
            }

            // FunctionLimit is updated in place on dest, as are TotalPrint, BwPrint, ColorPrint,
            // ColorSend and BoxNumberLimit below.
            var FunctionLimit = rDest.FunctionLimit;
            FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;

            if (source.FunctionLimit.IsEnablePrint)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    FunctionLimit.EnablePrint2 = "All";
                }
                else
                {
                    FunctionLimit.EnablePrint2 = "BlackOnly";
                }

            }
            else
            {
                FunctionLimit.EnablePrint2 = "Off";
            }

            if (source.FunctionLimit.IsEnablePrintSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    FunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    FunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                FunctionLimit.EnablePrintSend2 = "Off";
            }

            if (source.FunctionLimit.IsEnableScan)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    FunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    FunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                FunctionLimit.EnableScan2 = "Off";
            }

            if (source.FunctionLimit.IsEnableCopy)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    FunctionLimit.EnableCopy2 = "All";
                }
                else
                {
                    FunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                FunctionLimit.EnableCopy2 = "Off";
            }

            if (source.FunctionLimit.IsEnableFaxSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    FunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    FunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                FunctionLimit.EnableFaxSend2 = "Off";
            }

            var TotalPrint = rDest.TotalPrint;
            TotalPrint.Limit = source.TotalPrint.Limit;
            TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            var BwPrint = rDest.BwPrint;
            BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            BwPrint.IsPrint = source.BwPrint.IsPrint;
            BwPrint.Limit = source.BwPrint.Limit;

            var ColorPrint = rDest.ColorPrint;
            ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            ColorPrint.IsPrint = source.ColorPrint.IsPrint;
            ColorPrint.Limit = source.ColorPrint.Limit;

            // IsSend is the only ColorSend field carried over.
            rDest.ColorSend.IsSend = source.ColorSend.IsSend;

            // LimitOn and LimitValue are copied alongside IsLimitOn and Limit as separate fields.
            var BoxNumberLimit = rDest.BoxNumberLimit;
            BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        /// <summary>
        /// Creates the counter when dest is null, copies the type and count, and returns the same
        /// instance that ends up in dest.
        /// </summary>
        public static DataObjectV4_V727.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV3_V31.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV4_V727.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV4_V727.Device.UserAuth.Parameter.CTypeCounter();
            }
            var rDest = dest;
            rDest.CounterType = source.CounterType;
            rDest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Works like ConvertTypeCounter, with the paper size code in place of the counter type.
        /// </summary>
        public static DataObjectV4_V727.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV3_V31.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV4_V727.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV4_V727.Device.UserAuth.Parameter.CSizeCounter();
            }
            var rDest = dest;
            rDest.SizeCode = source.SizeCode;
            rDest.Count = source.Count;
            return dest;
        }
    }
}
