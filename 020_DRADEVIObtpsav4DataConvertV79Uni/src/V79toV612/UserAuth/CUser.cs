/*
 * Converts V79 user records into V612 ones. Each record covers the auth user setting, card
 * authentication data, usage counters and licence reference settings. CreateCollection makes one
 * new V612 entry per source item, while MoveCollection fills existing V612 entries flagged
 * Modified or Appended and returns how many it wrote. ConvertItem drives the work, calling
 * ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter for the nested parts, and
 * copy, print and print-send limits pass through a shared helper together with the app option.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV612.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

  /// <summary>
  /// Holds only static methods and no fields, so no state is shared between calls.
  /// </summary>
  public class CUser
  {

    public static DataObjectV612.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
    {

      // Every source item is converted with a null dest, regardless of its edit flag, so the
      // result is a new collection with the same count and order as sourceList.
      DataObjectV612.Device.UserAuth.CUserInfoCollection destList = new DataObjectV612.Device.UserAuth.CUserInfoCollection();

      foreach (DataObjectV79.Device.UserAuth.CUserInfo source in sourceList)
      {
        destList.Add(ConvertItem(source, null, oAppOption));
      }

      return destList;

    }

    public static int MoveCollection(DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV612.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
    {

      // arrEditIndex lists the dest indices that may be overwritten and grows by one per hit, with
      // intEditCount as its length. intSourceIndex counts the slots filled and is returned.
      int[] arrEditIndex = null;
      int intEditCount = 0;
      int intSourceIndex = 0;


        // Nothing is written and 0 is returned when intStartIndex is past the last index.
        if (intStartIndex <= destList.Count - 1)
        {
          //'更新もしくは追加のインデックスリストを作る
          for (int intDestIndex = intStartIndex; intDestIndex <= destList.Count - 1; intDestIndex++)
          {
            // Unlike the track conversion, the slots here are dest entries flagged Modified or
            // Appended; Array.Resize on the initially null array allocates it on the first hit.
            switch (destList[intDestIndex].EditFlag)
            {
              case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified:
              case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended:
                System.Array.Resize(ref arrEditIndex, intEditCount + 1);
                arrEditIndex[intEditCount] = intDestIndex;
                intEditCount += 1;
                break;
            }
          }
          // With no slot found the source is never read and 0 is returned.
          if (intEditCount > 0)
          {
            foreach (DataObjectV79.Device.UserAuth.CUserInfo source in sourceList)
            {
              switch (source.EditFlag)
              {
                // Source items flagged Registered, Appended or Modified fill the slots in order;
                // other flags are skipped and use no slot. Example: dest [Appended, Registered,
                // Modified] from index 0 gives slots [0, 2]. Source [Deleted, Appended,
                // Registered, Modified] then writes source 1 to index 0 and source 2 to index 2,
                // and source 3 is not written, so 2 is returned.
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                  // This break exits only the switch; the foreach continues but writes nothing
                  // more.
                  if (intSourceIndex >= intEditCount) break;
                  ConvertItem(source, destList[arrEditIndex[intSourceIndex]], oAppOption);
                  intSourceIndex += 1;
                  break;
              }

            }
          }
        }


      return intSourceIndex;

    }

    /// <summary>
    /// Returns null for a null source. Otherwise it fills the given dest in place, or a new item
    /// when dest is null, and returns it.
    /// </summary>
    public static DataObjectV612.Device.UserAuth.CUserInfo ConvertItem(DataObjectV79.Device.UserAuth.CUserInfo source, DataObjectV612.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
    {

      if (source == null) { return null; }

      if (dest == null) { dest = new DataObjectV612.Device.UserAuth.CUserInfo(); }


        DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
        // AuthUserSetting is always replaced by a new object, so CardAuthData and the
        // refer-licence values written later must come after this line or they would be lost with
        // the old object.
        dest.AuthUserSetting =  ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

        if (source.UserAuthData != null)
        {
            // Card data is copied only when DeviceAuthMethod is exactly "CardAuth"
            // (case-sensitive); for any other value, including null, dest.UserAuthData is left
            // untouched. dest.UserAuthData is used as found on dest and is not created here.
            if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
            {
              dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
              dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
              dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
              dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
              dest.UserAuthData.CardType = source.UserAuthData.CardType;
              // CardAuthData comes from the source's auth setting and is written only in the card
              // case, since ConvertAuthUserSetting does not copy it.
              dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
            }
        }

        // Everything through the refer-group list sits inside this check, so without a source
        // counter the refer level and refer groups are not set either.
        if (source.AuthCounter != null)
        {
          dest.AuthCounter = new DataObjectV612.Device.UserAuth.Parameter.CAuthCounter();
            dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
            dest.AuthCounter.UserType = source.AuthCounter.UserType;
            int i = default(int);

            dest.AuthCounter.TotalCounterList = new DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection();
            for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
            {
              // As in each counter loop below, a fresh null per entry makes every converted
              // counter a separate object.
              DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
              dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
            }
            dest.AuthCounter.CopyCounterList = new DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection();
            for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
              dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
            }
            dest.AuthCounter.PrintCounterList = new DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection();
            for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
              dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
            }
            dest.AuthCounter.ScanFaxCounterList = new DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection();
            for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
              dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
            }

            dest.AuthCounter.TotalSizeCounterList = new DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection();
            for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
              dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
            }



          // V1ライセンス参照レベル
            dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

          // V3ライセンス参照グループ

            DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup groupObj = default(DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup);
            // Appends 20 new group entries numbered "1" to "20" as strings, with no other field
            // set here; the source's own group settings are not read. Since AuthUserSetting was
            // rebuilt above, the list holds these 20 plus whatever its constructor put there.
            for (int Index = 1; Index <= 20; Index++)
            {

              groupObj = new DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup();
              groupObj.ReferGroupNo = Index.ToString();
              dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(groupObj);

            }


        }
        // The edit flag is translated into the V612 enum by the shared helper;
        // IsExecuteCounterClear is copied as is.
        dest.EditFlag =  Common.CCommon.GetEditFlag(source.EditFlag);
        dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


      return dest;

    }

    /// <summary>
    /// Copies the auth user setting field by field into dest, creating it when null and exposing it
    /// through the ref. Nested objects such as TotalPrint and FunctionLimit are accessed directly,
    /// so they must be non-null on both sides.
    /// </summary>
    public static DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
    {
      if (dest == null) { dest = new DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting(); }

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

          dest.TotalPrint.Limit = source.TotalPrint.Limit;
          dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

          dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
          dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
          dest.BwPrint.Limit = source.BwPrint.Limit;
          dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
          dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
          dest.ColorPrint.Limit = source.ColorPrint.Limit;
        dest.ColorSend.IsSend = source.ColorSend.IsSend;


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
          dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
          dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
          //Copy&Printの変換時に制限文字列が変更された
          dest.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitV79toV612forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
          // Print and print-send limits, like copy above, are passed through the shared helper
          // with the app option rather than copied, while scan and fax send below are copied
          // unchanged; this method takes no monochrome flag.
          dest.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitV79toV612forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
          dest.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV79toV612forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
          dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
          dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;



          // Box number limits are copied unchanged; CardAuthData is not handled here but in
          // ConvertItem's card case.
          dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
          dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
          dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
          dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


      return dest;

    }

    /// <summary>
    /// Copies CounterType and Count, creating dest when null; through the ref the caller's variable
    /// sees the new object.
    /// </summary>
    public static DataObjectV612.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV612.Device.UserAuth.Parameter.CTypeCounter dest)
    {

      if (dest == null) { dest = new DataObjectV612.Device.UserAuth.Parameter.CTypeCounter(); }

        dest.CounterType = source.CounterType;
        dest.Count = source.Count;

      return dest;

    }

    /// <summary>
    /// Does the same for a paper-size counter, copying SizeCode and Count.
    /// </summary>
    public static DataObjectV612.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV612.Device.UserAuth.Parameter.CSizeCounter dest)
    {

      if (dest == null) { dest = new DataObjectV612.Device.UserAuth.Parameter.CSizeCounter(); }

        dest.SizeCode = source.SizeCode;
        dest.Count = source.Count;

      return dest;

    }


  }
}
