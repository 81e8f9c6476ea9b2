/*
 * Converts V34 user authentication data into V79 objects, with an application option deciding how
 * enabled functions map to colour modes. CreateCollection builds a new V79 collection from every
 * source user. MoveCollection writes Registered or Appended source users into destination slots
 * flagged Deleted or Modified. ConvertItem fills one user from its authentication setting,
 * authentication data, counters, refer settings and edit flag, using ConvertAuthUserSetting,
 * ConvertTypeCounter and ConvertSizeCounter. Each converter overwrites a given destination or
 * creates one for null, and oAppOption is passed through unchanged to ConvertAuthUserSetting.
 */
using System;
using InterfaceDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV79.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV79.UserAuth
{
    /// <summary>
    /// 概要：
    /// デバイスのユーザ認証（ユーザ情報）のバージョン変換用クラスです。
    /// 旧バージョンのオブジェクトを現行バージョンに変換します。
    /// </summary>
    /// <remarks>
    /// </remarks>
    public class CUser
    {
        /// <summary>
        /// ユーザ認証情報コレクションのバージョン変換を行います。
        /// </summary>
        /// <param name="sourceList">変換元となるユーザ認証情報コレクションを指定します。</param>
        /// <param name="oAppOption"></param>
        /// <returns>変換後のユーザ認証情報コレクションのインスタンスを返します。</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection CreateCollection(
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection sourceList,
            CAppOption oAppOption)
        {
            // A new collection is always returned, and each source user is converted into a fresh
            // V79 item in source order. A null entry adds null, and a null sourceList makes the
            // foreach throw.
            DataObjectV79.Device.UserAuth.CUserInfoCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection();
            foreach (DataObjectV34.Device.UserAuth.CUserInfo source in sourceList)
            {
                // Passing null as dest makes ConvertItem allocate every item, and the same
                // oAppOption governs each conversion.
                destList.Add(ConvertItem(source, null, oAppOption));
            }
            return destList;
        }

        /// <summary>
        /// ユーザ認証情報コレクションの一括編集用のバージョン変換を行います。
        /// </summary>
        /// <param name="sourceList">変換元となるユーザ認証情報コレクションを指定します。</param>
        /// <param name="destList">変換後のユーザ認証情報コレクションを指定します。</param>
        /// <param name="intStartIndex">変換元となるユーザ認証情報コレクションのインデックスを指定します。</param>
        /// <param name="oAppOption"></param>
        /// <returns></returns>
        public static int MoveCollection(
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection sourceList,
            ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection destList,
            int intStartIndex,
            CAppOption oAppOption)
        {
            // arrRemoveIndex collects reusable destination indexes in ascending order, gaining one
            // array element per match.
            int[] arrRemoveIndex = null;
            //-- Edit-mode edited and deleted Index
            int intRemoveCount = 0;
            //-- Actual deleted and edited quantity
            int intMoveCount = 0;
            // An intStartIndex past the last destination index, or an empty destList, returns 0
            // without changes.
            if (intStartIndex <= destList.Count - 1)
            {
                //-- Extract edited and deleted Index
                var defTo = destList.Count - 1;
                for (int i = intStartIndex; i <= defTo; i += 1)
                {
                    // Slots flagged Deleted or Modified from intStartIndex onward are the only
                    // ones that may be overwritten.
                    DataObjectV79.Device.Common.CEnumDefine.EEditFlag editFlag = destList[i].EditFlag;
                    // Select After Deletion and edit 
                    if (editFlag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted || editFlag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        // Array.Resize on the initial null array creates a one-element array, so
                        // no separate allocation is needed.
                        Array.Resize(ref arrRemoveIndex, intRemoveCount + 1);
                        arrRemoveIndex[intRemoveCount] = i;
                        intRemoveCount = intRemoveCount + 1;
                    }
                }
                // Acquisition of collection is not deleted or edit 
                if (intRemoveCount > 0)
                {
                    // Source users are taken in order and paired with the collected slots in
                    // ascending order. For example, slots {2, 5} and sources [Registered X,
                    // Modified Y, Appended Z] put X into slot 2 and Z into slot 5 and return 2,
                    // while Y is skipped.
                    foreach (DataObjectV34.Device.UserAuth.CUserInfo oSource in sourceList)
                    {
                        // Stops once all collected slots are filled; with too few eligible
                        // sources, the remaining slots keep their old objects.
                        if (intMoveCount >= intRemoveCount)
                        {
                            break;
                        }
                        DataObjectV34.Device.Common.CEnumDefine.EEditFlag editFlag2 = oSource.EditFlag;
                        // Only Registered or Appended source users are moved; other flags are
                        // skipped without using up a slot.
                        if (editFlag2 == DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered || editFlag2 == DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended || editFlag2 == DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended)
                        {
                            // The existing slot object is converted in place, so its counters,
                            // settings and edit flag are replaced by values from the source.
                            UserAuth.CUser.ConvertItem(oSource, destList[arrRemoveIndex[intMoveCount]], oAppOption);
                            intMoveCount = intMoveCount + 1;
                        }
                    }
                }
            }
            // The result counts the slots overwritten and never exceeds the number of Deleted or
            // Modified slots found.
            return intMoveCount;
        }

        /// <summary>
        /// ユーザ認証情報のバージョン変換を行います。
        /// </summary>
        /// <param name="source">変換元となるオブジェクトを指定します。</param>
        /// <param name="dest">変換後のオブジェクトを指定します。</param>
        /// <param name="oAppOption">アプリケーションオプション設定クラス</param>
        /// <returns>変換後のオブジェクトのインスタンスを返します。</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo ConvertItem(
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo source,
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo dest,
            CAppOption oAppOption)
        {

            // A null source returns null and leaves dest untouched.
            if (ReferenceEquals(source, null))
            {
                return null;
            }
            if (ReferenceEquals(dest, null))
            {
                // A supplied dest is overwritten in place and returned; a new user is created only
                // for null.
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo();
            }

            // 認証ユーザ設定
            CAuthUserSetting authuserSettingDest = null;
            // The setting is converted into a new object only when the source has one; otherwise
            // dest keeps its existing AuthUserSetting.
            if (!ReferenceEquals(source.AuthUserSetting, null))
            {
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref authuserSettingDest, oAppOption);
            }

            //認証データ
            if (!ReferenceEquals(source.UserAuthData, null))
            {
                // Authentication data is copied only when the method is not "BiometricAuth"; for
                // biometric users, dest keeps whatever authentication data it already held.
                if (!(source.UserAuthData.DeviceAuthMethod == "BiometricAuth"))
                {
                    dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                    dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                    dest.UserAuthData.CardType = source.UserAuthData.CardType;
                    // The card data is written onto the AuthUserSetting assigned above. This copy
                    // therefore has to follow ConvertAuthUserSetting, because that call installs a
                    // new setting object that would not carry the card data.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }

            // Without a source counter, dest.AuthCounter is left unchanged; with one, a new
            // counter replaces it and the five lists are rebuilt only from the source.
            if (!ReferenceEquals(source.AuthCounter, null))
            {
                dest.AuthCounter = new DataObjectV79.Device.UserAuth.Parameter.CAuthCounter();
                int i = 0;
                // 総カウント
                dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                dest.AuthCounter.UserType = source.AuthCounter.UserType;
                // 数値型カウンタ
                i = 0;
                dest.AuthCounter.TotalCounterList = new CTypeCounterCollection();
                // A Count - 1 bound of -1 for an empty list skips the loop and leaves an empty
                // list; the source lists must be non-null.
                var defTo = source.AuthCounter.TotalCounterList.Count - 1;
                for (i = 0; i <= defTo; i += 1)
                {
                    // Resetting the ref variable on each pass gives every element its own new
                    // counter object.
                    CTypeCounter typeCounterDest = null;
                    dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref typeCounterDest));
                }
                // コピー
                dest.AuthCounter.CopyCounterList = new CTypeCounterCollection();
                var defTo1 = source.AuthCounter.CopyCounterList.Count - 1;
                for (i = 0; i <= defTo1; i += 1)
                {
                    CTypeCounter typeCounterDest = null;
                    dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref typeCounterDest));
                }
                // プリント
                dest.AuthCounter.PrintCounterList = new CTypeCounterCollection();
                var defTo2 = source.AuthCounter.PrintCounterList.Count - 1;
                for (i = 0; i <= defTo2; i += 1)
                {
                    CTypeCounter typeCounterDest = null;
                    dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref typeCounterDest));
                }
                // スキャン／Fax
                dest.AuthCounter.ScanFaxCounterList = new CTypeCounterCollection();
                var defTo3 = source.AuthCounter.ScanFaxCounterList.Count - 1;
                for (i = 0; i <= defTo3; i += 1)
                {
                    CTypeCounter typeCounterDest = null;
                    dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref typeCounterDest));
                }
                // サイズカウンタ
                i = 0;
                // Size counters carry a size code and count and go through ConvertSizeCounter.
                dest.AuthCounter.TotalSizeCounterList = new CSizeCounterCollection();
                var defTo4 = source.AuthCounter.TotalSizeCounterList.Count - 1;
                for (i = 0; i <= defTo4; i += 1)
                {
                    CSizeCounter sizeCounterDest = null;
                    dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref sizeCounterDest));
                }
            }

            // Writes into the refer-level setting that dest's AuthUserSetting already holds,
            // copying the enable flag and level from the source.
            CUserReferLevelSetting levelDest = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            levelDest.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            levelDest.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            CUserReferGroupSetting groupDestCollection = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Adds 20 refer groups numbered "1" to "20" as strings, each a new
            // CUserReferLicenceGroup with only its number set. They are added after any entries
            // the list already holds.
            var defTo5 = 20;
            for (int i = 1; i <= defTo5; i += 1)
            {
                CUserReferLicenceGroup groupDest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                groupDest.ReferGroupNo = i.ToString();
                groupDestCollection.ReferGroupList.Add(groupDest);
            }

            // Edit and counter-clear flags are set last, for every non-null source.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// 認証ユーザ設定のバージョン変換を行います。
        /// </summary>
        /// <param name="source">変換元となるオブジェクトを指定します。</param>
        /// <param name="dest">変換後のオブジェクトを指定します。</param>
        /// <param name="oAppOption"></param>
        /// <returns>変換後のオブジェクトのインスタンスを返します。</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting source,
            ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting dest,
            CAppOption oAppOption)
        {
            // ConvertItem passes a null ref variable, so on that path a new setting is always
            // created and returned.
            if (ReferenceEquals(dest, null))
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting();
            }

            // User identity, address and password fields are copied unchanged.
            dest.AuthNo = source.AuthNo;
            dest.UserType = source.UserType;
            dest.Address = source.Address;
            dest.UserName = source.UserName;
            dest.OverWritePassword = source.OverWritePassword;
            dest.Password = source.Password;
            // 機能制限種別共通設定
            dest.TargetTrackType = source.TargetTrackType;
            // The track ID and name are copied before SynchronizedTrack is derived from the name.
            dest.TrackID = source.TrackID;
            dest.TrackName = source.TrackName;
            // 上部バー表示アイコン
            dest.IconID = source.IconID;
            // トラック同期
            if (!string.IsNullOrEmpty(dest.TrackName))
            {
                // SynchronizedTrack follows the track name just copied: a non-empty name gives
                // "On", and a null or empty name gives "Off".
                dest.SynchronizedTrack = "On";
            }
            else
            {
                dest.SynchronizedTrack = "Off";
            }
            // デバイス機能制限
            CFunctionLimit oFunctionLimit = dest.FunctionLimit;
            // The eight V34 enable flags are copied as they are; only print, print-send, scan,
            // copy and fax send also get a V79 colour mode below.
            oFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            oFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            oFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            oFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            oFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            oFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
            oFunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
            oFunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
            // プリント
            if (source.FunctionLimit.IsEnablePrint)
            {
                // Each of the five functions maps to All when enabled and
                // oAppOption.BulkFunctionConvertTrueIsColor is true, to BlackOnly when enabled and
                // the option is false, and to Off when disabled. For example, IsEnablePrint true
                // with the option false gives EnablePrint2 BlackOnly. oAppOption is read only
                // inside the enabled branches, so a null option throws only if one of the five is
                // enabled.
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oFunctionLimit.EnablePrint2 = "All";
                    
                }
                else
                {
                    oFunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                // Disabled print gives Off without reading oAppOption.
                oFunctionLimit.EnablePrint2 = "Off";
            }
            // プリントボックス
            if (source.FunctionLimit.IsEnablePrintSend)
            {
                // Print-send uses the same mapping as print, driven by IsEnablePrintSend.
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oFunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    oFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                oFunctionLimit.EnablePrintSend2 = "Off";
            }
            // スキャン
            if (source.FunctionLimit.IsEnableScan)
            {
                // Scan uses the same mapping, driven by IsEnableScan.
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    oFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                oFunctionLimit.EnableScan2 = "Off";
            }
            // コピー
            if (source.FunctionLimit.IsEnableCopy)
            {
                // Copy uses the same mapping, driven by IsEnableCopy.
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oFunctionLimit.EnableCopy2 = "All";
                }
                else
                {
                    oFunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                oFunctionLimit.EnableCopy2 = "Off";
            }
            // Fax送信
            if (source.FunctionLimit.IsEnableFaxSend)
            {
                // Fax send uses the same mapping, driven by IsEnableFaxSend.
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    oFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                oFunctionLimit.EnableFaxSend2 = "Off";
            }
            // トータルプリント
            dest.TotalPrint.Limit = source.TotalPrint.Limit;
            // Print and box limits are copied field by field into sub-objects that dest must
            // already hold.
            dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
            // 白黒プリント
            dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
            dest.BwPrint.Limit = source.BwPrint.Limit;
            // カラープリント
            dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
            dest.ColorPrint.Limit = source.ColorPrint.Limit;
            // カラー送信
            dest.ColorSend.IsSend = source.ColorSend.IsSend;
            // ボックス数制限
            dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            // Both forms of the box limit, the flag with its limit and LimitOn with LimitValue,
            // are carried over.
            dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        /// <summary>
        /// 数値型カウンタのバージョン変換を行います。
        /// </summary>
        /// <param name="source">変換元となるオブジェクトを指定します。</param>
        /// <param name="dest">変換後のオブジェクトを指定します。</param>
        /// <returns>変換後のオブジェクトのインスタンスを返します。</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter source,
            ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // A null dest is replaced by a new counter; source has to be non-null, and only its
            // counter type and count are copied.
            if (ReferenceEquals(dest, null))
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter();
            }
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
            return dest;
        }


        /// <summary>
        /// サイズカウンタのバージョン変換を行います。
        /// </summary>
        /// <param name="source">変換元となるオブジェクトを指定します。</param>
        /// <param name="dest">変換後のオブジェクトを指定します。</param>
        /// <returns>変換後のオブジェクトのインスタンスを返します。</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter source,
            ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // A null dest is replaced by a new size counter; source has to be non-null, and only
            // its size code and count are copied.
            if (ReferenceEquals(dest, null))
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter();
            }
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

            return dest;
        }
    }
}
