// Written from the V77toV60 copy of this class in DataConvertV77 (019), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV60.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;

/// <summary>
/// Converts user-authentication track data from the V719 objects to the V60 objects. It can build
/// new destination items or overwrite existing ones in place.
/// </summary>
public class CTrack
{

#region  Shared

    /// <summary>
    /// [UnityToUnity]機器間の下位互換変換 設定データのコレクションからコレクションへの変換
    /// </summary>
    /// <param name="sourceList">変換元コレクション</param>
    /// <returns>変換先コレクション</returns>
    /// <remarks>[UnityToUnity]機器間の下位互換変換 設定データのコレクションからコレクションへの変換を行う</remarks>
    public static DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {

        // One entry is added per source item, in order. Each is converted with a null destination,
        // so every result is a new record, and a null source item adds a null entry. IsMonochrome
        // and oAppOption are passed down to the colour rule in ConvertTrackSetting.
        DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection destinationList = new DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection();

        //■コレクション内のすべてのアイテムをコピー
        foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo source in sourceList)
        {
            //■コレクションの1アイテムをコピー
            destinationList.Add(ConvertItem(source, null, oAppOption, IsMonochrome));
        }

        return destinationList;

    }

    /// <summary>
    /// [UnityToUnity] 機器間の下位互換変換 データを指定されたコレクションから指定されたコレクションへコピーする
    /// </summary>
    /// <param name="sourceList">変換元コレクション</param>
    /// <param name="destList">変換先コレクション</param>
    /// <param name="intStartIndex">コピー先コレクションのデータをコピーを開始する位置 </param>
    /// <returns>コピーの総数</returns>
    /// <remarks>[UnityToUnity]機器間の下位互換変換 データを指定されたコレクションから指定されたコレクションへコピーする</remarks>
    public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {

        int intCopyCounter = 0; //コピーするデータの数をカウント
        // Destination indexes that can receive data are stored here in ascending order. The array
        // grows by one element per match and is null until the first match.
        int[] arrCopyFlag = null; //コピーする番号を保持する
        // This is both the position of the next slot to fill and the count returned at the end.
        int arrCopyFlagCount = 0; //コピーの総数

        int i = default(int);


            // The scan runs only when intStartIndex is not past the last index of destList.
            // Otherwise nothing is touched and 0 is returned.
            if (intStartIndex <= destList.Count - 1)
            {

                //■コピーすべきデータがあるかどうか、ソースコレクションをスキャン
                for (i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // From intStartIndex onward, records flagged Modified or Appended become
                    // slots. Every other flag, including Registered and Deleted, is skipped.
                    // Example: flags [Registered, Modified, Appended, Deleted, Modified] with
                    // intStartIndex 1 give slots 1, 2 and 4.
                    switch ((destList[i].EditFlag))
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended:
                            System.Array.Resize(ref arrCopyFlag, intCopyCounter + 1);
                            arrCopyFlag[intCopyCounter] = i;
                            intCopyCounter += 1;
                        break;
                    }
                }

                // When no slot was found, the source is not enumerated and 0 is returned.
                if (intCopyCounter > 0)
                {
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo source in sourceList)
                    {

                        // Source items flagged Registered, Modified or Appended claim the slots in
                        // order. The source side accepts Registered while the destination side
                        // does not. Example: source [Appended, Deleted, Registered, Modified] with
                        // slots 1, 2, 4 writes Appended into 1, Registered into 2 and Modified
                        // into 4, then returns 3.
                        switch (source.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                                // This break exits only the switch. Enumeration continues, but no
                                // further writes happen once all slots are used.
                                if (arrCopyFlagCount >= intCopyCounter) break;
                                // The existing record at the slot is updated in place, so the
                                // return value is not needed. Source items are matched to slots
                                // only by position, so both lists must be in the same order.
                                ConvertItem(source, destList[arrCopyFlag[arrCopyFlagCount]], oAppOption, IsMonochrome);
                                arrCopyFlagCount += 1;
                            break;
                        }

                    }
                }

            }

        //コピーが完了した総数を返す
        return arrCopyFlagCount;
    }

    /// <summary>
    /// [UnityToUnity]機器間の下位互換変換 設定データ内のアイテムからアイテムへの変換
    /// </summary>
    /// <param name="source">変換元</param>
    /// <param name="dest">変換先(なければNothingを設定)</param>
    /// <returns>変換先</returns>
    public static DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {

        //■変換元が存在しない場合
        if (source == null)
        {
            // A null source gives null, and any dest passed in is not touched.
            return null;
        }

        //■変換先定義
        if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo(); }


            //■ユーザー認証機能を実行する際の制限情報設定
            DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            // refNull1 is null, so a new track setting is built on every call. It replaces
            // dest.TrackSetting even when an existing record is being updated.
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);

            //■ユーザー認証機能を実行した上で累積された課金データ
            if (source.TrackCounter != null)
            {

                // A new counter object replaces any counter dest held. When source.TrackCounter is
                // null, dest.TrackCounter keeps its previous value.
                dest.TrackCounter = new DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackCounter();


                    //■ユーザー認証機能を実行したトラックID: CHR2
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    //■ユーザー認証機能を実行したトラックタイプ: CHR2
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                    //■印刷枚数課金帳票のコレクション
                    int counter = 0;

                    dest.TrackCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection();
                    // Each counter list is rebuilt in source order with one new counter per entry.
                    // The source lists must be non-null.
                    for (counter = 0; counter <= source.TrackCounter.TotalCounterList.Count - 1; counter++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[counter], ref refNull2));
                    }

                    //■コピー枚数課金帳票のコレクション
                    dest.TrackCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (counter = 0; counter <= source.TrackCounter.CopyCounterList.Count - 1; counter++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[counter], ref refNull3));
                    }

                    //■プリント枚数課金帳票のコレクション
                    dest.TrackCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (counter = 0; counter <= source.TrackCounter.PrintCounterList.Count - 1; counter++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[counter], ref refNull4));
                    }

                    //■スキャンファックス枚数課金帳票のコレクション
                    dest.TrackCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (counter = 0; counter <= source.TrackCounter.ScanFaxCounterList.Count - 1; counter++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[counter], ref refNull5));
                    }

                    //■印刷サイズ課金帳票のコレクション
                    dest.TrackCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (counter = 0; counter <= source.TrackCounter.TotalSizeCounterList.Count - 1; counter++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[counter], ref refNull6));
                    }


            }

            //■編集フラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            //■カウンター集計を0クリアする
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


        // The object passed as dest is returned when one was given, so callers that ignore the
        // result still see the update. The edit flag above maps Appended, Deleted, Modified and
        // Registered by name. Any other flag becomes the V60 enum default.
        return dest;

    }

    /// <summary>
    /// [UnityToUnity]IIB合算対応ユーザー認証機能によって保持され、制限内容の判断に使用される認証デバイス機能の制限情報（オプション言語を考慮）
    /// </summary>
    /// <param name="source">変換元</param>
    /// <param name="dest">変換先</param>
    /// <returns>変換先</returns>
    public static DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {

        // source is not checked for null, so it and each sub-object read below must exist. A null
        // dest is replaced by a new object, stored back through ref. The limit and function groups
        // are written into the sub-objects dest already holds, not replaced.
        if (dest == null)
        {
            dest = new DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting();
        }


            //■ユーザー認証機能を保持するトラックID: CLCL099以降追加: CHR2
            dest.TrackID = source.TrackID;
            //■ユーザー認証機能を保持するトラック種別: CLCL099以降追加: CHR2
            dest.TrackType = source.TrackType;
            //■ユーザー認証機能の名称: CLCL339: CHR,64バイト
            dest.TrackName = source.TrackName;
            //■追加ユーザー情報: CLCL339: Byte
            dest.TrackInfo = source.TrackInfo;
            //■ユーザー認証機能の利用時、パスワードを必入: CLCL339: Boolean
            dest.EnableTrackPassword = source.EnableTrackPassword;
            //■ユーザー認証機能のパスワード: CLCL339: CHR,64バイト
            dest.TrackPassword = source.TrackPassword;
            //■アカウント停止: CLCL339: Boolean
            dest.AccountStop = source.AccountStop;

            //■認証デバイス利用時の印刷枚数の上限値設定を保持: CLCL099
                //■上限値: CHR,Byte
                dest.TotalPrint.Limit = source.TotalPrint.Limit;
                //■上限値チェックを行う場合: True
                dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            //■認証デバイス利用時の白黒プリント有無およびプリント枚数の上限値設定を保持: CLCL099
                //■白黒プリント上限チェックを行う場合: True
                dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                //■白黒プリント可: True
                dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                //■白黒プリント制限: CHR,Byte
                dest.BwPrint.Limit = source.BwPrint.Limit;

            //■認証デバイス利用時のカラープリント有無およびプリント枚数の上限値設定を保持: CLCL099
                //■カラープリント上限チェックを行う場合: True
                dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                //■カラープリント可: True
                dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                //■カラープリント制限: CHR,Byte
                dest.ColorPrint.Limit = source.ColorPrint.Limit;

            //■認証デバイス利用時のカラー送信有無設定を保持: CLCL099
            dest.ColorSend.IsSend = source.ColorSend.IsSend;

            //■BOXの登録数上限値設定を保持: CLCL099
                //■上限値チェックを行う場合: True
                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                //■上限値: Byte
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                //■上限値を連携しているデバイス: 0:MFC, 1:PageScope
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                //■上限値: Byte
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


                //■認証デバイス利用時のBOX保存機能有効を保持: CLCL339: Byte
                dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                //■認証デバイス利用時のUSBメモリへのスキャンデータの保存機能有効を保持: CLCL339: Byte
                dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                //■認証デバイス利用時の手動アドレス入力機能有効を保持: CLCL341: Byte
                dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                //■認証デバイス利用時のWEBブラウザ機能有効を保持: CLCL339: Byte
                dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                //■認証デバイス機能を搭載している場合にTrue: CLCL339: Boolean
                dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                //■認証デバイス内で「簡単印刷機能」が有効な場合にTrue: CLCL339:Boolean
                dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                //■USBメモリからの印刷を許可する(受け付ける)かを保持: CLCL33F:Boolean型 CLCL99に移動
                dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;

                //■認証デバイス利用時のインターネットファクシミリ機能にてファイル登録機能を使用できるかを保持: CLCL099
                dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                //■認証デバイス利用時のインターネットファクシミリ機能にてファイル取得機能を使用できるかを保持: CLCL099
                dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;

                // The colour rule applies only when IsMonochrome is true and
                // BulkFunctionConvertTrueIsColor is false. In that case "All" becomes "BlackOnly"
                // for copy, print and print send. Example: EnableCopy2 "All" becomes "BlackOnly",
                // while "Off" stays "Off". In every other case the three values are copied
                // unchanged.
                if (IsMonochrome && (!oAppOption.BulkFunctionConvertTrueIsColor))
                {
                    //■認証デバイス利用時に許可可能なコピー機能を保持: CLCL339
                    if (source.FunctionLimit.EnableCopy2 == "All")
                    {
                        // Only the exact, case-sensitive string "All" is rewritten. Any other
                        // value, including null, is copied as it is.
                        dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    }
                    //■認証デバイス利用時に許可可能なプリント機能を保持: CLCL339
                    if (source.FunctionLimit.EnablePrint2 == "All")
                    {
                        dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    }
                    //■認証デバイス利用時に許可可能なプリント送信機能を保持: CLCL339
                    if (source.FunctionLimit.EnablePrintSend2 == "All")
                    {
                        dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                }
                else
                {
                    //■認証デバイス利用時に許可可能なコピー機能を保持: CLCL339
                    dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    //■認証デバイス利用時に許可可能なプリント機能を保持: CLCL339
                    dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    //■認証デバイス利用時に許可可能なプリント送信機能を保持: CLCL339
                    dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                }

                //■認証デバイス利用時に許可可能なスキャン機能を保持: CLCL339
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                //■認証デバイス利用時に許可可能なFAX送信機能を保持: CLCL339
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;



        // Returns the same object that dest refers to after the update.
        return dest;

    }

    /// <summary>
    /// [UnityToUnity]各種機能を実行した回数を保持するカウンター（課金データ）
    /// </summary>
    /// <param name="source">変換元</param>
    /// <param name="dest">変換先</param>
    /// <returns>変換先</returns>
    public static DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter dest)
    {

        // A null dest is replaced by a new counter, which is stored back through ref. The counter
        // type and count are then copied from source.
        if (dest == null)
        {
            dest = new DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter();
        }


            //■課金対象機能種別: CLCL099
            dest.CounterType = source.CounterType;
            //■カウンター: CLCL099
            dest.Count = source.Count;


        return dest;

    }

    /// <summary>
    /// [UnityToUnity]印刷サイズ(CPC用紙区分)毎に印刷枚数を保持するカウンター（課金データ）
    /// </summary>
    /// <param name="source">変換元</param>
    /// <param name="dest">変換先</param>
    /// <returns>変換先</returns>
    public static DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter dest)
    {

        // Creates dest when it is null and stores it back through ref. The paper size code and
        // count are then copied from source.
        if (dest == null)
        {
            dest = new DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter();
        }


            //■印刷対象用紙サイズ区分: CLCL099
            dest.SizeCode = source.SizeCode;
            //■カウンター: CLCL099
            dest.Count = source.Count;


        return dest;

    }

#endregion

}
}
