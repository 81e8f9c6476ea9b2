// Written from the V512stoV79 copy of this class in DataConvertV79 (020), read as V7.19.


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V512stoV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V512stoV719.Common;
    using V719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using V512s = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth;


  /// <summary>
  /// データ変換　ユーザー認証一覧
  /// </summary>
  public class CUser
  {

    /// <summary>
    /// One converted entry is made per source entry, in order, with oAppOption handed through to
    /// ConvertItem. A null source entry becomes a null entry, and an empty source gives an empty
    /// collection.
    /// </summary>
    public static V719.CUserInfoCollection CreateCollection(V512s.CUserInfoCollection sourceList, psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
      V719.CUserInfoCollection destList = new V719.CUserInfoCollection();
      foreach (V512s.CUserInfo source in sourceList)
      {
        destList.Add(ConvertItem(source, null, oAppOption));
      }
      return destList;
    }

    /// <summary>
    /// Refills destination users in place from intStartIndex on and returns how many were written.
    /// A destination slot qualifies when flagged Deleted or Modified. A source entry is used only
    /// when it is flagged Deleted or Modified; Registered and Appended entries are passed over.
    /// </summary>
    public static int MoveCollection(V512s.CUserInfoCollection sourceList, ref V719.CUserInfoCollection destList, int intStartIndex, psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {

      int[] arrayEditIndex = null;

      int counter1 = 0;
      int counter2 = 0;

        //'編集対象を抽出
        if (intStartIndex <= destList.Count - 1)
        {
          // Example: intStartIndex 0 with destination flags Modified, Registered and Deleted gives
          // arrayEditIndex {0, 2}. Source flags Appended, Modified, Deleted and Modified then
          // write the second item into slot 0 and the third into slot 2, skip the first and the
          // fourth, and return 2.
          for (int i = intStartIndex; i <= destList.Count - 1; i++)
          {
            switch (destList[i].EditFlag)
            {
              case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
              case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                System.Array.Resize(ref arrayEditIndex, counter1 + 1);
                arrayEditIndex[counter1] = i;
                counter1 += 1;
                break;
            }
          }

          //'編集対象のみ値を取得する
          if (counter1 > 0)
          {
            foreach (V512s.CUserInfo source in sourceList)
            {
              switch (source.EditFlag)
              {
                case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted:
                case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified:
                  // The n-th matching source entry is written into the n-th flagged destination
                  // entry. Pairing is by position only; matching source entries beyond counter1
                  // are not written.
                  if (counter2 >= counter1) break;
                  // The destination object is updated in place, so it keeps its position in
                  // destList. The break above leaves only the switch, so the loop runs on without
                  // writing.
                  ConvertItem(source, destList[arrayEditIndex[counter2]], oAppOption);
                  counter2 += 1;
                  break;
              }
            }
          }
        }

      return counter2;
    }

    /// <summary>
    /// Returns null for a null source. Otherwise it fills dest, creating it when null, and returns
    /// it. AuthUserSetting is always replaced by a new object, while UserAuthData and AuthCounter
    /// are touched only when the source has them.
    /// </summary>
    public static V719.CUserInfo ConvertItem(V512s.CUserInfo source, V719.CUserInfo dest, psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
      if (source == null) { return null; }

      if (dest == null) { dest = new V719.CUserInfo(); }



        //'AuthUserSetting
        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
        // The setting is rebuilt on every call, so the card data and refer groups added below go
        // into this new object. They must come after this line, or this assignment would discard
        // them.
        dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

        //'DeviceAuthData
        if (source.UserAuthData != null)
        {
            // Only card authentication data is carried over, matched by an exact, case-sensitive
            // string comparison. For any other method, or a null UserAuthData, dest.UserAuthData
            // keeps what it had. It must already exist on dest, because its fields are assigned
            // directly.
            if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
            {
              dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
              dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
              dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
              dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
              dest.UserAuthData.CardType = source.UserAuthData.CardType;
              dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
            }
        }

        //'AuthCounter
        if (source.AuthCounter != null)
        {
          // A new counter replaces any existing one. When the source counter is null,
          // dest.AuthCounter is left unchanged.
          dest.AuthCounter = new DataObjectV719.Device.UserAuth.Parameter.CAuthCounter();

            dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
            dest.AuthCounter.UserType = source.AuthCounter.UserType;

            int i = 0;

            // Each list is rebuilt, with every element converted into a new object. The source
            // lists must be non-null, since their Count is read.
            dest.AuthCounter.TotalCounterList = new V719.Parameter.CTypeCounterCollection();
            for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
              dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
            }

            dest.AuthCounter.CopyCounterList = new V719.Parameter.CTypeCounterCollection();
            for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
              dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
            }

            dest.AuthCounter.PrintCounterList = new V719.Parameter.CTypeCounterCollection();
            for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
              dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
            }

            dest.AuthCounter.ScanFaxCounterList = new V719.Parameter.CTypeCounterCollection();
            for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
              dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
            }

            dest.AuthCounter.TotalSizeCounterList = new V719.Parameter.CSizeCounterCollection();
            for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
              dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
            }

          // The refer-level values and the refer groups below are set only inside this block. A
          // user whose source has no counter therefore gets neither.
          dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel =  source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
          dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel =  source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

          int l = 0;

            // Appends twenty groups numbered "1" to "20" in order, each with only its number set.
            // They go into the setting created earlier in this call.
            for (l = 1; l <= 20; l += 1)
            {
              V719.Parameter.CUserReferLicenceGroup referGroup = new V719.Parameter.CUserReferLicenceGroup();
              referGroup.ReferGroupNo = l.ToString();
              dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(referGroup);
            }
        }

        // The edit flag and the counter-clear flag are copied for every non-null source, after all
        // other fields.
        dest.EditFlag = DataConvertV719.UnityToUnity.V512stoV719.Common.CCommon.GetEditFlag(source.EditFlag);
        dest.IsExecuteCounterClear = source.IsExecuteCounterClear;



      return dest;
    }


    /// <summary>
    /// Copies the user's identity, track link and limits, and derives the two-valued FunctionLimit
    /// fields from the enable flags and the print and send flags. The source must not be null. dest
    /// is passed by ref and is created and handed back when null.
    /// </summary>
    public static V719.Parameter.CAuthUserSetting ConvertAuthUserSetting(V512s.Parameter.CAuthUserSetting source, ref V719.Parameter.CAuthUserSetting dest, psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
      if (dest == null) { dest = new V719.Parameter.CAuthUserSetting(); }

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
        // Reads the TrackName just copied from the source. A non-empty name gives
        // SynchronizedTrack On; null or empty gives Off.
        if (string.IsNullOrEmpty(dest.TrackName) == false)
        {
          dest.SynchronizedTrack = "On";
        }
        else
        {
          dest.SynchronizedTrack = "Off";
        }

          dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
          dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
          dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
          dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
          dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
          dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
          dest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
          dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
          dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
          dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
          dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
          dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
          // Print, print send and copy share one rule. Disabled gives Off. Enabled gives All when
          // colour printing is allowed, BlackOnly when only black-and-white printing is, and
          // otherwise Off. Example: IsEnablePrint true, ColorPrint.IsPrint false and
          // BwPrint.IsPrint true give BlackOnly.
          if (source.FunctionLimit.IsEnablePrint == true)
          {
            dest.FunctionLimit.EnablePrint2 = "Off";
            if (source.ColorPrint.IsPrint == true)
            {
              dest.FunctionLimit.EnablePrint2 = "All";
            }
            else if (source.BwPrint.IsPrint == true)
            {
              dest.FunctionLimit.EnablePrint2 = "BlackOnly";
            }
          }
          else
          {
            dest.FunctionLimit.EnablePrint2 = "Off";
          }
          if (source.FunctionLimit.IsEnablePrintSend == true)
          {
            dest.FunctionLimit.EnablePrintSend2 = "Off";
            if (source.ColorPrint.IsPrint == true)
            {
              dest.FunctionLimit.EnablePrintSend2 = "All";
            }
            else if (source.BwPrint.IsPrint == true)
            {
              dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
            }
          }
          else
          {
            dest.FunctionLimit.EnablePrintSend2 = "Off";
          }
          // Scan and fax send use ColorSend.IsSend instead. Disabled gives Off; enabled gives All
          // when colour sending is on, otherwise BlackOnly.
          if (source.FunctionLimit.IsEnableScan == true)
          {
            if (source.ColorSend.IsSend == true)
            {
              dest.FunctionLimit.EnableScan2 = "All";
            }
            else
            {
              dest.FunctionLimit.EnableScan2 = "BlackOnly";
            }
          }
          else
          {
            dest.FunctionLimit.EnableScan2 = "Off";
          }
          if (source.FunctionLimit.IsEnableCopy == true)
          {
            dest.FunctionLimit.EnableCopy2 = "Off";
            if (source.ColorPrint.IsPrint == true)
            {
              dest.FunctionLimit.EnableCopy2 = "All";
            }
            else if (source.BwPrint.IsPrint == true)
            {
              dest.FunctionLimit.EnableCopy2 = "BlackOnly";
            }
          }
          else
          {
            dest.FunctionLimit.EnableCopy2 = "Off";
          }
          if (source.FunctionLimit.IsEnableFaxSend == true)
          {
            if (source.ColorSend.IsSend == true)
            {
              dest.FunctionLimit.EnableFaxSend2 = "All";
            }
            else
            {
              dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
            }
          }
          else
          {
            dest.FunctionLimit.EnableFaxSend2 = "Off";
          }

          // The rules above read the source's print and send flags, not dest's, so copying these
          // limits afterwards gives the same result. The sub-objects here must already exist on
          // dest, since they are written into.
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


      return dest;
    }

    /// <summary>
    /// Copies the counter type and count. The source must not be null, and dest is created and
    /// handed back through the ref when null.
    /// </summary>
    public static V719.Parameter.CTypeCounter ConvertTypeCounter(V512s.Parameter.CTypeCounter source, ref V719.Parameter.CTypeCounter dest)
    {
      if (dest == null) { dest = new V719.Parameter.CTypeCounter(); }

        dest.CounterType = source.CounterType;
        dest.Count = source.Count;

      return dest;
    }

    /// <summary>
    /// Copies the size code and count. The source must not be null, and dest is created and handed
    /// back through the ref when null.
    /// </summary>
    public static V719.Parameter.CSizeCounter ConvertSizeCounter(V512s.Parameter.CSizeCounter source, ref V719.Parameter.CSizeCounter dest)
    {
      if (dest == null) { dest = new V719.Parameter.CSizeCounter(); }

        dest.SizeCode = source.SizeCode;
        dest.Count = source.Count;

      return dest;
    }

  }

}
