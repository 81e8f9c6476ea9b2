
/*
 * Maps a V79 authentication setting onto a V34 one, writing into a given destination or a new one.
 * ConvertItem copies the common mode, authentication mode, server setting, tracking mode and
 * public user blocks in that order. It translates only two combined authentication types, the
 * UserSelect tracking type, and the string function limits that drive the boolean flags.
 * ConvertList turns each Active Directory domain entry into a new V34 entry for the rebuilt domain
 * list. The IsNeedTrack argument decides how UserSelect tracking is resolved.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV34.UserAuth
{
    using V34 = DRADEVIO.bt.psa.v4.DataObjectV34;
    using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;

    /// <summary>
    /// Converts user authentication and tracking settings from V79 to V34. Options the older format
    /// lacks are folded onto the nearest supported values.
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// Fills dest, creating it when it is null and handing the new object back through the ref
        /// parameter, and returns that same object. Values are written into dest's existing nested
        /// objects, while the domain list is replaced by a new list. The source and every nested
        /// source object are read without null checks.
        /// </summary>
        public static V34.Device.UserAuth.CAuthSetting ConvertItem(V79.Device.UserAuth.CAuthSetting source, ref V34.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            var i = 0;
            if ((dest == null)) { dest = new V34.Device.UserAuth.CAuthSetting(); }
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                    // DeviceAndServer falls back to the source's DefaultAuthType, and
                    // DeviceAndExtServer becomes "Device". For example, AuthType
                    // "DeviceAndExtServer" becomes "Device", while any other value, "Device"
                    // itself included, passes through unchanged.
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                    }
                    else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                    {
                        dest.AuthMode.AuthType = "Device";
                    }
                    else
                    {
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                        // Server type, domain names and the password flag are copied as they are;
                        // only the domain list below is rebuilt.
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // A new list replaces any domains dest already held. ConvertList makes a
                        // new entry for each source entry and the loop keeps their order, so three
                        // source domains give exactly three entries.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new V34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                        }
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;

                            // with accurate print
                                // These lines overwrite the flags just copied for print, print
                                // send, copy, scan and fax send. Only "Off" disables a function,
                                // and any other value, "BlackOnly" included, enables it. Box,
                                // ScanToUsb and AddressManualInput keep their copied values.
                                // Unlike the public user block, no colour print flags are derived
                                // here.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off") { dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false; } else { dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true; }
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off") { dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false; } else { dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true; }
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off") { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false; } else { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true; }
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off") { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false; } else { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true; }
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off") { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false; } else { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true; }
                    // UserSelect is resolved from IsNeedTrack: true gives
                    // "OnWithUserAuthentication" and false gives "None". Every other tracking type
                    // is copied unchanged.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        if (IsNeedTrack)
                        {
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }

                    }
                    // The public user fields are copied one by one; some of the boolean flags
                    // copied below are then overwritten by the string checks that follow.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        // BwPrint.IsPrint, ColorPrint.IsPrint and ColorSend.IsSend are copied here
                        // but always recomputed further down from the string limits, so these
                        // copies never survive.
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
                        dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

                        // with accurate print
                            // As in the server block, only "Off" disables a function. For example,
                            // EnablePrint2 "BlackOnly" with EnableCopy2 "Off" gives IsEnablePrint
                            // True and IsEnableCopy False.
                            if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "Off") { dest.PublicUserSetting.FunctionLimit.IsEnablePrint = false; } else { dest.PublicUserSetting.FunctionLimit.IsEnablePrint = true; }
                            if (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "Off") { dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = false; } else { dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = true; }
                            if (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "Off") { dest.PublicUserSetting.FunctionLimit.IsEnableCopy = false; } else { dest.PublicUserSetting.FunctionLimit.IsEnableCopy = true; }
                            if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off") { dest.PublicUserSetting.FunctionLimit.IsEnableScan = false; } else { dest.PublicUserSetting.FunctionLimit.IsEnableScan = true; }
                            if (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off") { dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = false; } else { dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = true; }

                            // with accurate print
                            if ((source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All" || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All" || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All"))
                            {
                                dest.PublicUserSetting.ColorPrint.IsPrint = true;
                                dest.PublicUserSetting.BwPrint.IsPrint = true;
                            }
                            else if ((source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly" || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly" || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly"))
                            {
                                dest.PublicUserSetting.ColorPrint.IsPrint = false;
                                dest.PublicUserSetting.BwPrint.IsPrint = true;
                            }
                            else
                            {
                                // This branch also takes any values other than "All" and
                                // "BlackOnly", such as "Off" or an empty string.
                                dest.PublicUserSetting.ColorPrint.IsPrint = false;
                                dest.PublicUserSetting.BwPrint.IsPrint = false;
                            }

                            // Colour sending stays on unless scan and fax send are both exactly
                            // "Off"; Scan2 "Off" with FaxSend2 set to any other value still gives
                            // true.
                            if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off" && source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                dest.PublicUserSetting.ColorSend.IsSend = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.ColorSend.IsSend = true;
                            }

            // The returned object is the same one the caller's dest now refers to.
            return dest;
        }

        /// <summary>
        /// Builds a new V34 domain entry holding the source's Index, Entry and
        /// ActiveDirectoryDomain; any other properties of the new object keep their constructor
        /// values.
        /// </summary>
        public static V34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(V79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            return new V34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain };
        }
    }

}
