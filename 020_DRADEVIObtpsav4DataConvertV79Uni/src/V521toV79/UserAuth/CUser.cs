
/*
 * Converts user login accounts from the V521 data model to the V79 one, either by building a new
 * collection or by overwriting selected entries of an existing collection. CreateCollection and
 * MoveCollection route each entry through ConvertItem. ConvertItem takes the account settings from
 * ConvertAuthUserSetting and copies card login data. It then rebuilds the counters through
 * ConvertTypeCounter and ConvertSizeCounter and fills the reference licence settings. The
 * monochrome flag reaches ConvertAuthUserSetting, where it rewrites three colour restrictions.
 * Every method is static and shares no state.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V521toV79.UserAuth
{
    /// <summary>
    /// コレクション型を変換するクラス
    /// </summary>
    /// <remarks></remarks>
    public class CUser
    {


        /// <summary>
        /// コレクションの生成
        /// </summary>
        /// <param name="sourceList">変換元コレクション</param>
        /// <returns>変換先コレクション</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // コレクションの生成
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection destObj = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection();

            // コレクションの要素ごとに、DataObjectの作成を実施
            foreach (DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo sourceInfo in sourceList)
            {
                // Each source entry gets a new target from ConvertItem called with a null dest; a
                // null entry comes back as null, and positions follow the source order.
                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo destInfo = default(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo);
                // 各要素の変換
                destInfo = ConvertItem(sourceInfo, null, oAppOption, IsMonochrome);
                // An empty source gives an empty collection, and a null source list throws when
                // the foreach starts.
                destObj.Add(destInfo);
            }

            return destObj;
        }

        /// <summary>
        /// コレクションの作成
        /// </summary>
        /// <param name="sourceList">変換元コレクション</param>
        /// <param name="destList">変換先コレクション</param>
        /// <param name="intStartIndex">コレクション反映位置</param>
        /// <returns>求める出力数</returns>
        /// <remarks></remarks>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // intCalcList holds the target indices, from intStartIndex on, whose flag is Modified
            // or Deleted; intCalcMax is their number, and intCalcIndex counts how many have been
            // overwritten, which is returned.
            int[] intCalcList = null;
            int intCalcMax = 0;
            int intCalcIndex = 0;

            // 編集する箇所を探す
            int ii = default(int);
                // A start index past the last entry skips all work and returns 0, and so does an
                // empty target list.
                if (intStartIndex <= (destList.Count - 1))
                {
                    // Entries before intStartIndex are never examined or overwritten.
                    for (ii = intStartIndex; ii <= destList.Count - 1; ii++)
                    {
                        // 値の比較
                        switch (destList[ii].EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // Array.Resize on a null array yields length 1, so the list grows
                                // by one slot per match and stays in ascending index order.
                                System.Array.Resize(ref intCalcList, intCalcMax + 1);
                                intCalcList[intCalcMax] = ii;
                                intCalcMax += 1;
                            break;
                        }
                    }

                    if (intCalcMax > 0)
                    {
                        // The k-th source entry flagged Registered, Modified or Deleted overwrites
                        // the target at the k-th recorded index. Example: targets from index 0
                        // flagged Registered, Modified, Deleted give intCalcList = [1, 2]; source
                        // entries flagged Appended, Registered, Deleted skip the first, write the
                        // second into destList[1] and the third into destList[2], and return 2.
                        foreach (DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo sourceInfo in sourceList)
                        {
                            // Stops when all recorded slots are used; if the source ends first,
                            // the return value is below intCalcMax and the leftover targets keep
                            // their contents.
                            if (intCalcIndex >= intCalcMax)
                            {
                                break;
                            }
                            // 編集フラグの退避
                            switch (sourceInfo.EditFlag)
                            {
                                // A source entry with any other flag, such as Appended, uses no
                                // slot. ConvertItem updates the passed target in place, so its
                                // return value is not kept.
                                case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified:
                                case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted:

                                    // 使用される箇所の変換
                                    ConvertItem(sourceInfo, destList[intCalcList[intCalcIndex]], oAppOption, IsMonochrome);

                                    // カウンタ追加
                                    intCalcIndex += 1;

                                break;
                            }
                        }
                    }
                }

            // Returns 0 when the start index was out of range or no target entry was Modified or
            // Deleted.
            return intCalcIndex;
        }


        /// <summary>
        /// 各要素の変換
        /// 　メンバを追加する場合、ここで実施
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換後オブジェクト</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // r stays null for a null source; otherwise it ends up as dest, which is either the
            // caller's object updated in place or a new one.
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo r = default(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo);
            if (source == null)
            {
                r = null;
            }
            else
            {
                if (dest == null)
                {
                    dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo();
                }

                    // 要素ごとに値をコピー
                    DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                    // AuthUserSetting is converted into a new object that replaces the target's,
                    // and this must run before the card and reference licence steps, which write
                    // into dest.AuthUserSetting and would otherwise be overwritten;
                    // source.AuthUserSetting must not be null.
                    dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);

                    if (source.UserAuthData != null)
                    {
                        // The target's UserAuthData is written without being created here, so it
                        // must already exist on both new and reused entries.
                            // Only card login data is carried over; for any other DeviceAuthMethod
                            // the target's UserAuthData is left as it was.
                            if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                            {
                                // Besides the five UserAuthData fields, CardAuthData is copied
                                // into the freshly converted setting, because
                                // ConvertAuthUserSetting does not copy it.
                                dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                                dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                                dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                                dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                                dest.UserAuthData.CardType = source.UserAuthData.CardType;
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                            }
                    }

                    // When the source has no counter, dest.AuthCounter is left as it was, and the
                    // reference licence settings below are not filled either, since they sit
                    // inside this block.
                    if (source.AuthCounter != null)
                    {

                        // カウンタコレクションの生成
                        dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthCounter();
                            dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                            dest.AuthCounter.UserType = source.AuthCounter.UserType;

                            // トータルカウンタコレクションの追加
                            int idx = 0;
                            // The counter object and each list are new, so no earlier counts of a
                            // reused target survive. Every source list must be non-null because
                            // its Count is read directly, and each element becomes a new counter
                            // through a null ref target.
                            dest.AuthCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                            for (idx = 0; idx <= source.AuthCounter.TotalCounterList.Count - 1; idx++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                                dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[idx], ref refNull2));
                            }

                            // コピーカウンタコレクションの追加
                            dest.AuthCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                            for (idx = 0; idx <= source.AuthCounter.CopyCounterList.Count - 1; idx++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                                dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[idx], ref refNull3));
                            }

                            // プリントカウンタコレクションの追加
                            dest.AuthCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                            for (idx = 0; idx <= source.AuthCounter.PrintCounterList.Count - 1; idx++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                                dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[idx], ref refNull4));
                            }

                            // スキャン/ファックスカウンタコレクションの追加
                            dest.AuthCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                            for (idx = 0; idx <= source.AuthCounter.ScanFaxCounterList.Count - 1; idx++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                                dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[idx], ref refNull5));
                            }

                            // トータルサイズカウンタコレクションの追加
                            dest.AuthCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounterCollection();
                            for (idx = 0; idx <= source.AuthCounter.TotalSizeCounterList.Count - 1; idx++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                                dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[idx], ref refNull6));
                            }


                            // The reference level is copied from the source setting, so
                            // ReferLicence and ReferLevelSetting must exist on both the source and
                            // the newly converted target.
                            dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                            dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup destReferGroup = default(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                            // Appends 20 groups numbered "1" through "20" as strings, with no
                            // other field taken from the source, to the new setting's group list;
                            // nothing here removes entries that list already holds.
                            for (int i = 1; i <= 20; i++)
                            {
                                destReferGroup = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                                destReferGroup.ReferGroupNo = i.ToString();
                                dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(destReferGroup);
                            }

                    }

                    // The flag goes through CCommon.GetEditFlag, where an unlisted value becomes
                    // Registered, and is written whether or not the card and counter branches ran.
                    dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V521toV79.Common.CCommon.GetEditFlag(source.EditFlag);
                    dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

                r = dest;

            }

            return r;
        }


        /// <summary>
        /// ユーザ認証情報の設定
        /// </summary>
        /// <param name="source">設定値</param>
        /// <param name="dest">null</param>
        /// <returns>設定値</returns>
        /// <remarks>ユーザ認証情報 CAuthUserSeeting に値を設定し、返却する</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // Creates the target when the ref argument is null, which also updates the caller's
            // variable. source must not be null, and the target's FunctionLimit, TotalPrint,
            // BwPrint, ColorPrint, ColorSend and BoxNumberLimit must already exist because they
            // are written without being created.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting();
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
                dest.AccountStop = source.AccountStop;
                dest.SynchronizedTrack = source.SynchronizedTrack;

                // メニュー制限の設定
                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;

                    // In colour mode the three values are copied. In monochrome mode a value
                    // exactly equal to "BlackOnly" (case-sensitive) becomes "All", and anything
                    // else, null included, is copied; for example EnablePrint2 "BlackOnly" gives
                    // "All", while "All" stays "All".
                    if (!IsMonochrome)
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        //V52のAppOption無しの初期値がBlackOnlyなのでV53以降のAllが設定されている場合に置き換え
                        if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }
                        if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        }
                        if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        }
                    }
                    // Scan and fax restrictions are copied in both modes, since the monochrome
                    // rule touches only copy, print and print-send.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                // Total カウンタの設定
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                // モノクロ(1 色)印刷の設定
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                // フルカラー印刷の設定
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                // カラー送信の設定
                    dest.ColorSend.IsSend = source.ColorSend.IsSend;

                // ボックス番号設定
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


            // CardAuthData and the reference licence settings are not set here; ConvertItem fills
            // them afterwards when the source has card login data or a counter.
            return dest;

        }

        /// <summary>
        /// タイプ別カウンタの設定
        /// </summary>
        /// <param name="source">設定値</param>
        /// <param name="dest">null</param>
        /// <returns>設定値</returns>
        /// <remarks>タイプ別カウンタ CTypeCounterに値を設定し、返却する</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // Copies CounterType and Count into the target, creating it for a null ref argument;
            // source must not be null.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// サイズ別カウンタの設定
        /// </summary>
        /// <param name="source">設定値</param>
        /// <param name="dest">null</param>
        /// <returns>設定値</returns>
        /// <remarks>サイズ別カウンタ CSizeCounterに値を設定し、返却する</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Copies SizeCode and Count into the target, creating it for a null ref argument;
            // source must not be null.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }
    }
}
