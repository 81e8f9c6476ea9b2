// Written from the V79toV511s copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV511s.UserAuth
{
  /// <summary>DataObjectV719.Device.UserAuth[CUserInfoクラス]のDataConvertクラス</summary>
  public class CUser
  {

    /// <summary>コレクション</summary>
    public static DataObjectV511s.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
      // Each source item is converted into a new destination item, because ConvertItem receives
      // null as its destination. An empty sourceList gives an empty collection, and sourceList
      // itself must not be null or the foreach throws.
      DataObjectV511s.Device.UserAuth.CUserInfoCollection oConvCollection = new DataObjectV511s.Device.UserAuth.CUserInfoCollection();

      foreach (DataObjectV719.Device.UserAuth.CUserInfo item in sourceList)
      {
        // A null entry in sourceList is added as a null entry, since ConvertItem returns null for
        // a null source, so the result keeps the source order and count.
        oConvCollection.Add(ConvertItem(item, null, oAppOption));
      }

      return oConvCollection;
    }

    /// <summary>コレクション(追加/更新用)</summary>
    public static int MoveCollection(DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV511s.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
      // Existing destination items are reused here instead of creating new ones. First the slots
      // of destList from intStartIndex onward that may be overwritten are recorded. Then they are
      // filled in order from the source items that still need writing. The number of slots filled,
      // j, is returned.
      int i = default(int);
      int ReDim_Count = default(int);
      // NewEditInfo holds the destList indexes of the reusable slots, and ReDim_Count is its
      // length. j counts the slots used so far and is the return value.
      int[] NewEditInfo = null;
      ReDim_Count = 0;
      int j = 0;
      // Nothing is converted and 0 is returned when intStartIndex is past the last index of
      // destList.
      if (intStartIndex <= destList.Count - 1)
      {
          for (i = intStartIndex; i <= destList.Count - 1; i++)
          {
            // Only slots flagged Registered or Deleted fall through to be recorded. Every other
            // flag hits continue, and that slot is left alone.
            switch (destList[i].EditFlag)
            {
              case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered:
              case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted:
                  break;
              default:
                continue;
                break;
            }
            // Array.Resize on the null array creates it with one element, and later calls grow it
            // one slot at a time while keeping earlier entries. Example: flags [Appended,
            // Registered, Deleted, Modified] with intStartIndex 0 give NewEditInfo [1, 2] and
            // ReDim_Count 2.
            System.Array.Resize(ref NewEditInfo, ReDim_Count + 1);
            NewEditInfo[ReDim_Count] = i;
            ReDim_Count += 1;
          }
          // When there is no reusable slot, sourceList is not read at all and 0 is returned.
          if (ReDim_Count > 0)
          {
            foreach (DataObjectV719.Device.UserAuth.CUserInfo sourceItem in sourceList)
            {
              //2011.10.31 Add ソースのEditFlagでチェック
              switch (sourceItem.EditFlag)
              {
                // Source items flagged Deleted or Registered are not written and do not use up a
                // slot. Any other flag, such as Modified or Appended, takes the next slot.
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                  // 対象外
                  continue;
                    break;
                default:
                  break;
              }
              // The check comes before the conversion, so once every slot is used the remaining
              // source items are ignored. Continuing the example with source flags [Registered,
              // Modified, Appended, Modified]: the first is skipped, Modified goes to destList[1],
              // Appended goes to destList[2], and the loop stops at the fourth with j = 2.
              if (j >= ReDim_Count) break;
              // The returned object is not needed, because ConvertItem writes into the destList
              // entry itself, which stays in place in the list.
              ConvertItem(sourceItem, destList[NewEditInfo[j]], oAppOption);
              j += 1;
            }
          }
      }
      return j;
    }

    //2011.11.14 Add --
    /// <summary>UserInfo項目変換</summary>
    public static DataObjectV511s.Device.UserAuth.CUserInfo ConvertItem(DataObjectV719.Device.UserAuth.CUserInfo source, DataObjectV511s.Device.UserAuth.CUserInfo dest, psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
      // A null source yields null, and no destination object is created or changed.
      if (source == null)
      {
        return null;
      }
      // With a given dest, its fields are overwritten in place and the same object is returned.
      // With null, a new one is built.
      if (dest == null)
      {
        dest = new DataObjectV511s.Device.UserAuth.CUserInfo();
      }

        // refNull1 is null, so ConvertAuthUserSetting always builds a new setting object. Any
        // AuthUserSetting that dest already had is replaced rather than updated.
        // source.AuthUserSetting must not be null.
        DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
        dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);
        // When source.UserAuthData is null, dest.UserAuthData is not touched.
        if (source.UserAuthData != null)
        {
          //UserAuthData
            // Only card authentication is copied. For other methods, dest.UserAuthData keeps
            // whatever it already held.
            if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
            {
              dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
              dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
              dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
              dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
              // The CardAuthData copy below writes into the AuthUserSetting created above, so it
              // must stay after that assignment. Placed before it, the value would be lost when
              // the setting is replaced.
              dest.UserAuthData.CardType = source.UserAuthData.CardType;
              //2011.09.01
              dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;

            }
        }

        //AuthCounter
        if (source.AuthCounter != null)
        {
          // A new counter object replaces any earlier one, so counters are never merged.
          // Everything else in this block, including the refer level and the twenty refer groups,
          // runs only when source.AuthCounter is set. Otherwise dest.AuthCounter is left as it
          // was, and the refer settings stay as the new AuthUserSetting holds them.
          dest.AuthCounter = new DataObjectV511s.Device.UserAuth.Parameter.CAuthCounter();
            dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
            dest.AuthCounter.UserType = source.AuthCounter.UserType;

            //2011.10.04 Add
            int i = 0;
            //2011.10.04 Add
            dest.AuthCounter.TotalCounterList = new DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection();
            // Each of the five lists is rebuilt from scratch and must be non-null in the source.
            // An empty source list gives an empty one. Each counter is copied into a new object,
            // as refNull2 is null.
            for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
              dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
            }
            dest.AuthCounter.CopyCounterList = new DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection();
            for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
              dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
            }

            dest.AuthCounter.PrintCounterList = new DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection();
            for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
              dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
            }

            dest.AuthCounter.ScanFaxCounterList = new DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection();
            for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
              dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
            }
            //2012.05.02 Add
            dest.AuthCounter.TotalSizeCounterList = new DataObjectV511s.Device.UserAuth.Parameter.CSizeCounterCollection();
            // Size counters go through ConvertSizeCounter the same way, with one new object per
            // source entry.
            for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
              dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
            }
          //ReferLicence
          //AuthUserSetting -- Add -- 2011.10.04
            //ReferLevel
            dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

          //2011.10.02 Add： リファレンス設定　反映されていない
          //ReferGroup
            // Adds groups numbered "1" to "20" as text, with no other data taken from the source.
            // The list belongs to the AuthUserSetting built at the start, so calling this again
            // does not add to an earlier list.
            for (int nReferLicence = 1; nReferLicence <= 20; nReferLicence++)
            {
              DataObjectV511s.Device.UserAuth.Parameter.CUserReferLicenceGroup ReferLicence = new DataObjectV511s.Device.UserAuth.Parameter.CUserReferLicenceGroup();

              ReferLicence.ReferGroupNo = nReferLicence.ToString();
              dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(ReferLicence);

            }
        }

        // The edit flag and the counter-clear flag are set for every non-null source, whether or
        // not UserAuthData or AuthCounter were present. The flag is mapped to the V511s enum by
        // the V719toV511s CCommon.
        dest.EditFlag = UnityToUnity.V719toV511s.Common.CCommon.GetEditFlag(source.EditFlag);
        dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
        //--End

      return dest;
    }

    //2011.11.14 --End
    /// <summary>AuthUserSetting項目変換</summary>
    public static DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting dest, psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
      // Fields are written onto dest, which is created when null. The same object is returned and
      // also left in the ref argument. source must not be null, and neither may its nested objects
      // such as TotalPrint or FunctionLimit, nor the matching ones on dest.
      if (dest == null)
      {
        dest = new DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting();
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

          dest.TotalPrint.Limit = source.TotalPrint.Limit;
          dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
          dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
          // Three values are forced to true further down: this IsPrint, the ColorPrint IsPrint
          // below, and ColorSend.IsSend. So from these objects only IsLimitOn and Limit keep their
          // source values.
          dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
          dest.BwPrint.Limit = source.BwPrint.Limit;
          dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
          dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
          dest.ColorPrint.Limit = source.ColorPrint.Limit;

          dest.ColorSend.IsSend = source.ColorSend.IsSend;


          // The print, scan, print-send, copy and fax-send flags copied here are replaced below
          // from the matching text settings. IsEnableBox and the later boolean flags keep their
          // source values.
          dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
          dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
          dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
          dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
          dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
          dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
          //2011.10.01
          //EnableAddressManualInput
          if (source.FunctionLimit.EnableAddressManualInput == "FaxOnly")
          {
            dest.FunctionLimit.EnableAddressManualInput = "Off";
          }
          else
          {
            dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;

          }
          dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
          dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
          dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
          dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
          dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;

          //2012.07.25 Mod
            //2012.07.25 Add
            if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
            {
              // All five text settings map the same way. "All" gives true, "BlackOnly" gives the
              // value of BulkFunctionConvertBluckOnlyIsTrue, and any other text, "Off" or null
              // included, gives false. oAppOption is read only in these "BlackOnly" branches.
              if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
              {
                dest.FunctionLimit.IsEnablePrint = true;
              }
              else
              {
                dest.FunctionLimit.IsEnablePrint = false;
              }
            }
            else
            {
              // Example: EnablePrint2 "All" sets IsEnablePrint true, while "BlackOnly" with the
              // option false sets it false.
              if (source.FunctionLimit.EnablePrint2 == "All")
              {
                dest.FunctionLimit.IsEnablePrint = true;
              }
              else
              {
                dest.FunctionLimit.IsEnablePrint = false;
              }
            }
            if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
            {
              if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
              {
                dest.FunctionLimit.IsEnablePrintSend = true;
              }
              else
              {
                dest.FunctionLimit.IsEnablePrintSend = false;
              }
            }
            else
            {
              if (source.FunctionLimit.EnablePrintSend2 == "All")
              {
                dest.FunctionLimit.IsEnablePrintSend = true;
              }
              else
              {
                dest.FunctionLimit.IsEnablePrintSend = false;
              }
            }
            // Copy follows the same rule and does not depend on the print or print-send results
            // above.
            if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
            {
              if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
              {
                dest.FunctionLimit.IsEnableCopy = true;
              }
              else
              {
                dest.FunctionLimit.IsEnableCopy = false;
              }
            }
            else
            {
              if (source.FunctionLimit.EnableCopy2 == "All")
              {
                dest.FunctionLimit.IsEnableCopy = true;
              }
              else
              {
                dest.FunctionLimit.IsEnableCopy = false;
              }
            }
            if (source.FunctionLimit.EnableScan2 == "BlackOnly")
            {
              if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
              {
                dest.FunctionLimit.IsEnableScan = true;
              }
              else
              {
                dest.FunctionLimit.IsEnableScan = false;
              }
            }
            else
            {
              if (source.FunctionLimit.EnableScan2 == "All")
              {
                dest.FunctionLimit.IsEnableScan = true;
              }
              else
              {
                dest.FunctionLimit.IsEnableScan = false;
              }
            }

            //FaxSend
            if (source.FunctionLimit.EnableFaxSend2 == "BlackOnly")
            {
              if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
              {
                dest.FunctionLimit.IsEnableFaxSend = true;
              }
              else
              {
                dest.FunctionLimit.IsEnableFaxSend = false;
              }
            }
            else
            {
              if (source.FunctionLimit.EnableFaxSend2 == "All")
              {
                dest.FunctionLimit.IsEnableFaxSend = true;
              }
              else
              {
                dest.FunctionLimit.IsEnableFaxSend = false;
              }
            }

          // These three are set to true whatever the source said, so colour and black-and-white
          // restrictions survive only through the IsEnable flags chosen above. Example: a source
          // ColorPrint.IsPrint of false still ends as true.
          dest.ColorSend.IsSend = true;
          dest.ColorPrint.IsPrint = true;
          dest.BwPrint.IsPrint = true;


          //---End

        //BoxNumberLimit
          dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
          // All four box number limit fields are copied unchanged.
          dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
          dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
          dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;



      return dest;
    }

    /// <summary>TypeCounter項目変換</summary>
    public static DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter dest)
    {
      // dest is created when null. Every caller in this class passes null, so each of those calls
      // returns a new counter. source must not be null.
      if (dest == null)
      {
        dest = new DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter();
      }
        dest.CounterType = source.CounterType;
        dest.Count = source.Count;

      return dest;
    }
    /// <summary>
    /// This follows the same pattern as ConvertTypeCounter, for size counters. SizeCode and Count
    /// are copied onto a new or given object, which is both returned and left in the ref argument.
    /// </summary>
    public static DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter dest)
    {
      if (dest == null)
      {
        dest = new DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter();
      }
        dest.SizeCode = source.SizeCode;
        dest.Count = source.Count;
      return dest;
    }
  }
}
