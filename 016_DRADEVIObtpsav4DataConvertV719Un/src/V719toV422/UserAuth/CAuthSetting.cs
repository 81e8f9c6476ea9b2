// Written from the V79toV422 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV422.UserAuth
{
    /// <summary>
    /// Converts authentication and account-tracking settings. Modes and options that V422 lacks are
    /// reduced to ones it has.
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// dest is ByRef and is created when Nothing. IsNeedTrack only matters when the source
        /// track type is "UserSelect". Every nested object of source read below must be non-null.
        /// </summary>
        public static DataObjectV422.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV719.Device.UserAuth.CAuthSetting source, ref DataObjectV422.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // The counter serves only the domain-list loop further down.
            int index = 0;
            // A caller may pass an existing object, which is then updated in place. Any property
            // that is not assigned below keeps the caller's value. Through ref, the caller also
            // receives a newly created object.
            if (dest == null)
            {
                // The assignments below write straight into nested objects of dest, such as
                // CommonMode, AuthMode.ServerSetting and PublicUserSetting.ColorPrint, without
                // creating any, so a new object must come with them already built.
                dest = new DataObjectV422.Device.UserAuth.CAuthSetting();
            }

                    // The common-mode limit action and the two no-auth flags need no mapping and
                    // are copied as they are.
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                    // A combined mode is reduced to a single V422 mode. "DeviceAndServer" takes
                    // the source's DefaultAuthType, and "DeviceAndExtServer" becomes "Device".
                    // Every other value is copied unchanged.
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        // DefaultAuthType is copied as it stands, so its value alone decides the
                        // V422 mode.
                        dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                    }
                    else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                    {
                        dest.AuthMode.AuthType = "Device";
                    }
                    else
                    {
                        // String == is ordinal and case-sensitive. For example, "deviceandserver"
                        // matches neither branch above and is copied unchanged.
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }

                    // These AuthMode flags do not depend on the AuthType mapping above, so their
                    // order relative to it does not matter.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                        // The server type and the domain, tree and context names are copied one
                        // for one, with no check against AuthType.
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        // The default domain is copied as a value. It is not matched against the
                        // domain list that is rebuilt next.
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The domain list is always replaced and then filled in source order. An
                        // empty source list leaves it empty.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();

                        // The index runs from 0 to Count - 1. With Count 3 it visits 0, 1 and 2.
                        // With Count 0 the test 0 <= -1 fails at once and the loop does not run.
                        for (index = 0; index <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; index++)
                        {
                            // Each entry passes through ConvertList, so the V422 list holds new
                            // objects rather than the source's entries.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[index]));
                        }
                            // All twelve booleans are copied first. Box, ScanToUsb, AuthDevice,
                            // MobilePrint, UsbRead, WebBrowser and the manual address input keep
                            // these source values, since no string check follows for them.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            // This flag has no Is prefix but is copied the same way as its
                            // neighbours.
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;

                            // For print, print-send, copy, scan and fax send, the V66 string
                            // settings replace the booleans copied just above. Only the exact
                            // value "Off" disables a function. Any other value enables it, Nothing
                            // included. These checks must stay after the plain copies, or the
                            // copies would overwrite them.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                                {
                                    // Example: EnablePrint2 "Off" gives false even when the
                                    // IsEnablePrint copied above was true.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                                }
                                else
                                {
                                    // Example: "All", "BlackOnly", a lower-case "off" and Nothing
                                    // all give true.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                                }

                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                                {
                                    // The print-send permission follows EnablePrintSend2 alone,
                                    // whatever IsEnablePrintSend held in the source.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                                }

                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                                {
                                    // The copy permission follows EnableCopy2 alone, with the same
                                    // "Off"-only test.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                                }

                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                                {
                                    // Scan follows EnableScan2. EnableScan2 also takes part, with
                                    // EnableFaxSend2, in the public user's colour-send decision
                                    // below.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                                }

                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                                {
                                    // Fax send follows EnableFaxSend2 alone.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                                }
                    // The value is copied first and then adjusted in place, so the test below
                    // reads what is, at this point, the source's track type.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;

                    // V422 cannot leave tracking to the user. With IsNeedTrack True, "UserSelect"
                    // becomes "OnWithUserAuthentication"; otherwise it becomes "None".
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        if (IsNeedTrack)
                        {
                            // Example: "UserSelect" with IsNeedTrack true gives
                            // "OnWithUserAuthentication".
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            // Example: "UserSelect" with IsNeedTrack false gives "None". Any other
                            // track type is left as copied.
                            dest.TrackMode.TrackType = "None";
                        }
                    }
                    // The public user's identity and tracking fields are copied without mapping.
                    // The auth-mode and track-mode changes made above are not applied to them.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    // The password and its overwrite flag are copied together, so the flag travels
                    // with the value it governs.
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                        // The counter limits are final, but the BwPrint.IsPrint,
                        // ColorPrint.IsPrint and ColorSend.IsSend values copied here are
                        // provisional. The blocks further down replace them.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                        // The public user's function limits repeat the server pattern: a plain
                        // copy first, then the string overrides for five of them.
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;

                        // Same string-to-boolean override as for the server function limits: only
                        // "Off" disables a function.
                            if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // Example: EnablePrint2 "Off" makes IsEnablePrint false for the
                                // public user.
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = true;
                            }

                            if (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "Off")
                            {
                                // As with print, only the exact value "Off" turns print send off.
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = true;
                            }

                            if (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "Off")
                            {
                                // As with print, only the exact value "Off" turns copy off.
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = true;
                            }

                            if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off")
                            {
                                // EnableScan2 is read again below for the colour-send decision.
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = true;
                            }

                            if (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                // EnableFaxSend2 is read again below together with EnableScan2.
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = true;
                            }

                            // The IsPrint values set in this block replace those copied from
                            // BwPrint and ColorPrint above.
                            if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All" || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All" || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All")
                            {

                                // Example: EnablePrint2 "Off", EnablePrintSend2 "Off" and
                                // EnableCopy2 "All" give true for both colour and black-and-white,
                                // even though IsEnablePrint was just set false.
                                dest.PublicUserSetting.ColorPrint.IsPrint = true;
                                dest.PublicUserSetting.BwPrint.IsPrint = true;

                            }
                            else if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly" || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly" || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly")
                            {

                                // This branch is reached only when none of the three settings is
                                // "All" and at least one is "BlackOnly". Both flags end up true,
                                // the same as in the branch above, so a mix of "All" and
                                // "BlackOnly" gives the same result either way.
                                dest.PublicUserSetting.ColorPrint.IsPrint = true;
                                dest.PublicUserSetting.BwPrint.IsPrint = true;

                            }
                            else
                            {
                                // Example: all three settings "Off", or all three Nothing, give
                                // ColorPrint.IsPrint true and BwPrint.IsPrint false.
                                dest.PublicUserSetting.ColorPrint.IsPrint = true;
                                dest.PublicUserSetting.BwPrint.IsPrint = false;

                            }

                            // Colour sending stays on unless both scan and fax send are exactly
                            // "Off". This replaces the IsSend value copied above.
                            if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off" && source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {

                                // Example: EnableScan2 "Off" with EnableFaxSend2 "Off" gives
                                // false.
                                dest.PublicUserSetting.ColorSend.IsSend = false;
                            }
                            else
                            {
                                // Example: EnableScan2 "Off" with EnableFaxSend2 Nothing gives
                                // true, because only the exact pair of "Off" values turns sending
                                // off.
                                dest.PublicUserSetting.ColorSend.IsSend = true;
                            }

            // The return value is the same reference the caller now holds through ref dest, so
            // either one can be used.
            return dest;
        }

        /// <summary>
        /// Builds a new V422 domain entry from one source entry.
        /// </summary>
        public static DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A fresh object is built for each call and SetDefault is not called. Any property
            // other than the three below keeps its constructor value. A null source throws on the
            // first read.
            DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
                // The Index is copied from the source entry. It is not renumbered from the entry's
                // position in the rebuilt list.
                dest.Index = source.Index;
                dest.Entry = source.Entry;
                dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }

    }
}
