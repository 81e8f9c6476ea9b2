/*
 * Converts V50 user account group (track) data to V711, either building new objects or filling
 * existing ones. CreateCollection converts every source item into a new V711 item. MoveCollection
 * instead writes converted source items into existing destination slots flagged Appended or
 * OnErrorDuplicate. Both go through ConvertItem, which rebuilds the track setting with
 * ConvertTrackSetting and the counter lists with ConvertTypeCounter and ConvertSizeCounter.
 * IsMonochrome is passed down unchanged to ConvertTrackSetting, the only place where it changes a
 * value.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V50toV711.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V50toV711.Common;

    /// <summary>
    /// Shared converters from the V50 user account group data to V711. The single item converters
    /// take an optional destination and create it when it is Nothing.
    /// </summary>
    public class CTrack
    {

#region ユーザアカウントグループ情報(CTrackInfoCollection)
        /// <summary>
        /// ユーザアカウントグループ情報(CTrackInfoCollection)の新規作成
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <param name="IsMonochrome">白黒機かどうか</param>
        /// <returns>変換先</returns>
        public static DataObjectV711.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV50.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {
            //返り値
            DataObjectV711.Device.UserAuth.CTrackInfoCollection returnList = new DataObjectV711.Device.UserAuth.CTrackInfoCollection();
            //繰り返し検索用インデックス
            DataObjectV50.Device.UserAuth.CTrackInfo element = default(DataObjectV50.Device.UserAuth.CTrackInfo);
            // Items are converted in source order into new destinations, so an empty source gives
            // an empty collection.
            foreach (var element_ in sourceList)
            {
                // The explicit cast throws InvalidCastException for an item of any other type. A
                // null item converts to null through ConvertItem, and that null is passed to Add.
                element = (DataObjectV50.Device.UserAuth.CTrackInfo)element_;
                //Add
                returnList.Add(ConvertItem(element, null, IsMonochrome));
            }
            // The returned collection is newly built; the source collection is only read.
            return returnList;
        }

        /// <summary>
        /// ユーザアカウントグループ情報(CTrackInfoCollection)の移送
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <param name="destList">変換先</param>
        /// <param name="intStartIndex">移送を開始するインデックス</param>
        /// <param name="IsMonochrome">白黒機かどうか</param>
        /// <returns>変換先で移送を開始するインデックス</returns>
        public static int MoveCollection(DataObjectV50.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV711.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {
            //繰り返し検索用インデックス
            int i = default(int);
            //移送対象データ(Addモード)のインデックス
            int[] addList = null;
            //移送対象データ数
            int addCnt = 0;
            //移送対象データのtmpインデックス
            int j = 0;
            //移送対象データ(Modifyモード&Deleteモード)
            DataObjectV50.Device.UserAuth.CTrackInfo moveElement = default(DataObjectV50.Device.UserAuth.CTrackInfo);
            //変換先ForEach用
                //対象が存在するか
                if (intStartIndex <= destList.Count - 1)
                {
                    //データが存在する場合、変換元からAddモードのインデックスを検索しに移送対象データを取得する
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        // Collects the positions, from intStartIndex to the end, of destination
                        // items flagged Appended or OnErrorDuplicate; these are the slots that
                        // source data will fill. If intStartIndex is past the last item, nothing
                        // is collected and the method returns 0.
                        switch (destList[i].EditFlag)
                        {
                            // The match is on the V711 flag of the destination item, not on the
                            // source.
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                            // addList grows by one element per match, so its length always equals
                            // addCnt; Array.Resize on the initial null creates a one-element
                            // array.
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                                //ReDimで領域確保
                                System.Array.Resize(ref addList, addCnt + 1);
                                //インデックスを格納
                                addList[addCnt] = i;
                                //移送対象データ数をインクリメント
                                addCnt += 1;
                            break;
                        }
                    }
                    //移送対象データが存在する場合
                    if (addCnt > 0)
                    {
                        //移送対象データを取得しに変換元からデータを探す
                        foreach (var moveElement_ in sourceList)
                        {
                            // Source items are walked in their own order, which decides the slot
                            // each one lands in.
                            moveElement = (DataObjectV50.Device.UserAuth.CTrackInfo)moveElement_;
                            // Only source items flagged Registered or Modified are moved; items
                            // with any other flag are passed over and use up no slot.
                            switch (moveElement.EditFlag)
                            {
                                case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    //データコピー(歯抜けを考慮してaddList(j)を指定)
                                    if (j >= addCnt) break;
                                    // Converts into the existing destination object in place, so
                                    // the return value is not needed. The break just above leaves
                                    // only the switch, so once every slot is filled the loop keeps
                                    // running but converts nothing more. Example: with slots at 2
                                    // and 4 and three qualifying source items, the first fills
                                    // dest[2], the second dest[4], and the third is skipped.
                                    ConvertItem(moveElement, destList[addList[j]], IsMonochrome);
                                    //移送済みデータ数をインクリメント
                                    j += 1;
                                break;
                            }
                        }
                    }
                }
            // Returns the number of slots filled: at most addCnt, and 0 when nothing qualified.
            // destList is taken by ref, but only its items are changed; the collection itself is
            // neither replaced nor resized.
            return j;
        }

        /// <summary>
        /// ユーザアカウントグループ情報(CTrackInfo)の変換(単品)
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <param name="IsMonochrome">白黒機かどうか</param>
        /// <returns></returns>
        public static DataObjectV711.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV50.Device.UserAuth.CTrackInfo source, DataObjectV711.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {
            //変換元がNothingの場合はNothingを戻す
            if (source == null) { return null; }
            //変換先がNothingの場合は作成
            if (dest == null) { dest = new DataObjectV711.Device.UserAuth.CTrackInfo(); }

            // TrackSetting is always rebuilt as a new object, even when dest is an existing item.
            // TrackCounter is replaced only when the source has one; otherwise the value already
            // on dest stays.
                //設定情報(CTrackSetting)の変換
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // ConvertTrackSetting reads source.TrackSetting without a null check, so the
                // source item must carry a setting.
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
                //カウンタ情報(CTrackCounter)
                if ((source.TrackCounter != null))
                {
                    //変換先を作成
                    dest.TrackCounter = new DataObjectV711.Device.UserAuth.Parameter.CTrackCounter();
                    // All five counter lists are created anew, so counters already on a reused
                    // dest are dropped and entries follow source order. An empty source list
                    // yields an empty list.
                        //トラックIDの移送
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        //トラック種別登録時には必須項目
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;


                        //For文制御変数
                        int CountSeq = 0;

                        //合計カウンタ情報(CTypeCounterCollection)
                        //変換先をNewでインスタンス化
                        dest.TrackCounter.TotalCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        //合計カウンタ情報(CTypeCounterCollection)のカウント
                        for (CountSeq = 0; CountSeq <= source.TrackCounter.TotalCounterList.Count - 1; CountSeq++)
                        {
                            // CountSeq is shared by the five loops and restarts at 0 in each.
                            DataObjectV711.Device.UserAuth.Parameter.CTypeCounter t = null;
                            // A fresh null t on each pass makes ConvertTypeCounter create a new
                            // counter per entry instead of overwriting one shared object.
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[CountSeq], ref t));
                        }

                        //コピーカウンタ情報(CTypeCounterCollection)
                        //変換先をNewでインスタンス化
                        dest.TrackCounter.CopyCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        //コピーカウンタ情報(CTypeCounterCollection)のカウント
                        for (CountSeq = 0; CountSeq <= source.TrackCounter.CopyCounterList.Count - 1; CountSeq++)
                        {
                            DataObjectV711.Device.UserAuth.Parameter.CTypeCounter t = null;
                            // The copy, print and scan/fax lists follow the same per-entry pattern
                            // as the total list.
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[CountSeq], ref t));
                        }

                        //プリントカウンタ情報(CTypeCounterCollection)
                        //変換先をNewでインスタンス化
                        dest.TrackCounter.PrintCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        //プリントカウンタ情報(CTypeCounterCollection)のカウント
                        for (CountSeq = 0; CountSeq <= source.TrackCounter.PrintCounterList.Count - 1; CountSeq++)
                        {
                            DataObjectV711.Device.UserAuth.Parameter.CTypeCounter t = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[CountSeq], ref t));
                        }

                        //送信カウンタ情報(CTypeCounterCollection)
                        //変換先をNewでインスタンス化
                        dest.TrackCounter.ScanFaxCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        //送信カウンタ情報(CTypeCounterCollection)のカウント
                        for (CountSeq = 0; CountSeq <= source.TrackCounter.ScanFaxCounterList.Count - 1; CountSeq++)
                        {
                            DataObjectV711.Device.UserAuth.Parameter.CTypeCounter t = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[CountSeq], ref t));
                        }

                        //用紙サイズ別合計カウンタ情報(CSizeCounterCollection)
                        //変換先をNewでインスタンス化
                        dest.TrackCounter.TotalSizeCounterList = new DataObjectV711.Device.UserAuth.Parameter.CSizeCounterCollection();
                        //用紙サイズ別合計カウンタ情報(CSizeCounterCollection)のカウント
                        for (CountSeq = 0; CountSeq <= source.TrackCounter.TotalSizeCounterList.Count - 1; CountSeq++)
                        {
                            DataObjectV711.Device.UserAuth.Parameter.CSizeCounter t = null;
                            // Each size counter becomes a new object with its SizeCode and Count
                            // copied.
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[CountSeq], ref t));
                        }
                }

                // The V50 and V711 edit flags are separate enumerations, so the value is translated
                // through CCommon.GetEditFlag rather than assigned directly.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                // The counter clear flag is copied whether or not TrackCounter was converted.
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            // Returns the same object it filled, which is the caller's own dest when one was
            // passed.
            return dest;
        }

        /// <summary>
        /// 設定情報(CTrackSetting)の変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <param name="IsMonochrome">白黒機かどうか</param>
        /// <returns></returns>
        public static DataObjectV711.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV50.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV711.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {
            //変換先がNothingの場合は作成
            if (dest == null) { dest = new DataObjectV711.Device.UserAuth.Parameter.CTrackSetting(); }
            // Fields are copied one to one into the nested setting objects. CopyCustomPattern and
            // ScanCustomPattern are always disabled at the end, whatever the source holds.
                //変換元 -> 変換先
                //トラックID()
                dest.TrackID = source.TrackID;
                //トラック種別()
                dest.TrackType = source.TrackType;
                //トラック名()
                dest.TrackName = source.TrackName;
                //管理番号()
                dest.TrackInfo = source.TrackInfo;
                //認証ID使用設定()
                dest.EnableTrackPassword = source.EnableTrackPassword;
                //印刷パスワード()
                dest.TrackPassword = source.TrackPassword;
                //利用停止設定()
                dest.AccountStop = source.AccountStop;

                //印刷可能数設定情報()
                    //印刷可能数(全体)()
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    //の値が0(無制限)の場合は使用不能とする機能()
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                //印刷可能数設定情報()
                    //モノクロ印刷()
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    //モノクロ印刷が可能かどうかを見る為の情報()
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    //モノクロ印刷可能数()
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                //印刷可能数設定情報()
                    //フルカラー印刷を使用不能とする機能()
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    //フルカラー印刷が可能かどうかを見る為の情報()
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    //フルカラー印刷可能数()
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;
                //カラー送信設定情報()
                    //SEND原稿がフルカラーの場合に使用不能にする設定()
                    dest.ColorSend.IsSend = source.ColorSend.IsSend;
                //ボックス本数登録制限機能設定情報()
                    //ボックス本数登録の制限を設定します。()
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    //ボックス本数登録の上限値を設定します。()
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    //ボックス本数登録の上限値の有効または無効()
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    //ボックス本数登録の上限値()
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
                //操作制限機能設定情報()
                    //プリンタ機能の使用不能()
                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    //スキャン機能の使用不能()
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    //送信機能の使用不能()
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    //コピー機能の使用不能()
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    //Fax送信機能の使用不能()
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    //ボックス機能の使用不能()
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    //装置のパネル上で宛先の手動入力の可/不可()
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    //スキャンtoUSB機能の使用不能()
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    //認証デバイスを使用不能にします。()
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    //モバイル機能()
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    //USB機能()
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    //Internet Browser()
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    //ドキュメントファイルをアップロードする()
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    //ドキュメントファイルをダウンロードする()
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                    // On a colour device, the three print-side strings are copied unchanged. On a
                    // monochrome device, "BlackOnly" becomes "All" and every other value passes
                    // through; for example "BlackOnly" gives "All" while "Off" stays "Off".
                    if (!IsMonochrome)
                    {
                        //コピー機能に対するカラー機能の可/不可()
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        //プリンタ機能に対するカラー機能の可/不可()
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        //送信機能に対するカラー機能の可/不可()
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        //コピー機能に対するカラー機能の可/不可()
                        if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {
                            // The comparison is exact and case-sensitive, so only the exact text
                            // "BlackOnly" is rewritten.
                            dest.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            // A null source string also takes this branch and is copied as null.
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }
                        //プリンタ機能に対するカラー機能の可/不可()
                        if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                        {
                            // Example on a monochrome device: a source EnablePrint2 of "BlackOnly"
                            // is stored as "All", and "All" stays "All".
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        }
                        //送信機能に対するカラー機能の可/不可()
                        if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
                        {
                            // The send string gets the same rewrite as the copy and print strings.
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        }
                    }
                    //スキャン機能に対するカラー機能の可/不可()
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    //Fax送信機能に対するカラー機能の可/不可()
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
                //コピーカスタムパターン１使用設定()
                dest.CopyCustomPattern.IsEnable = false;
                //スキャンカスタムパターン１使用設定()
                dest.ScanCustomPattern.IsEnable = false;
            // Unlike the copy, print and send strings, EnableScan2 and EnableFaxSend2 are copied
            // without the monochrome rewrite.
            return dest;
        }
#endregion

#region 型別カウンタコレクション情報(CTypeCounterCollection)
        /// <summary>
        /// 型別カウンタ情報(CTypeCounter)の変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DataObjectV711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV50.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV711.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            //変換先がNothingの場合は作成
            if (dest == null) { dest = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounter(); }
            // dest is ByRef, so a caller passing Nothing gets the new counter back in its own
            // variable as well as from the return value.
                //型別カウンタコード()
                dest.CounterType = source.CounterType;
                //カウンタの値()
                dest.Count = source.Count;
            // Only CounterType and Count are copied, and no value is checked, so a zero or
            // negative count passes through as is.
            return dest;
        }
#endregion

#region 用紙サイズコレクション情報(CSizeCounterCollection)
        /// <summary>
        /// 用紙サイズ別カウンタ情報(CSizeCounter)の変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DataObjectV711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV50.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV711.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            //変換先がNothingの場合は作成
            if (dest == null) { dest = new DataObjectV711.Device.UserAuth.Parameter.CSizeCounter(); }
            // As in ConvertTypeCounter, dest is created when Nothing and handed back both through
            // the ByRef argument and the return value.
                //用紙サイズコード()
                dest.SizeCode = source.SizeCode;
                //カウンタの値()
                dest.Count = source.Count;
            // Returns the same object that the caller's ref argument now holds.
            return dest;
        }
#endregion

    }
}
