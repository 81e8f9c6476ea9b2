// Written from the V74toV79 class of DataConvertV79 (020), read as V7.16 to V7.22.


namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V716toV722.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using CEnumDefineV716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common.CEnumDefine;
    using CEnumDefineV722 = DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine;
    using CCommonV722 = DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V716toV722.Common.CCommon;


    //-------------------------
    // CUserクラス
    //-------------------------
    /// <summary>
    /// CUserクラス
    /// </summary>
    public class CUser
    {

        /// <summary>
        /// コレクション生成
        /// </summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換先リスト</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption, bool IsMonochrome)
        {

            // Builds a new V722 user collection with one entry per source user, in source order.
            // Each source is converted with a null destination, so ConvertItem allocates a new
            // item, and oAppOption and IsMonochrome are passed through unchanged.
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfoCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfoCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfo source in sourceList)
            {
                // A null source user makes ConvertItem return null, and that null is passed to
                // Add.
                destList.Add(ConvertItem(source, null, oAppOption, IsMonochrome));
            }

            return destList;
        }

        /// <summary>
        /// コレクション移送
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex">移送開始カウント</param>
        /// <returns>移送数</returns>
        /// <remarks></remarks>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption, bool IsMonochrome)
        {

            //フラグ:key
            int[] keys = null;
            // keys holds the destination indices collected as target slots, growing by one per
            // match; keyCount is its filled length and moveCount counts the slots already
            // overwritten.
            int keyCount = 0;
            int moveCount = 0;

            // Nothing is moved and 0 is returned when intStartIndex is past the last destination
            // index.
            if (intStartIndex <= destList.Count - 1)
            {
                //フラグ:keyのソース指定(フラグ=keyのカウント)
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Both Modified and Deleted entries become target slots here, whereas the
                    // track conversion takes only Modified ones; entries with other flags are left
                    // alone.
                    switch (destList[i].EditFlag)
                    {
                        case CEnumDefineV722.EEditFlag.Modified:
                        case CEnumDefineV722.EEditFlag.Deleted:
                            System.Array.Resize(ref keys, keyCount + 1);
                            keys[keyCount] = i;
                            keyCount += 1;
                        break;
                    }
                }

                //対象が存在する場合移送を行う。
                if (keyCount > 0)
                {
                    //編集対象のユーザグループを移送
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfo source in sourceList)
                    {
                        // Only sources flagged Registered or Appended are moved; a Deleted source
                        // is skipped here, whereas the track conversion also moves Deleted
                        // sources.
                        switch (source.EditFlag)
                        {
                            case CEnumDefineV716.EEditFlag.Registered:
                            case CEnumDefineV716.EEditFlag.Appended:
                                // Each source flagged none, add or all overwrites the next
                                // collected slot in order. Example: slots 2 and 4 are flagged
                                // edit/delete and two sources are flagged add, so the sources go
                                // into destList(2) and destList(4) and 2 is returned. Once every
                                // slot is used, the remaining qualifying sources are not
                                // written.
                                if (moveCount >= keyCount) break;
                                // ConvertItem fills the existing destination object in place, so
                                // its return value is ignored. The break above leaves only the
                                // switch, so the foreach continues but writes nothing once the
                                // slots run out.
                                ConvertItem(source, destList[keys[moveCount]], oAppOption, IsMonochrome);
                                moveCount += 1;
                            break;
                        }
                    }
                }
            }

            // Returns the number of slots overwritten, at most keyCount; 0 when intStartIndex is
            // past the end or no slot was Modified or Deleted.
            return moveCount;
        }

        /// <summary>
        /// アイテム変換
        /// </summary>
        /// <param name="source">変換元パラメータ</param>
        /// <param name="dest">変換先パラメータ</param>
        /// <returns>変換先パラメータ</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfo dest, CAppOption oAppOption, bool IsMonochrome)
        {

            // A null source returns null with dest untouched; with a non-null dest from
            // MoveCollection the same object is filled and returned.
            if (source == null) { return null; }
            // MoveCollection passes an existing item and keeps its identity; CreateCollection
            // passes null and gets a new one.
            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfo(); }


                //-------------------------
                // 認証ユーザ設定
                //-------------------------
                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
                // AuthUserSetting is always replaced by a new object, since refNull1 is null and
                // ConvertAuthUserSetting then allocates. This must run before the card-data and
                // refer-level copies below, which write into dest.AuthUserSetting; done after
                // them, it would discard those values. source.AuthUserSetting is read without a
                // null check, so it must be set.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);

                //-------------------------
                // 認証ユーザデータ
                //-------------------------
                if (source.UserAuthData != null)
                {
                    // dest.UserAuthData is written into but never created here, so it must already
                    // exist on dest.
                        // Card data is copied only when the method is exactly "CardAuth". For any
                        // other method dest.UserAuthData keeps the values it already had.
                        if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                        {

                            // Method, number, data size, data and card type are copied together
                            // and unchanged; AuthDataSize is not recomputed from AuthData.
                            dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                            dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                            dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                            dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                            dest.UserAuthData.CardType = source.UserAuthData.CardType;

                            // CardAuthData lives on the setting object built above, not on
                            // UserAuthData, and is set only in this CardAuth case. For other
                            // methods it keeps the value the new setting object starts with, since
                            // ConvertAuthUserSetting does not copy it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        }
                }

                //-------------------------
                // 認証カウンタ設定
                //-------------------------
                if (source.AuthCounter != null)
                {

                    // A new counter replaces any counter dest already had; when source.AuthCounter
                    // is null, an existing dest.AuthCounter is kept unchanged.
                    dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthCounter();

                    DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthCounter destCounter = default(DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthCounter);
                    // destCounter is only a second reference to dest.AuthCounter, so every
                    // assignment through it lands on dest.
                    destCounter = dest.AuthCounter;

                    //'-------------------------
                    //' 共通設定
                    //'-------------------------
                        destCounter.AuthNo = source.AuthCounter.AuthNo;
                        // Number and user type are copied first; the five lists below are each
                        // rebuilt from an empty collection.
                        destCounter.UserType = source.AuthCounter.UserType;

                        // i is shared by the five counter loops and the refer group loop; each
                        // loop resets it before use.
                        int i = 0;

                        //-------------------------
                        // 総合計枚数
                        //-------------------------
                        destCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Copies entries from index 0 to Count - 1 in source order, and an empty
                        // source list gives an empty destination list. The fresh null ref variable
                        // makes ConvertTypeCounter allocate a new counter per entry.
                        for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            destCounter.TotalCounterList.Add(  ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                        }

                        //-------------------------
                        // コピー枚数
                        //-------------------------
                        destCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Copy counters are rebuilt the same way; entries in any earlier list are
                        // not kept, because the list object is new.
                        for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            destCounter.CopyCounterList.Add(  ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                        }

                        //-------------------------
                        // プリンタ枚数
                        //-------------------------
                        destCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            destCounter.PrintCounterList.Add(  ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                        }

                        //-------------------------
                        // スキャン/FAX枚数
                        //-------------------------
                        destCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Scan and fax counts share one list on both sides and are copied entry by
                        // entry.
                        for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            destCounter.ScanFaxCounterList.Add(  ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                        }

                        //-------------------------
                        // 総合計用紙サイズ
                        //-------------------------
                        destCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounterCollection();
                        // Size counters go through ConvertSizeCounter instead, copying the paper
                        // size code and count per entry.
                        for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            destCounter.TotalSizeCounterList.Add(  ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                        }


                    //-------------------------
                    //&H40ユーザ関連機能(閲覧ライセンス)(FW7間非対応)
                    //-------------------------
                        // Refer-level settings are copied only when source.AuthCounter exists. A
                        // user without counters keeps the defaults of the new setting object.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                        // The refer level is written onto the setting object built at the top of
                        // this method, so it survives only because that replacement has already
                        // run.
                        dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                    DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CUserReferLicenceGroup objGroup = null;
                        // Adds twenty group entries numbered "1" through "20" whatever the source
                        // holds; the source's own group list is not read. Example: i = 1 gives
                        // ReferGroupNo "1" and i = 20 gives "20". Each entry carries only its
                        // number, with every other field at the constructor's value. The entries
                        // are appended after anything ReferGroupList already holds.
                        for (i = 1; i <= 20; i++)
                        {
                            objGroup = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                            objGroup.ReferGroupNo = i.ToString();
                            dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(objGroup);
                        }
                }

                // The edit flag is mapped through CCommon.GetEditFlag rather than assigned
                // directly, since the V716 and V722 enums are separate types; the counter-clear
                // request is copied as is.
                dest.EditFlag = CCommonV722.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            // Returns the passed-in object when dest was given, otherwise the newly created one.
            return dest;

        }

        //-------------------------
        // 認証ユーザー設定
        //-------------------------
        /// <summary>
        /// 認証ユーザー設定
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption, bool IsMonochrome)
        {

            // Because dest is passed by ref, allocating here also sets the caller's variable;
            // ConvertItem passes null, so each call builds a new setting.
            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting(); }

                // Identity, address, name, password and track fields are copied unchanged, and
                // OverWritePassword is copied along with Password.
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
                // AccountStop is copied unchanged; nothing in this method derives it from the
                // limits.
                dest.AccountStop = source.AccountStop;

                //-------------------------
                // &H28 印刷枚数制限(TOTAL)
                //-------------------------
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    // TotalPrint, BwPrint, ColorPrint, ColorSend, FunctionLimit and BoxNumberLimit
                    // are written in place and not created here, so they must already exist on
                    // dest.
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                //-------------------------
                //Add 2010/03/07 インターフェース修正 -S
                //-------------------------
                // モノクロプリント許可
                //-------------------------
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    // Monochrome and colour print limits are copied field by field, with no change
                    // to the limit values.
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                //-------------------------
                //Add 2010/03/07 インターフェース修正 -S
                //-------------------------
                // カラープリント許可
                //-------------------------
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                //-------------------------
                // &H018 カラー送信許可
                //-------------------------
                    dest.ColorSend.IsSend = source.ColorSend.IsSend;

                //-------------------------
                // &H029 機能別制限
                //-------------------------
                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    // The older on/off flags are copied as they are for every model; only the
                    // newer string-valued limits below depend on IsMonochrome.
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    //----------------------MODIF 2012.03.21---Start-----------
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                    //----------------------MODIF 2012.03.21---End-------------

                    //モノクロ機種では新制限をカラー/モノクロ区別しない
                    if (IsMonochrome == false)
                    {
                        // On colour models the three values are copied unchanged, BlackOnly
                        // included.
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        //モノクロ機種の場合BlackOnlyはAllにしておく
                        if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {
                            // Example: on a monochrome model an EnableCopy2 of "BlackOnly" is
                            // written as "All". The test is an exact, case-sensitive string match,
                            // so any other value is copied unchanged.
                            dest.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }
                        // Print and print-send follow the same rule independently, so one field
                        // can be rewritten while the others are copied.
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
                            // Example: a monochrome EnablePrintSend2 of "BlackOnly" becomes "All",
                            // while a colour model would keep "BlackOnly".
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        }
                    }
                    //EnableScan2とEnableFaxSend2は、常にフルカラー
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    // These two are copied unchanged on both model types.
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                //-------------------------
                // &H05D ユーザーボックス利用制限
                //-------------------------
                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                // The four box-limit fields are copied independently; the pairs are not checked
                // against each other.
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


            // Returns the same object the caller's ref variable now holds.
            return dest;

        }

        /// <summary>
        /// TypeCounter
        /// </summary>
        /// <param name="source">変換元パラメータ</param>
        /// <param name="dest">変換先パラメータ</param>
        /// <returns>変換先パラメータ</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // Allocates only for a null dest, and the ref makes the caller's variable see the new
            // object. Every caller in this class passes null, so each entry gets its own counter.
            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter(); }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;

        }

        /// <summary>
        /// SizeCounter変換
        /// </summary>
        /// <param name="source">変換元パラメータ</param>
        /// <param name="dest">変換先パラメータ</param>
        /// <returns>変換先パラメータ</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // Same pattern as ConvertTypeCounter: allocates when dest is null, then copies the
            // size code and the count.
            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter(); }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;


            return dest;

        }

    }



}
