// Written from the V67toV711 copy of this class in DataConvertV711 (014), read as V7.7.

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V67toV77.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V67toV77.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter;

    /// <summary>
    /// Maps one V67 user authentication setting onto the V77 object tree, field by field. Most
    /// values pass through unchanged. A few are rewritten: the auth type, the server function
    /// limits that have string overrides, and the track type.
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// Builds the V72 authentication setting from the V67 one, reusing dest when it is given.
        /// IsNeedTrack only matters when the source track type is "UserSelect". source and every
        /// nested part it reads must be non-null.
        /// </summary>
        public static DataObjectV77.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV67.Device.UserAuth.CAuthSetting source, ref DataObjectV77.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // Loop counter for the domain list copy below; it has no other use.
            int i = 0;
            // When the caller passes an existing dest, its object and nested parts are reused, and
            // only the fields assigned below are overwritten. Any field not assigned here keeps
            // the value it already had on dest.
            if (dest == null)
            {
                // The new object goes back through the ref parameter, so the caller's variable
                // holds it as well as the return value.
                dest = new DataObjectV77.Device.UserAuth.CAuthSetting();
            }
                    // From here on, dest.CommonMode, dest.AuthMode and the other nested parts are
                    // used as they stand on dest. The method never creates them.
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                    // A "DeviceAndServer" auth type is replaced by the source's DefaultAuthType.
                    // Every other value is copied unchanged.
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        // DefaultAuthType is taken without any further check. For example, if
                        // AuthType is "DeviceAndServer" and DefaultAuthType is "X", dest gets "X".
                        // The test is an exact, case-sensitive string match.
                        dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                    }
                    else
                    {
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }


                    // The remaining AuthMode fields need no mapping and are copied one to one.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                        // The ServerSetting object on dest is kept and only its fields are
                        // overwritten. The domain list below is the exception: it is replaced with
                        // a new list.
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The domain list is always rebuilt, so a reused dest does not keep stale
                        // domains. Entries stay in source order.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // The bound is Count - 1 with <=, so an empty source list gives -1 and the
                        // loop does not run. With three entries, i takes 0, 1 and 2.
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i += 1)
                        {
                            // Each entry goes through ConvertList, which builds a new object, so
                            // the dest list holds none of the source's entry objects.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                        }
                            // Fourteen flags are copied here. Five of them (print, scan, print
                            // send, copy and fax send) are replaced by the string checks further
                            // down. The other nine keep the values copied here.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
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
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;
                        // The string fields ending in 2 override the Boolean flags copied just
                        // above for print, print send, copy, scan and fax send. This block must
                        // stay after the plain copy, or the Booleans would win. Only the exact
                        // value "Off" disables a function; any other value, including Nothing or
                        // an empty string, enables it.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // For example, if EnablePrint2 is "Off" and IsEnablePrint was
                                // copied as True, the result is False. A value of "off" in lower
                                // case does not match, so it gives True.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }
                            // The print send flag follows the same rule, driven by
                            // EnablePrintSend2.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }
                            // The copy flag follows the same rule, driven by EnableCopy2.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }

                            // The scan flag follows the same rule, driven by EnableScan2.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }
                            // The fax send flag follows the same rule, driven by EnableFaxSend2,
                            // and it is the last of the five overrides.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }
                    // The value is copied first and then tested on dest, so the check below sees
                    // exactly the source value.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // "UserSelect" is not copied as is but resolved by IsNeedTrack. If IsNeedTrack
                    // is True, the result is "OnWithUserAuthentication"; if False, it is "None".
                    // All other track types pass through unchanged.
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        if (IsNeedTrack)
                        {
                            // For example, a source TrackType of "UserSelect" with IsNeedTrack
                            // True ends as "OnWithUserAuthentication". With IsNeedTrack False it
                            // ends as "None".
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }
                    }

                    // The public user fields are copied without any mapping.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    // The password is copied as stored, with no transformation.
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // TargetTrackType is copied as it stands. Unlike TrackMode.TrackType, a
                    // "UserSelect" value here is not resolved through IsNeedTrack.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                        // The counter settings are copied as limit and switch pairs, so each limit
                        // keeps the on/off state it had in the source.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    // Only IsSend is copied from ColorSend.
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                        // The public user function limits are copied directly. Unlike the server
                        // FunctionLimit above, no "Off" string check is applied, so EnablePrint
                        // and the other Enable values carry over as they are.
                        dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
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
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;
            // The object returned is the same one now held in dest, whether dest was passed in or
            // created above.
            return dest;

        }

        /// <summary>
        /// Copies one Active Directory domain entry into a new V72 object. Index and Entry are kept
        /// as they are.
        /// </summary>
        public static DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Each call makes a new target object, which is why the domain list on dest shares no
            // entries with the source.
            DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo retItem = new DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
                // Index and Entry are not renumbered, so an entry's position in the new list and
                // its Index value stay the same as in the source only because the loop above keeps
                // source order.
                retItem.Index = source.Index;
                retItem.Entry = source.Entry;
                retItem.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return retItem;
        }


    }

}
