/*
 * Converts user authentication records from the V34 object model to the V727 one. CreateCollection
 * builds a fresh destination collection with one converted entry per source user. MoveCollection
 * instead writes source users into existing destination entries flagged Appended or Modified,
 * starting at a given index, and reports how many it filled. Both go through ConvertItem, which
 * copies settings, card data, counters, reference level and edit flag, delegating to
 * ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter. The application option
 * decides whether enabled print, scan, copy and fax functions become colour or black-only.
 */
using System;
using System.Linq;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V34toV727.UserAuth
{
    /// <summary>
    /// ユーザ情報コンバートクラス
    /// </summary>
    public class CUser
    {
        /// <summary>
        ///  ユーザ認証情報の変換
        /// Converting user authentication information
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <param name="oAppOption">アプリオプション</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection sourceList, 
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Each source user is converted into a new V727 object, since no destination is
            // passed. A null entry in the source comes back as null from ConvertItem and is added
            // as a null entry.
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CUserInfoCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CUserInfoCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo item in sourceList)
            {
                destList.Add(ConvertItem(item, null, oAppOption));
            }

            return destList;
        }

        /// <summary>
        ///  ユーザデータの変換（コレクション）
        /// Converting user data (collection)
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <param name="destList">変換先</param>
        /// <param name="intStartIndex">変換開始インデックス</param>
        /// <param name="oAppOption">アプリオプション</param>
        /// <returns></returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CUserInfoCollection destList, int intStartIndex,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // PartitionIndex collects the destination indexes that may be overwritten and intIndex
            // counts them. tIndex counts the source users moved, which is also the return value.
            int[] PartitionIndex = null;
            int intIndex = 0;
            int tIndex = 0;

            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CUserInfoCollection tArray = destList;
            // Nothing is done unless there is at least one entry from intStartIndex onward. With
            // Count 5, a start of 4 scans entry 4, while a start of 5 returns 0 and touches
            // nothing.
            if (intStartIndex <= tArray.Count - 1)
            {
                for (int i = intStartIndex; i <= tArray.Count - 1; i++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag c_EEditFlag = tArray[i].EditFlag;
                    // Only destination entries flagged Appended or Modified count as slots.
                    // Registered and Deleted entries, and every entry before intStartIndex, are
                    // never written.
                    if (c_EEditFlag == DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended ||
                        c_EEditFlag == DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        int[] PartitionIndexTemp = PartitionIndex;
                        // The array grows by one element per slot. The old array is copied in
                        // full, since Math.Min always yields its length, and the new index goes
                        // last, so slots stay in ascending destination order.
                        PartitionIndex = new int[intIndex + 1];
                        if (PartitionIndexTemp != null)
                        {
                            Array.Copy(PartitionIndexTemp, PartitionIndex, Math.Min(intIndex + 1, PartitionIndexTemp.Length));
                        }
                        PartitionIndex[intIndex] = i;
                        intIndex = intIndex + 1;
                    }
                }
                // Example: with destination flags Appended, Registered, Modified and Deleted at
                // indexes 2 to 5, the slots are [2, 4]. Source users flagged Registered, Modified
                // and Appended then fill index 2, skip the Modified one, and fill index 4, so the
                // method returns 2.
                if (intIndex > 0)
                {
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo item in sourceList)
                    {
                        if (tIndex >= intIndex) break;
                        DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag c_EEditFlag = item.EditFlag;
                        // Source users flagged Modified, or with any other value, are skipped and
                        // use up no slot. For the rest, ConvertItem writes into the existing
                        // destination object in place, so its return value is not kept.
                        if (c_EEditFlag == DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered ||
                        c_EEditFlag == DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended ||
                        c_EEditFlag == DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted)
                        {
                            // Source items beyond the number of collected slots are not moved; the
                            // loop stops when the slots run out.
                            ConvertItem(item, tArray[PartitionIndex[tIndex]], oAppOption);
                            tIndex = tIndex + 1;
                        }
                    }
                }
            }

            // The returned count equals the number of destination slots filled, from 0 up to the
            // number of Appended or Modified entries found.
            return tIndex;
        }

        /// <summary>
        ///  ユーザデータの変換
        /// Converting user data
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <param name="oAppOption">アプリオプション</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CUserInfo dest,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // A null source yields null and leaves any given destination untouched.
            if (source == null)
            {
                return null;
            }

            // With no destination, a new user object is created; otherwise the given object is
            // updated in place and also returned.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CUserInfo();
            }

            // 認証設定
            // Authentication settings
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthUserSetting _AuthUserSetting = null;
            // _AuthUserSetting is null, so ConvertAuthUserSetting always builds a new settings
            // object, replacing the destination's previous AuthUserSetting whenever the source has
            // one. When the source has none, the destination keeps its own.
            if (source.AuthUserSetting != null)
            {
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref _AuthUserSetting, oAppOption);
            }

            // ユーザ認証データ
            // User authentication data
            if (source.UserAuthData != null)
            {
                //生体認証登録ユーザーデータのMFPから取得したときは処理しない。
                if(source.UserAuthData.DeviceAuthMethod != "BiometricAuth")
                {
                    // This block must stay after the settings conversion above, which replaces
                    // dest.AuthUserSetting with a new object, so CardAuthData copied earlier would
                    // be lost. When DeviceAuthMethod is "BiometricAuth", none of these fields are
                    // copied, including the card data.
                    dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                    dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                    dest.UserAuthData.CardType = source.UserAuthData.CardType;
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }

            // 認証カウンター
            // Authentication counter
            if (source.AuthCounter != null)
            {
                // The destination gets a new counter object each time, so any counters it held
                // before are dropped rather than merged.
                dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthCounter();
                dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                dest.AuthCounter.UserType = source.AuthCounter.UserType;

                // トータル
                // Total
                int i = 0;
                // Each of the five counter lists is rebuilt the same way: a new collection, then
                // one new converted counter per source entry in source order. An empty source list
                // gives an empty collection.
                dest.AuthCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                {
                    // The ref variable is reset to null on every pass, so ConvertTypeCounter
                    // creates a separate object for each entry instead of refilling one shared
                    // counter.
                    DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter _TypeCounter = null;
                    dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref _TypeCounter));
                }

                // コピー
                // Copy
                dest.AuthCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter _TypeCounter = null;
                    dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref _TypeCounter));
                }

                // プリント
                // Print
                dest.AuthCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter _TypeCounter = null;
                    dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref _TypeCounter));
                }

                // 送信
                // Transmitter
                dest.AuthCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter _TypeCounter = null;
                    dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref _TypeCounter));
                }

                // トータルサイズ
                // Total size
                dest.AuthCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounterCollection();
                for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                {
                    // Size counters follow the same per-entry pattern, each becoming a new object
                    // through ConvertSizeCounter.
                    DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounter _SizeCounter = null;
                    dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref _SizeCounter));
                }
            }

            // 所属デヴァイスグループ
            // Affiliated device group
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CUserReferLevelSetting _ReferLevelSetting = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            _ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            _ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            // 所属デヴァイスグループ一覧
            // Affiliated device group list
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CUserReferGroupSetting _ReferGroupSetting = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Twenty reference groups numbered "1" to "20" are appended, each with only its group
            // number set. They are added after any entries the list already holds rather than
            // replacing them.
            for (int i = 1; i <= 20; i++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CUserReferLicenceGroup ReferLicenceGroup = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                ReferLicenceGroup.ReferGroupNo = i.ToString();
                _ReferGroupSetting.ReferGroupList.Add(ReferLicenceGroup);
            }

            // 編集フラグ
            // Edit flag
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V34toV727.Common.CCommon.GetEditFlag(source.EditFlag);
            // カウンタークリアフラグ
            // Counter clear flag
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            // The edit flag set above comes from GetEditFlag, so a V34 value outside its four
            // named cases arrives as Deleted.
            return dest;
        }


        /// <summary>
        ///  認証設定情報の変換
        /// Convert authentication setting information
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先の</param>
        /// <param name="oAppOption">アプリオプション</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting source, 
            ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthUserSetting dest,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Creates the settings object when the ref destination is null. ConvertItem always
            // passes null here, so every call from it gets a new object.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthUserSetting();
            }

            // ユーザ番号
            // User number
            dest.AuthNo = source.AuthNo;
            //ユーザ種類
            //User Type
            dest.UserType = source.UserType;
            // ユーザアドレス
            // User address
            dest.Address = source.Address;
            // ユーザ名
            // User name
            dest.UserName = source.UserName;
            // パスワード上書き
            // Password overwrite
            dest.OverWritePassword = source.OverWritePassword;
            // パスワード
            // password
            dest.Password = source.Password;
            // ICCard情報
            // ICCard information
            dest.TargetTrackType = source.TargetTrackType;
            // Track ID, track name and icon ID are copied unchanged, and the track name then also
            // decides the synchronization setting below.
            dest.TrackID = source.TrackID;
            dest.TrackName = source.TrackName;
            dest.IconID = source.IconID;

            // カードを割り当てた時の同期設定
            // Synchronization settings when assigning cards
            if (!string.IsNullOrEmpty(dest.TrackName))
            {
                // A track name such as "Card1" gives "On", while a null or empty name gives "Off",
                // so SynchronizedTrack always ends up as one of these two strings.
                dest.SynchronizedTrack = "On";
            }
            else
            {
                dest.SynchronizedTrack = "Off";
            }

            // 使用可能機能
            // Available functions
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CFunctionLimit _FunctionLimit = dest.FunctionLimit;
            // Eight function switches are copied unchanged. Five of them (print, print send, scan,
            // copy and fax send) are also turned into the text settings below, while box, manual
            // address input and scan to USB are not.
            _FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            _FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            _FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            _FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            _FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            _FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
            _FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
            _FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
            // カラー・白黒使用判定
            // Color/Black and White usage judgment
            if (source.FunctionLimit.IsEnablePrint == true)
            {
                // An enabled function becomes "All" when BulkFunctionConvertTrueIsColor is true
                // and "BlackOnly" otherwise, and a disabled one becomes "Off". For example, with
                // the option off, enabled print gives EnablePrint2 the value "BlackOnly".
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    _FunctionLimit.EnablePrint2 = "All";
                }
                else
                {
                    _FunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                _FunctionLimit.EnablePrint2 = "Off";
            }
            // カラー・白黒使用判定
            // Color/Black and White usage judgment
            if (source.FunctionLimit.IsEnablePrintSend == true)
            {
                // Print send, scan, copy and fax send repeat the same three-way mapping, each
                // depending only on its own source flag and the same application option.
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    _FunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    _FunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                _FunctionLimit.EnablePrintSend2 = "Off";
            }
            // カラー・白黒使用判定
            // Color/Black and White usage judgment
            if (source.FunctionLimit.IsEnableScan == true)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    _FunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    _FunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                _FunctionLimit.EnableScan2 = "Off";
            }
            // カラー・白黒使用判定
            // Color/Black and White usage judgment
            if (source.FunctionLimit.IsEnableCopy == true)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    _FunctionLimit.EnableCopy2 = "All";
                }
                else
                {
                    _FunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                _FunctionLimit.EnableCopy2 = "Off";
            }
            // カラー・白黒使用判定
            // Color/Black and White usage judgment
            if (source.FunctionLimit.IsEnableFaxSend == true)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    _FunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    _FunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                _FunctionLimit.EnableFaxSend2 = "Off";
            }

            // 使用回数制限
            // Usage frequency limit
            // トータルプリント回数
            // Total print count
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTotalPrint _TotalPrint = dest.TotalPrint;
            // Usage limits for total, black-and-white and colour printing are copied value by
            // value into the destination's existing limit objects.
            _TotalPrint.Limit = source.TotalPrint.Limit;
            _TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
            // 白黒プリント回数
            // Black-and-white print count
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CBwPrint _BwPrint = dest.BwPrint;
            _BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            _BwPrint.IsPrint = source.BwPrint.IsPrint;
            _BwPrint.Limit = source.BwPrint.Limit;
            // カラープリント回数
            // Color print count
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CColorPrint _ColorPrint = dest.ColorPrint;
            _ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            _ColorPrint.IsPrint = source.ColorPrint.IsPrint;
            _ColorPrint.Limit = source.ColorPrint.Limit;

            // Only the colour send permission is carried over from ColorSend.
            dest.ColorSend.IsSend = source.ColorSend.IsSend;

            // ボックス登録可能数
            // Available box registration number
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CUserBoxLimit _BoxNumberLimit = dest.BoxNumberLimit;
            // Both pairs of box limit fields, IsLimitOn with Limit and LimitOn with LimitValue,
            // are copied unchanged, and no conversion between the pairs happens here.
            _BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            _BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            _BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            _BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }

        /// <summary>
        ///  種類別の使用回数の変換
        /// Convert usage count by type
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter source,
            ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Creates the counter when the ref destination is null, which is every call from
            // ConvertItem, then copies the counter type and count unchanged.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter();
            }

            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter _TypeCounter = dest;
            _TypeCounter.CounterType = source.CounterType;
            _TypeCounter.Count = source.Count;

            return dest;
        }

        /// <summary>
        ///  サイズ別の使用回数の変換
        /// Convert usage count by size
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter source, 
            ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Follows the same pattern as ConvertTypeCounter, copying the size code and count into
            // a new or given size counter.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounter();
            }

            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounter _SizeCounter = dest;
            _SizeCounter.SizeCode = source.SizeCode;
            _SizeCounter.Count = source.Count;

            return dest;
        }
    }
}
