// Written from the V345toV79 copy of this class in DataConvertV79 (020), read as V7.19.


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V345toV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;
    using V345 = DRADEVIO.bt.psa.v4.DataObjectV345;


  /// <summary>
  /// Converts user-authentication records from the V345 data objects into the V719 data objects,
  /// either into a new collection or into existing V719 entries.
  /// </summary>
  public class CUser
  {

#region 共通API

    /// --------------------------------------------------------------------------------
    /// <summary>
    ///  CUserInfoCollectionに変換する
    /// </summary>
    /// <param name="sourceList">標準仕様データオブジェクト入力</param>
    /// <return>拡張仕様データオブジェクト</return>
    /// <remarks></remarks>
    /// --------------------------------------------------------------------------------
    public static V719.Device.UserAuth.CUserInfoCollection CreateCollection(V345.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
    {

      // The new collection starts empty. It is filled in the same order as sourceList, one entry
      // per source item, so an empty sourceList returns an empty collection.
      V719.Device.UserAuth.CUserInfoCollection res = new V719.Device.UserAuth.CUserInfoCollection();

      //情報を丸コピー
      foreach (V345.Device.UserAuth.CUserInfo _source in sourceList)
      {

        // Each item is converted into a new V719 object. A Nothing entry in sourceList adds Nothing
        // to res.
        res.Add(ConvertItem(_source, null, oAppOption));

      }

      // The result holds exactly as many entries as sourceList, each a freshly created V719
      // object, because ConvertItem is always called with a null destination here.
      return res;

    }


    /// --------------------------------------------------------------------------------
    /// <summary>
    ///  CUserInfoCollectionに変換する
    /// </summary>
    /// <param name="sourceList">標準仕様データオブジェクト入力</param>
    /// <param name="destList">移送先となる機能拡張仕様オブジェクト情報</param>
    /// <param name="intStartIndex">移送先となる機能拡張仕様オブジェクト情報のIndex開始位置</param>
    /// <return>変換情報数</return>
    /// <remarks></remarks>
    /// --------------------------------------------------------------------------------
    public static int MoveCollection(V345.Device.UserAuth.CUserInfoCollection sourceList, ref V719.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
    {

      // Holds the destList indexes that may be overwritten, in ascending order. It starts null and
      // grows by one element for each eligible slot found.
      int[] aryIndex = null;
      // Counts how many eligible destination slots were found. It is also the upper bound on how
      // many source items can be written.
      int intItemCount = 0;
      // Counts source items actually written. It doubles as the index of the next free slot in
      // aryIndex and as the return value.
      int intArraySize = 0;

      //開始の index はデバイス情報取り込みされた件数以降。

        // Runs only when intStartIndex is not past the last index of destList. Otherwise nothing
        // is written and 0 is returned.
        if (intStartIndex <= destList.Count - 1)
        {

          //Indexの位置と数量を確定。Integer()のサイズ確定
          for (int index = intStartIndex; index <= destList.Count - 1; index++)
          {
            // Only V719 entries flagged Appended or Modified become targets. For example, flags
            // [Registered, Appended, Deleted, Modified] with intStartIndex 1 give aryIndex [1, 3]
            // and intItemCount 2.
            switch (destList[index].EditFlag)
            {

              case V719.Device.Common.CEnumDefine.EEditFlag.Appended:
              case V719.Device.Common.CEnumDefine.EEditFlag.Modified:

                // Array.Resize on a null array creates a new array of the requested size, so the
                // first hit yields a one-element array. Later hits grow it by one while keeping
                // earlier indexes.
                System.Array.Resize(ref aryIndex, intItemCount + 1);
                aryIndex[intItemCount] = index;
                intItemCount += 1;

                  break;
              default:

                break;
            }
          }


          // If no Appended or Modified slot was found, sourceList is never read and the method
          // returns 0.
          if (intItemCount > 0)
          {

            //更新
            foreach (V345.Device.UserAuth.CUserInfo _source in sourceList)
            {

              switch (_source.EditFlag)
              {

                // Source items flagged Add, UnChange or Update fill the collected slots in source
                // order. Other flags use no slot. Such items beyond intItemCount are not written.
                case V345.Device.Common.CEnumDefine.EEditFlag.Appended:
                case V345.Device.Common.CEnumDefine.EEditFlag.Registered:
                case V345.Device.Common.CEnumDefine.EEditFlag.Modified:

                  // This break leaves only the switch, not the foreach. Once all slots are used,
                  // the remaining source items are still visited but nothing more is written.
                  if (intArraySize >= intItemCount) break;
                  // Passing the existing V719 entry makes ConvertItem overwrite it in place. The
                  // return value is not needed because the object in destList itself is changed.
                  ConvertItem(_source, destList[aryIndex[intArraySize]], oAppOption);
                  intArraySize += 1;

                    break;
                default:

                  break;
              }
            }

          }

        }


      // Returns the number of destList entries overwritten, which never exceeds intItemCount. With
      // the example above and three eligible source items, the result is 2.
      return intArraySize;

    }

    /// --------------------------------------------------------------------------------
    /// <summary>
    ///  CUserInfo情報のConvert
    /// </summary>
    /// <param name="source">元変換情報</param>
    /// <param name="dest">先変換情報</param>
    /// <returns>CUserInfoオブジェクト</returns>
    /// <remarks></remarks>
    /// --------------------------------------------------------------------------------
    public static V719.Device.UserAuth.CUserInfo ConvertItem(V345.Device.UserAuth.CUserInfo source, V719.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
    {
      // A null source yields null, and dest is left untouched in that case.
      if (source == null) { return null; }

      // Reuses the given destination so that MoveCollection can overwrite an existing V719 entry in
      // place.
      if (dest == null)
      {
        dest = new V719.Device.UserAuth.CUserInfo();
      }


        // Because refNull1 is null, ConvertAuthUserSetting always builds a new CAuthUserSetting.
        // Whatever AuthUserSetting dest held before, including in MoveCollection, is replaced
        // rather than updated.
        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
        // This must run before the card and refer-licence assignments below. They write into
        // dest.AuthUserSetting, and doing them first would lose them when this line replaces the
        // object.
        dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

        //UserAuthData
        if (source.UserAuthData != null)
        {
            // The comparison is an exact, case-sensitive string match. For any other method,
            // dest.UserAuthData keeps whatever values it already had, or the defaults of a new
            // object.
            if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
            {
              // The card fields are copied only for card authentication. This relies on
              // dest.UserAuthData already existing, since it is not created here.
              dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
              dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
              dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
              dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
              dest.UserAuthData.CardType = source.UserAuthData.CardType;
              // CardAuthData lives on AuthUserSetting rather than UserAuthData, so it is copied
              // only in the card case even though ConvertAuthUserSetting handled the other setting
              // fields.
              dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
            }
        }

        //AuthCounter

        if (source.AuthCounter != null)
        {

          // A fresh counter object replaces any existing dest.AuthCounter, so counters from an
          // overwritten entry never mix with the source counters.
          dest.AuthCounter = new V719.Device.UserAuth.Parameter.CAuthCounter();
            dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
            dest.AuthCounter.UserType = source.AuthCounter.UserType;
            int i = 0;

            //TotalCounterList
            dest.AuthCounter.TotalCounterList = new V719.Device.UserAuth.Parameter.CTypeCounterCollection();
            // Each list is rebuilt from scratch. A source list with Count 0 leaves an empty V719
            // list, and every element becomes a new V719 counter because the ref argument is null.
            for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
              dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
            }

            //CopyCounterList
            dest.AuthCounter.CopyCounterList = new V719.Device.UserAuth.Parameter.CTypeCounterCollection();
            for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
              dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
            }

            //PrintCounterList
            dest.AuthCounter.PrintCounterList = new V719.Device.UserAuth.Parameter.CTypeCounterCollection();
            for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
              dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
            }

            //ScanFaxCounterList
            dest.AuthCounter.ScanFaxCounterList = new V719.Device.UserAuth.Parameter.CTypeCounterCollection();
            for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
              dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
            }

            //TotalSizeCounterList
            dest.AuthCounter.TotalSizeCounterList = new V719.Device.UserAuth.Parameter.CSizeCounterCollection();
            for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
            {
              DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
              dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
            }


            // The refer level is copied only when source.AuthCounter is non-null, because these
            // lines sit inside that block. Without a counter, the new AuthUserSetting keeps its
            // default refer level.
            dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            V719.Device.UserAuth.Parameter.CUserReferLicenceGroup cGroup = default(V719.Device.UserAuth.Parameter.CUserReferLicenceGroup);
            // Appends 20 groups numbered "1" to "20" as strings (i = 1 gives "1", i = 20 gives
            // "20"). Only ReferGroupNo is set on each, and they are added to the list on the
            // freshly created AuthUserSetting.
            for (i = 1; i <= 20; i++)
            {
              cGroup = new V719.Device.UserAuth.Parameter.CUserReferLicenceGroup();
              cGroup.ReferGroupNo = i.ToString();
              dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(cGroup);
            }

        }

        // The V345 edit flag is mapped to its V719 counterpart by the shared helper. This
        // overwrites the Appended or Modified flag that made the slot eligible in MoveCollection.
        dest.EditFlag = DataConvertV719.UnityToUnity.V345toV719.Common.CCommon.GetEditFlag(source.EditFlag);

        dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


      // When a dest was passed in, this is that same instance; otherwise it is the object created
      // above.
      return dest;

    }

    /// --------------------------------------------------------------------------------
    /// <summary>
    ///  CAuthUserSetting情報のConvert
    /// </summary>
    /// <param name="source">元変換情報</param>
    /// <param name="dest">先変換情報</param>
    /// <returns>CAuthUserSettingオブジェクト</returns>
    /// <remarks></remarks>
    /// --------------------------------------------------------------------------------
    public static V719.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(V345.Device.UserAuth.Parameter.CAuthUserSetting source, ref V719.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
    {
      // Both callers in this class pass a null reference, so a new object is created and also
      // handed back through the ref parameter.
      if (dest == null)
      {
        dest = new V719.Device.UserAuth.Parameter.CAuthUserSetting();
      }

        // Identity, password and track fields are copied unchanged. The source object must be
        // non-null, since it is dereferenced without a check.
        dest.AuthNo = source.AuthNo;
        dest.UserType = source.UserType;
        dest.Address = source.Address;
        dest.UserName = source.UserName;
        dest.OverWritePassword = source.OverWritePassword;
        dest.Password = source.Password;
        dest.TargetTrackType = source.TargetTrackType;
        dest.TrackID = source.TrackID;
        dest.TrackName = source.TrackName;

        // SynchronizedTrack is derived from the just-copied TrackName. For example, "Sales" gives
        // "On", while null or "" gives "Off".
        if (!string.IsNullOrEmpty(dest.TrackName))
        {
          dest.SynchronizedTrack = "On";
        }
        else
        {
          dest.SynchronizedTrack = "Off";
        }

          // These boolean limits are copied one-to-one. The code relies on dest.FunctionLimit
          // already existing on the new setting object, because it is never created here.
          dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
          dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
          dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
          dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
          dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
          dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
          dest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
          dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

          //一括変換。Colorから来るlistはカラーは有無To色numに変換する
          if (source.FunctionLimit.IsEnablePrint)
          {
            // A disabled function always becomes "Off". An enabled one becomes "All" when
            // BulkFunctionConvertTrueIsColor is true and "BlackOnly" when false. For example,
            // IsEnablePrint true with the option false gives EnablePrint2 "BlackOnly".
            if (oAppOption.BulkFunctionConvertTrueIsColor)
            {
              dest.FunctionLimit.EnablePrint2 = "All";
            }
            else
            {
              dest.FunctionLimit.EnablePrint2 = "BlackOnly";
            }
          }
          else
          {
            dest.FunctionLimit.EnablePrint2 = "Off";
          }

          //一括変換。Colorから来るlistはカラーは有無To色numに変換する
          if (source.FunctionLimit.IsEnablePrintSend)
          {
            // The same enabled/option rule as the print function above, applied to print send.
            if (oAppOption.BulkFunctionConvertTrueIsColor)
            {
              dest.FunctionLimit.EnablePrintSend2 = "All";
            }
            else
            {
              dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
            }
          }
          else
          {
            dest.FunctionLimit.EnablePrintSend2 = "Off";
          }

          //一括変換。Colorから来るlistはカラーは有無To色numに変換する
          if (source.FunctionLimit.IsEnableScan)
          {
            // The same rule applied to scan. Box, manual address input and scan-to-USB have no
            // three-state counterpart and keep only their boolean.
            if (oAppOption.BulkFunctionConvertTrueIsColor)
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

          //一括変換。Colorから来るlistはカラーは有無To色numに変換する
          if (source.FunctionLimit.IsEnableCopy)
          {
            // The same rule applied to copy.
            if (oAppOption.BulkFunctionConvertTrueIsColor)
            {
              dest.FunctionLimit.EnableCopy2 = "All";
            }
            else
            {
              dest.FunctionLimit.EnableCopy2 = "BlackOnly";
            }
          }
          else
          {
            dest.FunctionLimit.EnableCopy2 = "Off";
          }

          //一括変換。Colorから来るlistはカラーは有無To色numに変換する
          if (source.FunctionLimit.IsEnableFaxSend)
          {
            // The same rule applied to fax send. All five three-state values depend on the single
            // application option, so they cannot differ in colour handling.
            if (oAppOption.BulkFunctionConvertTrueIsColor)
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


        //TotalPrint
          dest.TotalPrint.Limit = source.TotalPrint.Limit;
          // Print limits and their on/off switches are copied verbatim, with no range check on
          // Limit.
          dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
        //BwPrint
          dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
          // The black-and-white limit is carried across as its own switch, print permission and
          // value.
          dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
          dest.BwPrint.Limit = source.BwPrint.Limit;
        //ColorPrint
          dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
          // The colour limit is copied the same way, independent of the black-and-white limit
          // above.
          dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
          dest.ColorPrint.Limit = source.ColorPrint.Limit;
        //ColorSend
          dest.ColorSend.IsSend = source.ColorSend.IsSend;
        // ボックス保存件数制限
          dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
          // Both pairs of box limit fields, IsLimitOn/Limit and LimitOn/LimitValue, are copied as
          // they stand.
          dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
          dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
          dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


      // The same object was already stored into the caller's variable through the ref parameter.
      return dest;
    }


    /// <summary>
    /// Copies the counter type and count. When dest is null, the new object is both returned and
    /// written back to the caller's variable.
    /// </summary>
    public static V719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V345.Device.UserAuth.Parameter.CTypeCounter source, ref V719.Device.UserAuth.Parameter.CTypeCounter dest)
    {

      if (dest == null)
      {
        dest = new V719.Device.UserAuth.Parameter.CTypeCounter();
      }
        // The source must be non-null; a null element in a source counter list is not checked
        // here.
        dest.CounterType = source.CounterType;
        dest.Count = source.Count;


      // Returns either the caller's existing counter or the one created above.
      return dest;
    }

    /// <summary>
    /// Same pattern as ConvertTypeCounter, for paper-size counters keyed by SizeCode.
    /// </summary>
    public static V719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V345.Device.UserAuth.Parameter.CSizeCounter source, ref V719.Device.UserAuth.Parameter.CSizeCounter dest)
    {

      if (dest == null)
      {
        dest = new V719.Device.UserAuth.Parameter.CSizeCounter();
      }
        // SizeCode and Count are copied unchanged.
        dest.SizeCode = source.SizeCode;
        dest.Count = source.Count;


      // Returns either the caller's existing counter or the one created above.
      return dest;
    }

#endregion

  }

}
