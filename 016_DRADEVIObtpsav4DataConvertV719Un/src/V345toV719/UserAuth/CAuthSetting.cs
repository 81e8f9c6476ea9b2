// Written from the V345toV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V345toV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;

  /// <summary>
  /// [V345]の古いクラス定義から[V74]の新しいクラス定義にデータを変換する
  /// </summary>
  /// <remarks></remarks>
  public class CAuthSetting
  {

    /// <summary>
    /// 単一のオブジェクトを変換する
    /// </summary>
    /// <param name="source">元になる情報</param>
    /// <param name="dest">変換先のオブジェクト</param>
    /// <returns>変換先のオブジェクト</returns>
    /// <remarks>
    /// 内部変数へのアクセスは外部からアクセスすることを前提に作成すること
    /// </remarks>
    public static DataObjectV719.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV345.Device.UserAuth.CAuthSetting source, ref DataObjectV719.Device.UserAuth.CAuthSetting dest)
    {

      // When the caller passes null, a new V7.19 object is created and stored back through the ref
      // parameter, so the caller's variable and the return value refer to the same object. None of
      // the nested objects below is null-checked. Source and every nested member read from it, and
      // every nested member of dest written to, must already exist, or a NullReferenceException is
      // thrown.
      if (dest == null)
      {
        dest = new DataObjectV719.Device.UserAuth.CAuthSetting();
      }



          // Common-mode values are copied unchanged, with no mapping between the two versions.
          dest.CommonMode.LimitAction = source.CommonMode.LimitAction;

          dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;

          dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;



          // Authentication-mode values and the server settings that follow are copied one to one.
          dest.AuthMode.AuthType = source.AuthMode.AuthType;

          dest.AuthMode.IsListOn = source.AuthMode.IsListOn;

          dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;

          dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;

          dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;


            dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;

            dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;

            dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;

            dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;

            dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;

            dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;

            dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

            // The domain list is replaced by a new empty list rather than merged. Any entries on a
            // reused dest are dropped before the source entries are added.
            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();

            int loop2 = default(int);

            // Runs from 0 to Count - 1, so an empty source list leaves the new list empty. Each
            // entry is converted by ConvertList into a separate V7.19 object, and source order is
            // kept.
            for (loop2 = 0; loop2 <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; loop2++)
            {
              dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[loop2]));
            }

            //V53から新設

              dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;

              // The plain boolean limits are kept alongside the string levels derived from them
              // below, so both forms end up set on dest.
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;

              dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;

              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;

              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;

              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;

              //IsEnableCopy()
              if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true)
              {
                // Server-side limits get only two levels here: "All" when the matching boolean is
                // true and "Off" otherwise. Unlike the public-user limits further down,
                // "BlackOnly" is never chosen for them. For example, IsEnableCopy true gives
                // EnableCopy2 "All".
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
              }
              else
              {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
              }

              //IsEnableScan()
              if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true)
              {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
              }
              else
              {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
              }
              //EnablePrintSend2()
              if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true)
              {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
              }
              else
              {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
              }
              //EnableFaxSend2()
              if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true)
              {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
              }
              else
              {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
              }
              //EnablePrint2()
              if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true)
              {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
              }
              else
              {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
              }





          // .TrackMode
          dest.TrackMode.TrackType = source.TrackMode.TrackType;


          // .PublicUserSetting

            dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;

            // Public-user identity fields, including OverWritePassword and Password, are copied as
            // they are, without conversion.
            dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;

            dest.PublicUserSetting.Address = source.PublicUserSetting.Address;

            dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;

            dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;

            dest.PublicUserSetting.Password = source.PublicUserSetting.Password;

            dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;

            dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;

            dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;

            // The print limits are copied unchanged. ColorPrint.IsPrint and BwPrint.IsPrint are
            // read again below to pick the print, print-send and copy levels.
            dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;

            dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

            dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;

            dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;

            dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

            dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;

            dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;

            dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

            dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

              dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;

              dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;

              dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;

              dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;

              dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;

              dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;

              //V74から新設
              if (source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
              {
                // When printing is enabled, colour permission takes priority: ColorPrint.IsPrint
                // gives "All", otherwise BwPrint.IsPrint gives "BlackOnly". If neither is allowed,
                // no branch assigns, so EnablePrint2 keeps whatever value dest already held. For
                // example, IsEnablePrint true, ColorPrint.IsPrint false and BwPrint.IsPrint true
                // gives "BlackOnly".
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                  dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                  dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                }
              }
              else
              {
                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
              }
              // Print-send uses the same rule as print, driven by the print permissions rather
              // than by ColorSend. It has the same unassigned case when neither print permission
              // is set.
              if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
              {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                  dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                  dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
              }
              else
              {
                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
              }
              if (source.PublicUserSetting.FunctionLimit.IsEnableScan == true)
              {
                // Scan's level depends only on ColorSend.IsSend: true gives "All" and false gives
                // "BlackOnly". Scan is "Off" only when the scan limit itself is disabled.
                dest.PublicUserSetting.FunctionLimit.EnableScan2 = (source.PublicUserSetting.ColorSend.IsSend ? "All" : "BlackOnly");
              }
              else
              {
                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
              }
              // Copy follows the print rule: colour gives "All", then black-white gives
              // "BlackOnly". If neither print permission is set, EnableCopy2 is left unchanged.
              if (source.PublicUserSetting.FunctionLimit.IsEnableCopy == true)
              {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                  dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                  dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                }
              }
              else
              {
                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
              }
              if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true)
              {
                // Fax send follows the scan rule, using ColorSend.IsSend to choose between "All"
                // and "BlackOnly".
                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = (source.PublicUserSetting.ColorSend.IsSend ? "All" : "BlackOnly");
              }
              else
              {
                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off";
              }





      // Returns the same object that the ref parameter now holds.
      return (dest);

    }

    /// <summary>
    /// CActiveDirectoryDomainInfoListに値を設定する
    /// </summary>
    /// <param name="source">元になる情報</param>
    /// <returns>変換先のオブジェクト</returns>
    /// <remarks></remarks>
    public static DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {

      // Creates a new V7.19 entry on every call, so the converted list shares no entry objects
      // with the source. Source must not be null.
      DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _V53MasterData = new DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
        _V53MasterData.Index = source.Index;
        _V53MasterData.Entry = source.Entry;
        _V53MasterData.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

      return _V53MasterData;

    }

  }
}
