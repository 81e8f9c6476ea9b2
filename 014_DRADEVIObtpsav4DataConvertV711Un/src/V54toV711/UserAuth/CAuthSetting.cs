

/*
 * Converts a V54 user-authentication settings object into the V711 form, section by section:
 * common mode, authentication mode with its server settings, tracking mode and the public user.
 * ConvertItem writes into a caller-supplied destination or a new one, and calls ConvertList to
 * copy each Active Directory domain entry into a fresh object. Most fields are copied unchanged. A
 * few values are remapped: the "DeviceAndServer" auth type, the string-based server function
 * limits, and the "UserSelect" track type, which IsNeedTrack decides. Every write goes into nested
 * sections that dest already holds, so those sections must exist before the call.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V54toV711.UserAuth
{
    using V54DeviceUserAuth = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth;
    using V54DeviceUserAuthParameter = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter;
    using V711DeviceUserAuth = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
    using V711DeviceUserAuthParameter = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;

  /// <summary>
  /// Converts V54 user-authentication settings to V711, remapping option values that V711 represents
  /// differently.
  /// </summary>
  public class CAuthSetting
  {

    /// -----------------------------------------------------------------------
    /// <summary>
    ///   Convert AuthSetting object.
    /// </summary>
    /// <param name="source">
    ///   Source object.
    /// </param>
    /// <param name="dest">
    ///   Convert data.
    /// </param>
    /// <returns>
    ///   Convert data.
    /// </returns>
    /// -----------------------------------------------------------------------
    public static V711DeviceUserAuth.CAuthSetting ConvertItem(V54DeviceUserAuth.CAuthSetting source, ref V711DeviceUserAuth.CAuthSetting dest, bool IsNeedTrack)
    {

      // Declared at method scope and used only as the index of the domain-list loop.
      int loopCount = 0;

      // dest is passed by ref, so when the caller's variable is null, the new object is stored
      // back into that variable as well as returned. The source is read without a null check, so
      // it must not be null.
      if (dest == null)
      {
        // The code below writes into nested sections of this object, such as CommonMode and
        // AuthMode.ServerSetting, without creating them.
        dest = new V711DeviceUserAuth.CAuthSetting();
      }

        // Common Mode
          dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
          // The common-mode values are copied unchanged, with no remapping.
          dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
          dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

        //AuthMode Item
          // "DeviceAndServer" is replaced by the source's DefaultAuthType. Every other value is
          // copied as is.
          if (source.AuthMode.AuthType == "DeviceAndServer")
          {
            // Whatever DefaultAuthType holds, null included, becomes the destination AuthType.
            // This method never writes dest.AuthMode.DefaultAuthType.
            dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
          }
          else
          {
            dest.AuthMode.AuthType = source.AuthMode.AuthType;
          }
          // The remaining AuthMode fields are copied the same way whichever branch set AuthType.
          dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
          dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
          dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
          dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

          //ServerSetting Item
            dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            // The server fields are copied unchanged, including both the domain and the default
            // domain.
            dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // The domain list is always rebuilt, keeping source order. The source list must not be
            // Nothing.
            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new V711DeviceUserAuthParameter.CActiveDirectoryDomainInfoList();

            // The loop runs from 0 to Count - 1, so three entries use indices 0, 1 and 2. An empty
            // source list runs no iterations and leaves the new destination list empty.
            for (loopCount = 0; loopCount <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; loopCount++)
            {
              // Each entry goes through ConvertList and gets its own new object, so the
              // destination list shares no entry objects with the source list.
              dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[loopCount]));
            }

            //FunctionLimit
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
              // Five of these copies, print, scan, print send, copy and fax send, are replaced by
              // the string checks below. The other seven keep the values copied here.
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
              dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
              dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
              // These string options override the Boolean values copied just above, so they must
              // stay after those copies. Only the exact string "Off" disables a function; any
              // other value, including Nothing, enables it. For example, IsEnablePrint = True with
              // EnablePrint2 = "Off" gives False.
                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                {
                  // The string comparison is exact and case-sensitive, so "off" or "OFF" still
                  // gives True.
                  dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                }
                else
                {
                  dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                }
                // EnablePrintSend2 controls IsEnablePrintSend.
                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                {
                  dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                }
                else
                {
                  dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                }
                // EnableCopy2 controls IsEnableCopy.
                if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                {
                  dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                }
                else
                {
                  dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                }
                // EnableScan2 controls IsEnableScan. For example, EnableScan2 = "On" with
                // IsEnableScan = False gives True.
                if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                {
                  dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                }
                else
                {
                  dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                }
                // EnableFaxSend2 controls IsEnableFaxSend. A null EnableFaxSend2 is not "Off", so
                // the result is True.
                if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                {
                  dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                }
                else
                {
                  dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                }


        //TrackMode Item
          dest.TrackMode.TrackType = source.TrackMode.TrackType;
          // "UserSelect" becomes "OnWithUserAuthentication" when IsNeedTrack is True, and "None"
          // otherwise. Other track types pass through unchanged.
          if (dest.TrackMode.TrackType == "UserSelect")
          {
            // The check reads the value already copied into dest, and IsNeedTrack is used nowhere
            // else in this method.
            if (IsNeedTrack == true)
            {
              // For example, a source track type of "UserSelect" with IsNeedTrack True ends as
              // "OnWithUserAuthentication".
              dest.TrackMode.TrackType = "OnWithUserAuthentication";
            }
            else
            {
              // With IsNeedTrack False the same source track type ends as "None".
              dest.TrackMode.TrackType = "None";
            }
          }

        // PublicUserSetting Item
          dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
          // The public-user identity fields are copied unchanged.
          dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
          dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
          dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
          dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
          // The public user's password is copied verbatim.
          dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
          // The public user's TargetTrackType is copied as it stands. The "UserSelect" mapping
          // above applies only to TrackMode.TrackType.
          dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
          dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
          dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
          dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

          //TotalPrint Item
            dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            // The limit value and its on flag are copied independently, so a limit value is kept
            // even when IsLimitOn is False.
            dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

          //BwPrint Item
            dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
            // The black-and-white and colour print sections below are copied in the same way, flag
            // by flag.
            dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
            dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

          //ColorPrint Item
            dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
            dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
            dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

          //ColorSend Item
          dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

          //FunctionLimit
            dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
            // Unlike the server-setting function limit, the public user's function limits have no
            // "Off" string check. Each value passes through exactly as the source holds it.
            dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
            dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
            dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
            dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
            dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
            dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
            dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
            dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
            dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
            dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
            // This is the last field written. Any other destination fields keep the values they
            // had before the call.
            dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
      // Returns the same instance left in dest.
      return dest;

    }

    /// <summary>
    /// Copies one domain entry, including its Index, so entries keep their numbering.
    /// </summary>
    public static V711DeviceUserAuthParameter.CActiveDirectoryDomainInfo ConvertList(V54DeviceUserAuthParameter.CActiveDirectoryDomainInfo source)
    {

      // A new object is created on every call, and source must not be null because its members are
      // read directly.
      V711DeviceUserAuthParameter.CActiveDirectoryDomainInfo returnValue = new V711DeviceUserAuthParameter.CActiveDirectoryDomainInfo();
        // Index is copied rather than renumbered, so the destination list keeps the source
        // numbering even when it has gaps.
        returnValue.Index = source.Index;
        returnValue.Entry = source.Entry;
        returnValue.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
      // The returned object is always the new one and never the source entry itself.
      return returnValue;
    }

  }
}
