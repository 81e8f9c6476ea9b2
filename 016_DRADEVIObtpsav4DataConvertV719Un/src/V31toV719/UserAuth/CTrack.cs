/*
 * Converts v3 track records, each a setting plus optional usage counters, into v4 track records.
 * CreateCollection builds a fresh v4 collection with one new item per source item. MoveCollection
 * instead writes source items over chosen slots of an existing v4 collection in place. Both go
 * through ConvertItem, which rebuilds the track setting with ConvertTrackSetting and each counter
 * list with ConvertTypeCounter and ConvertSizeCounter. ConvertTrackSetting also derives the v4
 * function-limit strings from the v3 colour and black-and-white permissions.
 */
using System;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V31toV719.Common;


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V31toV719.UserAuth
{
  using v3 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth;
  using v4 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
  public class CTrack
  {
    #region ConvertItemのバリエーション

    /// <summary>
    /// 変換処理
    /// </summary>
    /// <param name="sourceList">変換元のオブジェクト</param>
    /// <returns>新オブジェクト</returns>
    public static v4.CTrackInfoCollection CreateCollection(v3.CTrackInfoCollection sourceList)
    {
      v4.CTrackInfoCollection destList = new v4.CTrackInfoCollection();
      // Passing null makes ConvertItem create a new item each time; a null source element becomes
      // a null entry in the result, because ConvertItem returns null for it.
      foreach (v3.CTrackInfo track in sourceList)
      {
        destList.Add(ConvertItem(track, null));
      }

      return destList;
    }

    /// <summary>
    /// 変換処理
    /// </summary>
    /// <param name="sourceList">変換元リスト</param>
    /// <param name="destList">上書き対象リスト</param>
    /// <param name="intStartIndex">上書き開始位置</param>
    /// <returns>処理件数</returns>
    public static int MoveCollection(v3.CTrackInfoCollection sourceList, ref v4.CTrackInfoCollection destList, int intStartIndex)
    {
      // Positions in destList that may be overwritten, grown by one per hit; Array.Resize on a
      // null array creates it.
      int[] updateIndexesAry = null;
      int updateIndexesCnt = 0;
      int lngIndex = 0;

      // Every start position up to the last entry is processed, so a single remaining slot can be
      // filled. Example: with 5 entries, start index 4 can give 1.
      if (intStartIndex <= destList.Count - 1)
      {
        for (int i = intStartIndex; i <= destList.Count - 1; i++)
        {
          // Only target entries flagged Modified or Registered become slots, in ascending index
          // order.
          switch (destList[i].EditFlag)
          {
            case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
            case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
              Array.Resize(ref updateIndexesAry, updateIndexesCnt + 1);
              updateIndexesAry[updateIndexesCnt] = i;
              updateIndexesCnt++;
              break;

            default:
              break;
          }
        }

        if (updateIndexesCnt > 0)
        {
          // Only New, NoChange and Delete source items take a slot, in list order. Such items beyond
          // the eligible slots are not written.
          foreach (v3.CTrackInfo item in sourceList)
          {
            // Example: slots found at 2 and 4 with source flags Appended, Modified, Registered,
            // Deleted. The first item goes to 2, the second is skipped, the third goes to 4, then
            // the loop stops and 2 is returned.
            if (lngIndex >= updateIndexesCnt)
            {
              break;
            }

            switch (item.EditFlag)
            {
              case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended:
              case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered:
              case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted:
                // ConvertItem fills the existing target object, so its return value is not needed
                // and the collection itself is not changed.
                ConvertItem(item, destList[updateIndexesAry[lngIndex]]);
                lngIndex++;
                break;

              default:
                break;
            }
          }
        }
      }

      // Number of items written; 0 when the start index is past the end or no slot qualifies.
      return lngIndex;
    }

    /// <summary>
    /// トラック情報の変換処理
    /// </summary>
    /// <param name="source">変換元のオブジェクト</param>
    /// <param name="dest">変換先</param>
    /// <returns>変換先</returns>
    public static v4.CTrackInfo ConvertItem(v3.CTrackInfo source, v4.CTrackInfo dest)
    {
      // A null source gives null without creating or touching dest.
      if(source == null)
      {
        return null;
      }

      if(dest == null)
      {
        dest = new v4.CTrackInfo();
      }

      // Starts as null, so ConvertTrackSetting always makes a new setting object; a TrackSetting
      // already on dest is replaced, not updated.
      v4.Parameter.CTrackSetting src_TrackSetting = null;
      dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref src_TrackSetting);

      // Without source counters dest.TrackCounter is left as it was, so an item overwritten by
      // MoveCollection keeps its old counters.
      if (source.TrackCounter != null)
      {
        dest.TrackCounter = new v4.Parameter.CTrackCounter();

        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

        dest.TrackCounter.TotalCounterList = new v4.Parameter.CTypeCounterCollection();
        for (int i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
        {
          // Declared inside the loop so that each counter gets its own new object; the other four
          // lists follow the same pattern.
          v4.Parameter.CTypeCounter src_TotalCounterList = null;
          dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref src_TotalCounterList));
        }

        dest.TrackCounter.CopyCounterList = new v4.Parameter.CTypeCounterCollection();
        for (int i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
        {
          v4.Parameter.CTypeCounter src_CopyCounterList = null;
          dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref src_CopyCounterList));
        }

        dest.TrackCounter.PrintCounterList = new v4.Parameter.CTypeCounterCollection();
        for (int i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
        {
          v4.Parameter.CTypeCounter src_PrintCounterList = null;
          dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref src_PrintCounterList));
        }

        dest.TrackCounter.ScanFaxCounterList = new v4.Parameter.CTypeCounterCollection();
        for (int i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
        {
          v4.Parameter.CTypeCounter src_ScanFaxCounterList = null;
          dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref src_ScanFaxCounterList));
        }

        dest.TrackCounter.TotalSizeCounterList = new v4.Parameter.CSizeCounterCollection();
        for (int i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
        {
          v4.Parameter.CSizeCounter src_TotalSizeCounterList = null;
          dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref src_TotalSizeCounterList));
        }
      }

      // Mapped through CCommon.GetEditFlag because the v3 and v4 EEditFlag enums are separate
      // types.
      dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

      dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

      return dest;
    }

    /// <summary>
    /// トラック設定情報変換処理
    /// </summary>
    /// <param name="source">変換元</param>
    /// <param name="dest">変換先</param>
    /// <returns>変換先</returns>
    public static v4.Parameter.CTrackSetting ConvertTrackSetting(v3.Parameter.CTrackSetting source, ref v4.Parameter.CTrackSetting dest)
    {
      if(dest == null)
      {
        dest = new v4.Parameter.CTrackSetting();
      }

      // Setting fields and limits are copied as they are; unlike the auth setting conversion, no
      // CCommon conversion is applied here.
      dest.TrackID = source.TrackID;
      dest.TrackType = source.TrackType;
      dest.TrackName = source.TrackName;
      dest.TrackInfo = source.TrackInfo;
      dest.EnableTrackPassword = source.EnableTrackPassword;
      dest.TrackPassword = source.TrackPassword;

      dest.TotalPrint.Limit = source.TotalPrint.Limit;
      dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

      dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
      dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
      dest.BwPrint.Limit = source.BwPrint.Limit;

      dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
      dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
      dest.ColorPrint.Limit = source.ColorPrint.Limit;

      dest.ColorSend.IsSend = source.ColorSend.IsSend;

      dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
      dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
      dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
      dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

      v4.Parameter.CFunctionLimit wkFunctionLimit = dest.FunctionLimit;

      // Colour printing alone decides "All", whether or not black-and-white is allowed;
      // black-and-white only gives "BlackOnly", and neither gives "Off". Example: ColorPrint true
      // and BwPrint false give "All" for copy, print-send and print.
      if ((source.ColorPrint.IsPrint == true) && (source.BwPrint.IsPrint == true))
      {
        wkFunctionLimit.EnableCopy2 = "All";//カラー・白黒印刷許可
        wkFunctionLimit.EnablePrintSend2 = "All";//カラー・白黒印刷許可
        wkFunctionLimit.EnablePrint2 = "All";//カラー・白黒印刷許可
      }
      else if ((source.ColorPrint.IsPrint == false) && (source.BwPrint.IsPrint == true))
      {
        wkFunctionLimit.EnableCopy2 = "BlackOnly";//白黒印刷許可
        wkFunctionLimit.EnablePrintSend2 = "BlackOnly";//白黒印刷許可
        wkFunctionLimit.EnablePrint2 = "BlackOnly";//白黒印刷許可
      }
      else if ((source.ColorPrint.IsPrint == true) && (source.BwPrint.IsPrint == false))
      {
        wkFunctionLimit.EnableCopy2 = "All";//カラー・白黒印刷許可
        wkFunctionLimit.EnablePrintSend2 = "All";//カラー・白黒印刷許可
        wkFunctionLimit.EnablePrint2 = "All";//カラー・白黒印刷許可
      }
      else
      {
        wkFunctionLimit.EnableCopy2 = "Off";
        wkFunctionLimit.EnablePrintSend2 = "Off";
        wkFunctionLimit.EnablePrint2 = "Off";
      }

      // Send is never set to "Off": without colour send, fax and scan are still set to
      // "BlackOnly".
      if (source.ColorSend.IsSend == true)
      {
        wkFunctionLimit.EnableFaxSend2 = "All";//カラー送信許可
        wkFunctionLimit.EnableScan2 = "All";//カラー送信許可
      }
      else
      {
        wkFunctionLimit.EnableFaxSend2 = "BlackOnly";//白黒送信許可
        wkFunctionLimit.EnableScan2 = "BlackOnly";//白黒送信許可
      }

      // Custom copy and scan patterns are switched off whatever the target held before.
      dest.CopyCustomPattern.IsEnable = false;
      dest.ScanCustomPattern.IsEnable = false;

      return dest;
    }

    /// <summary>
    /// タイプカウンタ情報変換処理
    /// </summary>
    /// <param name="source">変換元</param>
    /// <param name="dest">変換先</param>
    /// <returns>変換先</returns>
    public static v4.Parameter.CTypeCounter ConvertTypeCounter(v3.Parameter.CTypeCounter source, ref v4.Parameter.CTypeCounter dest)
    {
      // Creates the target only when it is null; counter type and count are copied unchanged.
      if (dest == null)
      {
        dest = new v4.Parameter.CTypeCounter();
      }

      dest.CounterType = source.CounterType;
      dest.Count= source.Count;

      return dest;
    }

    /// <summary>
    /// サイズカウンタ情報変換処理
    /// </summary>
    /// <param name="source">変換元</param>
    /// <param name="dest">変換先</param>
    /// <returns>変換先</returns>
    public static v4.Parameter.CSizeCounter ConvertSizeCounter(v3.Parameter.CSizeCounter source, ref v4.Parameter.CSizeCounter dest)
    {
      // Creates the target only when it is null; size code and count are copied unchanged.
      if (dest == null)
      {
        dest = new v4.Parameter.CSizeCounter();
      }

      dest.SizeCode = source.SizeCode;
      dest.Count = source.Count;

      return dest;
    }

    #endregion
  }
}
