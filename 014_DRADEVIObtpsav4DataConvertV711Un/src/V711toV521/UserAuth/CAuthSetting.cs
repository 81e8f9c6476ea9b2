/*
 * Converts one V711 user-authentication setting into the V521 form by copying property after
 * property into the caller's V521 object, or into a new one when none is given. ConvertItem goes
 * through common mode, auth mode and its server settings, track mode and the public user settings
 * in that order, and calls ConvertList once for each Active Directory domain entry. The server
 * function limit is written in two passes, the boolean copies first and then the flags taken from
 * the string settings, so the later pass decides those five flags. No state is kept between calls,
 * so the result depends only on the two arguments.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV521.UserAuth
{
    /// <summary>
    /// Holds only static methods, so callers need no instance and nothing carries over from one
    /// conversion to the next.
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// dest is ByRef. When it is Nothing, a new setting is created and passed back to the
        /// caller; otherwise the caller's object is overwritten in place and returned. source and
        /// every nested part it reads must be non-Nothing.
        /// </summary>
        public static DataObjectV521.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV711.Device.UserAuth.CAuthSetting source, ref DataObjectV521.Device.UserAuth.CAuthSetting dest)
        {
            //V2Client -> CEnum2DataString.vb 2.00Pに合わせる
            int i = 0;
            if (dest == null)
            {
                dest = new DataObjectV521.Device.UserAuth.CAuthSetting();
            }
            // No nested object (CommonMode, AuthMode, ServerSetting, FunctionLimit,
            // PublicUserSetting and the rest) is created here, so dest must already hold all of
            // them.
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    // Whether printing or pull scan may run without authentication is carried over
                    // unchanged.
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                    // Only "DeviceAndExtServer" is changed, to "Device". Every other type,
                    // "DeviceAndServer" included, is copied unchanged.
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                    {
                        // For example, a source type of "DeviceAndExtServer" is stored as
                        // "Device", yet the server settings below are still copied in full,
                        // because nothing further down looks at AuthType.
                        dest.AuthMode.AuthType = "Device";
                    }
                    else
                    {
                        // The string comparisons are exact and case-sensitive, so a value such as
                        // "deviceandextserver" in a different case reaches this branch and is
                        // copied unchanged.
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    // The list, assigned-user, public-user and box-admin flags have no V521
                    // special cases and are copied directly.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                        // Server settings are copied whatever the auth type is, so
                        // dest.AuthMode.ServerSetting has to exist even when the resulting type is
                        // "Device".
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        // The default domain is copied as a plain value. It is not checked against
                        // the domain list rebuilt next.
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The list is rebuilt, so entries dest held before are dropped. Each
                        // source entry becomes a new object, in the same order.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // The loop runs from 0 to Count - 1, so a count of 3 visits indexes 0, 1
                        // and 2, and an empty source list leaves dest with an empty new list.
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            // Each source entry goes through ConvertList, so dest gets its own
                            // copy. Index and Entry are taken from the source and are not
                            // renumbered here.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(  ConvertList(  source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]  ) );
                        }
                            // The Print, Scan, PrintSend, Copy and FaxSend flags copied here are
                            // overwritten below from the string settings. This block must stay
                            // before that one, or the boolean source values would win.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            // From the box flag down to the web browser flag, nothing below writes
                            // these fields again, so these copies are their final values.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                            // The With now targets the source, so dest is named in full. Only the
                            // exact value "Off" disables a function; any other value, Nothing
                            // included, enables it.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                                {
                                    // For example, EnablePrint2 = "Off" gives false even when the
                                    // boolean IsEnablePrint copied above was true.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                                }
                                else
                                {
                                    // "On", "BlackOnly", an empty string and Nothing all land here
                                    // and enable printing.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                                }
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                                }
                                // A lower-case "off" does not match, so it enables copying.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                                }
                                // This replaces the IsEnableScan value copied from the source
                                // boolean above. Only EnableScan2 decides the result.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                                }
                                // Fax send follows the same rule as the other four, and it is the
                                // last field the second pass overwrites.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                                }
                    // Track mode has one field, and it is copied as is.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // The public user's identity fields are copied without any mapping, so V711
                    // values that V521 does not know pass through unchanged.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    // OverWritePassword and Password are copied together, so the flag and the
                    // stored password value stay paired in dest.
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // TargetTrackType, TrackID and TrackName are copied as separate values.
                    // Nothing here checks them against TrackMode.TrackType.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                    // This parameter is added
                        // Limits are copied as is, with no range check or scaling.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                        // Black-and-white and colour printing each carry their own on flag, print
                        // permission and limit. All three fields are copied for each.
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                        // Colour send has only the send permission to copy.
                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                        // Unlike the server function limit, the public user's limit copies the
                        // Enable values directly as they are, and no "Off" rule applies here.
                        dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                        dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                        dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                        dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
                        // The remaining public-user flags match the server limit's boolean set
                        // field for field and are copied directly.
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
            // The value returned and the caller's ref variable point to the same instance, whether
            // it was passed in or created above.
            return dest;
        }

        /// <summary>
        /// Copies one domain entry into a new object, so the V521 list never shares entries with
        /// the V711 one.
        /// </summary>
        public static DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A new object is made on every call, so two calls never return the same instance.
            DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _ret = new DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
                // Only the index, the entry value and the domain name are carried over, and the
                // index keeps its V711 value.
                _ret.Index = source.Index;
                _ret.Entry = source.Entry;
                _ret.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return _ret;
        }

    }
}
