/*
 * Copies V50 user authentication settings into a V711 settings object field by field, through the
 * common mode, auth mode, server setting, tracking mode and public-user sections. ConvertItem
 * creates the destination only when the caller passes null. It writes into the nested objects of
 * dest without creating them, so those objects must already exist. The server's Active Directory
 * domain list is rebuilt entry by entry through ConvertList. The server setting copies its colour
 * strings directly, while the public user's per-function colour strings are derived from its
 * on/off flags and its colour print and send flags.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V50toV711.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;

  /// <summary>
  /// Converts V50 authentication settings, server settings and the public-user profile to V711.
  /// </summary>
  public class CAuthSetting
  {
    //------------------------------------------------------------------------------
    /// <summary>
    /// AuthSetting 50͂72ɕϊ
    /// </summary>
    /// <param name="source">ϊ£50</param>
    /// <param name="dest">ϊ72</param>
    /// <returns>ϊ72</returns>
    //------------------------------------------------------------------------------
    public static DataObjectV711.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV50.Device.UserAuth.CAuthSetting source, ref DataObjectV711.Device.UserAuth.CAuthSetting dest)
    {
      int i = 0;

      // Because dest is passed by ref, a destination created here also reaches the caller's
      // variable, and the same object is returned.
      if (dest == null) { dest = new DataObjectV711.Device.UserAuth.CAuthSetting(); }


          // Each assignment reads a nested V50 object and writes the matching nested V711 object,
          // so a null section on either side fails at the first line that touches it.
          dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
          dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
          dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

          // AuthType is copied as is; the server and public-user sections below are converted
          // whatever its value.
          dest.AuthMode.AuthType = source.AuthMode.AuthType;
          dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
          dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
          dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
          dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

            // Server setting values are copied as they are; no value is checked or translated
            // here.
            dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // A new list is assigned rather than added to, so any domain entries dest already held
            // are dropped and only the converted source entries remain; an empty source list
            // leaves it empty.
            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();

            //>>> 20120110 ID#74
            for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
            {
              // Entries are appended in source order, so V711 positions match V50 positions.
              dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
            }
            //<<< 20120110 ID#74
            //>>> 20130510 ID#1344 CSV
            //Private Print,SendɑΉ
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
              dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
              //>>> 20130703 ID#1439 UserCSV[Unity^A5]
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
              //<<< 20130703 ID#1439 UserCSV[Unity^A5]

              //>>> 20130924 ID#265404
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
              //<<< 20130924 ID#265404

              //>>> 20140221 ID#1653 UnityConverge3Ή
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
              //<<< 20140221 ID#1653 UnityConverge3Ή

              dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2;
              // Together with EnableCopy2 just above, the server's colour strings are copied
              // verbatim here, unlike the public-user strings further down, which are recomputed
              // from flags.
              dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = source.AuthMode.ServerSetting.FunctionLimit.EnableScan2;
              dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2;
              dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2;
              dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2;
              dest.AuthMode.ServerSetting.FunctionLimit.EnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.EnableFileUpload;
              dest.AuthMode.ServerSetting.FunctionLimit.EnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.EnableFileDownload;
            //<<< 20130510 ID#1344 CSV


        dest.TrackMode.TrackType = source.TrackMode.TrackType;

        //>>> 20130222 ID#1617 PublicUserŐǉ
          dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
          dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
          dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
          dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
          // OverWritePassword and Password are carried over unchanged, together with the identity
          // and tracking fields around them.
          dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
          dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
          dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
          dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
          dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
          dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

          //>>> 20141210 265226
            dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            // Limit and IsLimitOn are copied independently; nothing here ties one to the other.
            dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
          //<<< 20141210 265226

            dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
            // The black-and-white and colour IsPrint flags copied here are also the inputs that
            // decide the print, send and copy strings computed below.
            dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
            dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
            dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
            dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
            dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

          // >>>>> ver.1.2.2
          dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
          //<<<<< ver.1.2.2

          //add ver.abc 264439
            // The plain on/off flags are copied first. The *2 strings below are computed from
            // these flags together with the colour flags.
            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
            dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
            dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
            //add s abc 264439
            dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
            //add e abc 264439
            //>>> 20130703 ID#1439 UserCSV[Unity^A5]
            dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
            dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
            //<<< 20130703 ID#1439 UserCSV[Unity^A5]

            //>>> 20130924 ID#265404
            dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
            //<<< 20130924 ID#265404
            //>>> 20140221 ID#1653 UnityConverge3Ή
            dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
            dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
            //<<< 20140221 ID#1653 UnityConverge3Ή

            dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
            // The source's own public-user *2 strings are never read; the blocks below produce
            // them only from flags.
            dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;

            // Print string: a disabled function gives "Off", enabled with colour printing gives
            // "All", and enabled with only black-and-white printing gives "BlackOnly". If printing
            // is enabled but neither IsPrint flag is set, no branch assigns, so EnablePrint2 keeps
            // the value dest already had.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
            {
              if (source.PublicUserSetting.ColorPrint.IsPrint)
              {
                // Colour printing takes precedence over black-and-white: with both IsPrint flags
                // true, the result is "All".
                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
              }
              else if (source.PublicUserSetting.BwPrint.IsPrint)
              {
                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
              }
            }
            else
            {
              // A disabled function gives "Off" whatever the colour flags hold.
              dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
            }

            // The send string follows the same rule as the print string, keyed on
            // IsEnablePrintSend but still using the print colour flags, not ColorSend.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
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

            // The scan string uses ColorSend.IsSend instead of the print flags and has no
            // unassigned case: enabled gives "All" or "BlackOnly", and disabled gives "Off".
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
              if (source.PublicUserSetting.ColorSend.IsSend)
              {
                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "All";
              }
              else
              {
                // Example: IsEnableScan true and ColorSend.IsSend false give "BlackOnly", whatever
                // BwPrint holds.
                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "BlackOnly";
              }
            }
            else
            {
              dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
            }

            // The copy string follows the print rule: IsEnableCopy true, ColorPrint.IsPrint false
            // and BwPrint.IsPrint true give "BlackOnly"; with both IsPrint flags false, the string
            // is left unassigned.
            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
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

            // The fax string mirrors the scan string, keyed on IsEnableFaxSend and
            // ColorSend.IsSend.
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
            {
              if (source.PublicUserSetting.ColorSend.IsSend)
              {
                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "All";
              }
              else
              {
                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "BlackOnly";
              }
            }
            else
            {
              dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off";
            }

        //<<< 20130222 ID#1617 PublicUserŐǉ

      return dest;
    }
    //---------------------------------------------------------------------------
    /// <summary>
    /// ActiveDirectoryDomainInfoList[0]̕ϊ
    /// </summary>
    /// <param name="source">ϊ£` List[0]</param>
    /// <returns>72` List[0]</returns>
    //---------------------------------------------------------------------------
    public static CActiveDirectoryDomainInfo ConvertList(DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {
      // Builds a new V711 entry from the three V50 fields, so the result does not share the source
      // entry object.
      return new CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain };
    }

  }
}
