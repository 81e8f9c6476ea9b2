// Written from the V74toV79 class of DataConvertV79 (020), read as V7.16 to V7.22.

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V716toV722.UserAuth
{
    using V716 = DRADEVIO.bt.psa.v4.DataObjectV716;
    using V722 = DRADEVIO.bt.psa.v4.DataObjectV722;


  /// <summary>
  /// Converts V716 track entries into V722 track entries in two ways: as a new collection
  /// (CreateCollection), or by overwriting flagged slots of an existing destination collection
  /// (MoveCollection). Both paths go through ConvertItem. ConvertItem builds the track setting
  /// through ConvertTrackSetting and the five counter lists through ConvertTypeCounter and
  /// ConvertSizeCounter. IsMonochrome is passed down unchanged to ConvertTrackSetting, the only
  /// place where it changes the result.
  /// </summary>
  public class CTrack
  {

    /// <summary>
    /// トラック情報_コレクションの作成
    /// </summary>
    /// <param name="sourceList">v74トラック情報_コレクション</param>
    /// <param name="IsMonochrome">ID2KIT判定(True:MFP IDKIT対応機種)</param>
    /// <returns>v74CTrackInfoCollection</returns>
    public static V722.Device.UserAuth.CTrackInfoCollection CreateCollection(V716.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
    {

      // Each source item is converted with a null destination, so ConvertItem allocates a fresh
      // V722 item; the result has one entry per source entry, in the same order.
      DataObjectV722.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV722.Device.UserAuth.CTrackInfoCollection();
      // A null entry in sourceList makes ConvertItem return null, and that null is what gets
      // passed to Add.
      foreach (DataObjectV716.Device.UserAuth.CTrackInfo item in sourceList)
      {
        //カウンタ情報_コレクションからv74トラック情報_コレクションへ変換
        destList.Add(ConvertItem(item, null, IsMonochrome));
      }

      return destList;

    }

    /// <summary>
    /// トラック情報_コレクションの移送
    /// </summary>
    /// <param name="sourceList">v74トラック情報_コレクション</param>
    /// <param name="destList">v74トラック情報_コレクション</param>
    /// <param name="intStartIndex">v74トラック情報_コレクションの中の参照始まり</param>
    /// <param name="IsMonochrome">ID2KIT判定(True:MFP IDKIT対応機種)</param>
    /// <returns>変換数</returns>
    public static int MoveCollection(V716.Device.UserAuth.CTrackInfoCollection sourceList, ref V722.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
    {

      // inte collects the destination indices of slots that may be overwritten, growing by one
      // element per match; loopCount is its filled length and sIndex is how many of those slots
      // have been used.
      int[] inte = null;
      int loopCount = 0;
      int sIndex = 0;

      //V716→V722では、方向と開始位置は同じ
        // Runs only when intStartIndex is at least two below the end. With Count 5, start 3 scans
        // indices 3 and 4, but start 4 or more skips everything and returns 0.
        if ((intStartIndex < System.Convert.ToInt32(destList.Count - 1)))
        {
          //コマンドバッファのカウンタの初期化で必要
          for (int i = intStartIndex; i <= destList.Count - 1; i++)
          {
            // Only entries flagged Modified become target slots; entries with any other flag,
            // Deleted included, are never overwritten here.
            switch (destList[i].EditFlag)
            {
              case DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Modified:
                System.Array.Resize(ref inte, loopCount + 1);
                inte[loopCount] = i;
                loopCount += 1;
                  break;
              default:
                break;
            }
          }

          //この情報に必要なモジュールで、リストボックスに表示されているものから取得
          if ((0 < loopCount))
          {
            // Sources are paired with target slots in order: the n-th qualifying source goes into
            // the n-th collected index. Example: destList has 5 entries, entries 1 and 3 are
            // Modified and start is 0, so inte is {1, 3}. Sources flagged Appended, Registered and
            // Deleted then fill destList[1] and destList[3]. The third source finds sIndex equal
            // to loopCount and is skipped, and 2 is returned.
            foreach (DataObjectV716.Device.UserAuth.CTrackInfo item in sourceList)
            {
              switch (item.EditFlag)
              {
                case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Registered:
                case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Appended:
                case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Deleted:
                  //カウンタ情報_コレクションからv74トラック情報_コレクションへ変換
                  if (sIndex >= loopCount) break;
                  // ConvertItem writes into the existing destination object in place, so its
                  // return value is not needed. The break above leaves only the switch, so the
                  // loop keeps running but writes nothing more once all slots are used.
                  ConvertItem(item, destList[inte[sIndex]], IsMonochrome);
                  sIndex += 1;
                    break;
                default:
                  break;
              }
            }
          }
        }

      // Number of destination slots overwritten, never more than loopCount, and 0 when no slot was
      // Modified or the start check failed.
      return sIndex;

    }
    /// <summary>
    /// トラック情報の変換
    /// </summary>
    /// <param name="source">v74トラック情報</param>
    /// <param name="dest">v74トラック情報</param>
    /// <param name="IsMonochrome">ID2KIT判定(True:MFP IDKIT対応機種)</param>
    /// <returns>v74トラック情報</returns>
    /// <remarks>
    /// <para>[変 換]v74トラック情報 → v74 トラック情報</para>
    /// </remarks>
    public static DataObjectV722.Device.UserAuth.CTrackInfo ConvertItem(V716.Device.UserAuth.CTrackInfo source, DataObjectV722.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
    {

      // A null source yields null without touching dest; CreateCollection passes that null on to
      // the collection.
      if (source == null)
      {
        return null;
      }

      // CreateCollection always passes null and so gets a fresh item; MoveCollection passes an
      // existing item, whose object identity is kept.
      if (dest == null)
      {
        dest = new DataObjectV722.Device.UserAuth.CTrackInfo();
      }

        //***************************************************
        //トラック設定情報(ITrackSetting)
        //***************************************************
        DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
        // TrackSetting is always replaced by a new object, because refNull1 is null and
        // ConvertTrackSetting then allocates; a setting already held by dest is not reused.
        // ConvertTrackSetting reads source fields without a null check, so source.TrackSetting
        // must be set.
        dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);

        /// <summary> トラックカウンタ情報 </summary>
        if ((source.TrackCounter != null))
        {
          // The counter is rebuilt only when the source has one; when source.TrackCounter is null,
          // an existing dest.TrackCounter in the MoveCollection path is left as it was.
          dest.TrackCounter = new DataObjectV722.Device.UserAuth.Parameter.CTrackCounter();
            /// <summary>トラックID</summary>
            dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
            /// <summary>トラック種別</summary>
            dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
            //--------------------------------------------------
            //合計枚数カウンタ
            //--------------------------------------------------
            int i = 0;
            /// <summary>カウンタリスト</summary>
            dest.TrackCounter.TotalCounterList = new DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();
            // Each list is rebuilt from index 0 to Count - 1 in source order, and a Count of 0
            // leaves an empty list. A fresh null ref variable per call makes ConvertTypeCounter
            // allocate a new counter each time.
            for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
              dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
            }
            //コピーカウンタ
            /// <summary>コピーカウンタ</summary>
            dest.TrackCounter.CopyCounterList = new DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();
            for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
              dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
            }
            //プリントカウンタ
            /// <summary>プリントカウンタ</summary>
            dest.TrackCounter.PrintCounterList = new DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();
            for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
              dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
            }
            //スキャン/Faxカウンタ
            /// <summary>スキャン/Faxカウンタ</summary>
            dest.TrackCounter.ScanFaxCounterList = new DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();
            for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
              dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
            }
            //合計サイズカウンタ
            /// <summary>合計サイズカウンタ</summary>
            dest.TrackCounter.TotalSizeCounterList = new DataObjectV722.Device.UserAuth.Parameter.CSizeCounterCollection();
            // Size counters go through ConvertSizeCounter, which copies the paper size code and
            // the count.
            for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
              dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
            }
        }

        //***************************************************
        //その他情報
        //***************************************************
        /// <summary>コレクション内アイテムの編集フラグ</summary>
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
        /// <summary>カウンタクリア実行</summary>
        dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


      // Returns the same object that was passed in as dest when it was non-null.
      return dest;

    }


    /// <summary>
    /// トラック設定情報の変換
    /// </summary>
    /// <param name="source">v74トラック設定情報</param>
    /// <param name="dest">v74トラック設定情報</param>
    /// <param name="IsMonochrome">ID2KIT判定(True:MFP IDKIT対応機種)</param>
    /// <returns>v74トラック設定情報</returns>
    /// <remarks>
    /// <para>[変 換]v74トラック設定情報 → v74トラック設定情報</para>
    /// </remarks>
    public static V722.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(V716.Device.UserAuth.Parameter.CTrackSetting source, ref V722.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
    {

      // Because dest is passed by ref, allocating here also updates the caller's variable;
      // ConvertItem always passes null, so every call builds a new setting.
      if (dest == null)
      {
        dest = new V722.Device.UserAuth.Parameter.CTrackSetting();
      }


        /// <summary>トラックID</summary>
        dest.TrackID = source.TrackID;
        /// <summary>トラック種別</summary>
        dest.TrackType = source.TrackType;
        /// <summary>トラック名称</summary>
        dest.TrackName = source.TrackName;
        /// <summary>トラック情報</summary>
        dest.TrackInfo = source.TrackInfo;
        /// <summary>トラックパスワード有無</summary>
        dest.EnableTrackPassword = source.EnableTrackPassword;
        /// <summary>トラックパスワード</summary>
        dest.TrackPassword = source.TrackPassword;
        /// <summary>アカウント停止</summary>
        dest.AccountStop = source.AccountStop;

        //合計枚数上限
          dest.TotalPrint.Limit = source.TotalPrint.Limit;
          // The nested parts such as TotalPrint, BwPrint and FunctionLimit are written in place
          // and not created here, so they must already exist on dest.
          dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
        //白黒プリント
          dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
          dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
          dest.BwPrint.Limit = source.BwPrint.Limit;
        //カラープリント
          dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
          dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
          dest.ColorPrint.Limit = source.ColorPrint.Limit;

        //Color送信
        dest.ColorSend.IsSend = source.ColorSend.IsSend;
        //ボックス登録可能数
          dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
          // All four box-limit fields are copied independently, with no check that the flag pair
          // or the limit pair agree.
          dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
          dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
          dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

        //機能制限
          dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
          dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
          dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
          dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
          dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
          dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
          dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
          dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
          dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
          // On colour models the three new-style copy, print and print-send values pass through
          // unchanged; on monochrome models only the exact value BlackOnly is rewritten.
          if ((IsMonochrome == false))
          {
            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
            dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
          }
          else
          {
            //「コピー可能、黒のみ」の場合はデフォルトに置き換える
            if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
            {
              // Example: with IsMonochrome true, an EnableCopy2 of "BlackOnly" becomes "All". The
              // string comparison is exact and case-sensitive, so any other spelling falls to the
              // else branch and is copied unchanged.
              dest.FunctionLimit.EnableCopy2 = "All";
            }
            else
            {
              dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
            }
            //「プリント可能、黒のみ」の場合はデフォルトに置き換える
            if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
            {
              dest.FunctionLimit.EnablePrint2 = "All";
            }
            else
            {
              dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
            }
            //「プリント送信可能、黒のみ」の場合はデフォルトに置き換える
            if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
            {
              dest.FunctionLimit.EnablePrintSend2 = "All";
            }
            else
            {
              dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
            }
          }
          // Scan and fax-send values are copied the same way on both model types.
          dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
          dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;


      return dest;

    }
    /// <summary>
    /// カウンタ情報の変換
    /// </summary>
    /// <param name="source">v74カウンタ情報</param>
    /// <param name="dest">v74カウンタ情報</param>
    /// <returns>v74カウンタ情報</returns>
    /// <remarks>
    /// <para>[変 換]v74 タイプ別カウンタ → v74 タイプ別カウンタ</para>
    /// </remarks>
    public static V722.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V716.Device.UserAuth.Parameter.CTypeCounter source, ref V722.Device.UserAuth.Parameter.CTypeCounter dest)
    {

      // Allocates only when the caller passes null, which every caller in this class does; the ref
      // lets the caller's variable see the new object.
      if (dest == null)
      {
        dest = new V722.Device.UserAuth.Parameter.CTypeCounter();
      }

        /// <summary>カウンタ種別</summary>
        dest.CounterType = source.CounterType;
        /// <summary>枚数</summary>
        dest.Count = source.Count;

      return dest;

    }

    /// <summary>
    /// カウンタ情報の変換
    /// </summary>
    /// <param name="source">v74カウンタ情報</param>
    /// <param name="dest">v74カウンタ情報</param>
    /// <returns>v74カウンタ情報</returns>
    /// <remarks>
    /// <para>[変 換]v74 サイズ別カウンタ → v74 サイズ別カウンタ</para>
    /// </remarks>
    public static V722.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V716.Device.UserAuth.Parameter.CSizeCounter source, ref V722.Device.UserAuth.Parameter.CSizeCounter dest)
    {

      // Same pattern as ConvertTypeCounter: a null dest is allocated, then the size code and count
      // are copied onto it.
      if (dest == null)
      {
        dest = new V722.Device.UserAuth.Parameter.CSizeCounter();
      }

        /// <summary>用紙コード</summary>
        dest.SizeCode = source.SizeCode;
        /// <summary>枚数</summary>
        dest.Count = source.Count;

      return dest;

    }

  }

}
