/*
 * Converts authenticated-user records from the version 3 data objects into version 7.7 ones, with
 * an application option deciding how enabled functions map to colour modes. CreateCollection
 * converts every source entry into a new list. MoveCollection overwrites destination entries
 * flagged Modified or Deleted, from a start index onward, with source entries flagged Registered
 * or Deleted, pairing them in order. ConvertItem converts the user setting through
 * ConvertAuthUserSetting, rebuilds the counter lists, then fills the refer-licence settings and
 * maps the edit flag. The option object is passed down unchanged and read only by
 * ConvertAuthUserSetting.
 */
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Common;
using System;
using SourceType = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo;
using SourceCollectionType = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection;
using DestType = DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CUserInfo;
using DestCollectionType = DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CUserInfoCollection;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth
{
    /// <summary>
    /// Has no fields; all members are static and act only on their arguments.
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// [STATIC]情報コレクションクラスのユーザー部署情報コレクションクラスのオブジェクトを作成します
        /// </summary>
        /// <param name="sourceList">srcクラスのユーザー部署情報コレクションクラスオブジェクト</param>
        /// <returns></returns>
        public static DestCollectionType CreateCollection(SourceCollectionType sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            DestCollectionType retList = new DestCollectionType();
            foreach (SourceType source in sourceList)
            {
                // Each source entry yields one destination entry at the same position, and a null
                // source entry is added as null.
                retList.Add(ConvertItem(source, null, oAppOption));
            }

            return retList;
        }

        //ConvertCollection中で参照している為staticで実装
        /// <summary>
        /// [STATIC]選択された項目の情報を入出力用のユーザー部署情報コレクションクラスのオブジェクトに移します
        /// </summary>
        /// <param name="sourceList">src入出力向けのユーザー部署情報コレクションクラスのオブジェクト</param>
        /// <param name="destList">destユーザー部署情報コレクションクラスのオブジェクト</param>
        /// <returns></returns>
        public static Int32 MoveCollection(SourceCollectionType sourceList, ref DestCollectionType destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // idx lists the reusable destination positions; it grows one element at a time, so its
            // length always matches loop.
            int[] idx = null;
            int loop = 0;
            int numConv = 0;
            // A start index past the last entry converts nothing.
            if (intStartIndex <= destList.Count - 1)
            {
                // Only entries at or after intStartIndex are considered, so earlier entries are
                // never overwritten.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            // Array.Resize accepts the initially null array and allocates it on
                            // the first match.
                            Array.Resize(ref idx, loop + 1);
                            idx[loop] = i;
                            loop++;
                            break;
                    }
                }

                // For example, if positions 2 and 5 are the only Modified or Deleted entries from
                // the start index, loop is 2. The first two Registered or Deleted source entries
                // then go to positions 2 and 5, and later sources are not read.
                if (loop > 0)//値が入っていたらコンバートする
                {
                    foreach (SourceType source in sourceList)
                    {
                        if (numConv >= loop)
                            break;
                        // Sources with other flags use no slot. When sources run out first, the
                        // unmatched slots keep their previous data and the return value is below
                        // loop.
                        switch (source.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // The move stops once every collected slot is filled.
                                ConvertItem(source, destList[idx[numConv]], oAppOption);
                                numConv++;
                                break;
                        }
                    }
                }
            }
            // Returns how many destination entries were overwritten.
            return numConv;
        }
        //ConvertCollection中で参照している為staticで実装
        /// <summary>
        /// [STATIC]ユーザー部署情報クラスのオブジェクトを別のユーザー部署情報クラスのオブジェクトにコピーします
        /// </summary>
        /// <param name="source">srcのユーザー部署情報クラスのオブジェクト</param>
        /// <param name="dest">destユーザー部署情報クラスのオブジェクト</param>
        public static DestType ConvertItem(SourceType source, DestType dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // A null source returns null. Otherwise dest, or a new object if dest is null, is
            // updated in place and returned.
            if (source == null) return null;
            if (dest == null) dest = new DestType();

            DestType destInstance = dest;
            // When a setting is present, the null target makes ConvertAuthUserSetting build a new
            // one that replaces the setting on dest. When it is absent, dest keeps its existing
            // AuthUserSetting.
            if (source.AuthUserSetting != null)
            {
                DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthUserSetting destUserInfo = null;
                destInstance.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref destUserInfo, oAppOption);
            }

            // A source counter replaces dest's counter with a new object, and sourceInstance
            // refers to that new destination counter.
            if (source.AuthCounter != null)
            {
                destInstance.AuthCounter = new DataObjectV77.Device.UserAuth.Parameter.CAuthCounter();
                var sourceInstance = destInstance.AuthCounter;

                sourceInstance.AuthNo = source.AuthCounter.AuthNo;
                sourceInstance.UserType = source.AuthCounter.UserType;

                int i = 0;

                // All five counter lists are recreated and filled in source order, each entry
                // converted into its own new object. The source lists must be non-null, and an
                // empty one gives an empty destination list.
                sourceInstance.TotalCounterList = new DataObjectV77.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter destUserInfoWork = null;
                    var generateVariable = ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref destUserInfoWork);
                    sourceInstance.TotalCounterList.Add(generateVariable);
                }
                sourceInstance.CopyCounterList = new DataObjectV77.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter destUserInfoWork = null;
                    sourceInstance.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref destUserInfoWork));
                }
                sourceInstance.PrintCounterList = new DataObjectV77.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter destUserInfoWork = null;
                    sourceInstance.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref destUserInfoWork));
                }
                sourceInstance.ScanFaxCounterList = new DataObjectV77.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter destUserInfoWork = null;
                    sourceInstance.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref destUserInfoWork));
                }

                sourceInstance.TotalSizeCounterList = new DataObjectV77.Device.UserAuth.Parameter.CSizeCounterCollection();
                for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter destUserInfoWork = null;
                    sourceInstance.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref destUserInfoWork));
                }
            }

            // This step reads source.AuthUserSetting and
            // dest.AuthUserSetting.ReferLicence.ReferLevelSetting directly, so both must be
            // non-null at this point.
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CUserReferLevelSetting destReferLevelSetting = destInstance.AuthUserSetting.ReferLicence.ReferLevelSetting;
            destReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            destReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CUserReferGroupSetting destReferGroupSetting = destInstance.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Adds twenty refer groups to dest's ReferGroupList, numbered "1" to "20" from the
            // loop counter; only the group number is set on each.
            for (int i = 1; i <= 20; i++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CUserReferLicenceGroup destRefarGroup = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                destRefarGroup.ReferGroupNo = i.ToString();
                destReferGroupSetting.ReferGroupList.Add(destRefarGroup);
            }
            // The edit flag goes through CCommon.GetEditFlag because the two versions use separate
            // enum types.
            destInstance.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            destInstance.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// Copies the user's identity, password and track fields and the function and limit
        /// settings into dest, allocating dest through the ref parameter when it is null. It also
        /// derives SynchronizedTrack and the string-valued function limits.
        /// </summary>
        public static DataObjectV77.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV77.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            if (dest == null) dest = new DataObjectV77.Device.UserAuth.Parameter.CAuthUserSetting();
            var destInstance = dest;

            destInstance.AuthNo = source.AuthNo;
            destInstance.UserType = source.UserType;
            destInstance.Address = source.Address;
            destInstance.UserName = source.UserName;
            destInstance.OverWritePassword = source.OverWritePassword;
            destInstance.Password = source.Password;
            destInstance.TargetTrackType = source.TargetTrackType;
            destInstance.TrackID = source.TrackID;
            destInstance.TrackName = source.TrackName;
            // SynchronizedTrack is derived from the copied TrackName: any non-empty name gives
            // "On", and a null or empty name gives "Off".
            if (!string.IsNullOrEmpty(destInstance.TrackName))
            {
                destInstance.SynchronizedTrack = "On";
            }
            else
            {
                destInstance.SynchronizedTrack = "Off";

            }
            {
                // The old boolean function flags are copied first, including IsEnableBox, which
                // gets no string-valued counterpart below.
                DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CFunctionLimit withBlock = destInstance.FunctionLimit;
                withBlock.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                withBlock.IsEnableScan = source.FunctionLimit.IsEnableScan;
                withBlock.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                withBlock.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                withBlock.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                withBlock.IsEnableBox = source.FunctionLimit.IsEnableBox;
            }

            //元(3.0)にも3.x、4.0、4.0.1のビューがあるが3.0からの流用の場合はNew3系を引き継ぐ
            //全項目でコンバートの必要がある
            {

                // Each of the five functions maps the same way: disabled gives "Off", and enabled
                // gives "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly"
                // otherwise. For example, with the option off, print enabled and scan disabled,
                // EnablePrint2 becomes "BlackOnly" and EnableScan2 becomes "Off".
                DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CFunctionLimit withBlock = destInstance.FunctionLimit;

                if (source.FunctionLimit.IsEnablePrint == true)
                {
                    // oAppOption is read only inside the enabled branches, so it must be non-null
                    // whenever any of the five functions is enabled.
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        withBlock.EnablePrint2 = "All";
                    }
                    else
                    {
                        withBlock.EnablePrint2 = "BlackOnly";
                    }
                }
                else
                {
                    withBlock.EnablePrint2 = "Off";
                }
                if (source.FunctionLimit.IsEnablePrintSend == true)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        withBlock.EnablePrintSend2 = "All";
                    }
                    else
                    {
                        withBlock.EnablePrintSend2 = "BlackOnly";
                    }
                }
                else
                {
                    withBlock.EnablePrintSend2 = "Off";
                }

                if (source.FunctionLimit.IsEnableScan == true)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        withBlock.EnableScan2 = "All";
                    }
                    else
                    {
                        withBlock.EnableScan2 = "BlackOnly";
                    }
                }
                else
                {
                    withBlock.EnableScan2 = "Off";
                }

                if (source.FunctionLimit.IsEnableCopy == true)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        withBlock.EnableCopy2 = "All";
                    }
                    else
                    {
                        withBlock.EnableCopy2 = "BlackOnly";
                    }
                }
                else
                {
                    withBlock.EnableCopy2 = "Off";
                }
                if (source.FunctionLimit.IsEnableFaxSend == true)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        withBlock.EnableFaxSend2 = "All";
                    }
                    else
                    {
                        withBlock.EnableFaxSend2 = "BlackOnly";
                    }
                }
                else
                {
                    withBlock.EnableFaxSend2 = "Off";
                }
            }
            {
                // These blocks write into nested objects already on dest and read nested objects
                // on source, so these must exist on both before the call.
                var withBlock = destInstance.TotalPrint;
                withBlock.Limit = source.TotalPrint.Limit;
                withBlock.IsLimitOn = source.TotalPrint.IsLimitOn;
            }
            {
                var withBlock = destInstance.BwPrint;
                withBlock.IsLimitOn = source.BwPrint.IsLimitOn;
                withBlock.IsPrint = source.BwPrint.IsPrint;
                withBlock.Limit = source.BwPrint.Limit;
            }
            {
                var withBlock = destInstance.ColorPrint;
                withBlock.IsLimitOn = source.ColorPrint.IsLimitOn;
                withBlock.IsPrint = source.ColorPrint.IsPrint;
                withBlock.Limit = source.ColorPrint.Limit;
            }
            {
                var withBlock = destInstance.ColorSend;
                withBlock.IsSend = source.ColorSend.IsSend;
            }
            {
                var withBlock = destInstance.BoxNumberLimit;
                withBlock.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                withBlock.Limit = source.BoxNumberLimit.Limit;
                withBlock.LimitOn = source.BoxNumberLimit.LimitOn;
                withBlock.LimitValue = source.BoxNumberLimit.LimitValue;
            }
            return dest;
        }

        /// <summary>
        /// Copies the counter type and count into dest, allocating it through the ref parameter
        /// when null; the caller's variable and the return value then refer to the same object.
        /// </summary>
        public static DataObjectV77.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV77.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null) dest = new DataObjectV77.Device.UserAuth.Parameter.CTypeCounter();
            var destInstance = dest;

            destInstance.CounterType = source.CounterType;
            destInstance.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// The size-counter counterpart of ConvertTypeCounter, copying the size code and count.
        /// </summary>
        public static bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source, ref bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null) dest = new DataObjectV77.Device.UserAuth.Parameter.CSizeCounter();
            var destInstance = dest;

            destInstance.SizeCode = source.SizeCode;
            destInstance.Count = source.Count;

            return dest;
        }
    }
}
