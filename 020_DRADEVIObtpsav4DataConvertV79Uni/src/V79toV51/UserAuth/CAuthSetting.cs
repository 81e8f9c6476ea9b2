
/*
 * Converts one V79 user authentication setting into the V51 shape by filling a V51 object field by
 * field. ConvertItem walks the sections in a fixed order (common mode, auth mode with its server
 * settings, track mode, then public user settings) and calls ConvertList once per Active Directory
 * domain entry to build a fresh domain list. Most values are copied as they are, but the auth
 * type, the track type and the public user's function and print/send permissions are remapped from
 * strings. The public user block depends on order: plain copies run first, then later steps
 * overwrite some of them from the settings ending in 2.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV51.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device;

    /// <summary>
    /// Has only static methods and no fields, so nothing is shared between calls and no setup is
    /// needed before calling them.
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// Fills dest in place and creates it only when it is Nothing. IsNeedTrack only matters
        /// when the source track type is "UserSelect".
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // Loop index for the domain list below; nothing else in the method uses it.
            int i = 0;
            // Because dest is passed by ref, a newly created object also reaches the caller's
            // variable, not just the return value. With an existing dest, any field not assigned
            // below keeps its earlier value. source and the nested objects read below are used
            // without null checks, so they must all be present.
            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CAuthSetting(); }

                //CommonMode
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    // The no-auth print and pull-scan switches are copied unchanged, whatever
                    // LimitAction holds.
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                //AuthMode
                    // Only "DeviceAndExtServer" is changed, to "Device". "DeviceAndServer" and
                    // every other value are copied unchanged.
                    if ((source.AuthMode.AuthType == "DeviceAndServer"))
                    {
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    else if ((source.AuthMode.AuthType == "DeviceAndExtServer"))
                    {
                        // The match is exact and case-sensitive, so a value such as
                        // "deviceandextserver" is not remapped and reaches the else branch, which
                        // copies it as is.
                        dest.AuthMode.AuthType = "Device";
                    } //No reaction
                    else //No reaction
                    {
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }

                    // The remaining auth fields are copied whatever the auth type is. A source
                    // changed from "DeviceAndExtServer" to "Device" therefore still carries its
                    // server settings and domain list.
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

                        // Copied separately from the list built next. Nothing checks that this
                        // domain appears among the list entries.
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The domain list is always replaced by a new one filled in source order.
                        // An empty source gives an empty list, and a reused dest keeps no old
                        // entries.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // The loop runs from 0 to Count - 1. For example, Count 3 adds the entries
                        // at 0, 1 and 2 in that order, and Count 0 fails the test 0 <= -1 at once
                        // and adds nothing.
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            // ConvertList returns a new V51 object for each entry, so the new list
                            // holds no entry objects taken from the source.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                        }

                            // Server-side function limits are copied directly. None of the
                            // "Off"/"All"/"BlackOnly" string mapping used for the public user
                            // below is applied here.
                            dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableScan = source.AuthMode.ServerSetting.FunctionLimit.EnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend;

                            dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;

                //TrackMode
                    // "UserSelect" is resolved from IsNeedTrack: true gives
                    // "OnWithUserAuthentication" and false gives "None". Any other track type is
                    // copied unchanged.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // Testing dest right after the copy gives the same result as testing source.
                    // The match is exact and case-sensitive, so any other spelling passes through
                    // unchanged.
                    if ((dest.TrackMode.TrackType == "UserSelect"))
                    {
                        // This is the only place IsNeedTrack is read. For every other track type
                        // the argument has no effect on the result.
                        if ((IsNeedTrack))
                        {
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }
                    }

                //Public User
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // The public user's identity and tracking fields are copied unchanged.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    // Password is copied whatever OverWritePassword holds. The flag travels
                    // alongside the password and is not acted on here.
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // TargetTrackType is copied as is. It does not get the "UserSelect" resolution
                    // applied to TrackMode.TrackType above.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                    //Total Print
                        // Limits and limit switches are copied unchanged. Of these print settings,
                        // only IsPrint is recomputed below.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                    //BW Print
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        // Every branch of the permission block below overwrites this IsPrint
                        // value. Only IsLimitOn and Limit from this section reach the result.
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                    //Color Print
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        // Like the black-and-white IsPrint, this value is always replaced further
                        // down. The color limit and limit switch are kept.
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                    //Color Send
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                    //FunctionLimit
                        // The print, print-send, copy, scan and fax flags set here are overwritten
                        // below from the settings ending in 2, so changes here have no effect. The
                        // remaining flags keep the copied values.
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

                    // This block must run after the plain copies above. It overrides five function
                    // flags and the print and send permissions copied earlier.
                        // Anything other than exactly "Off" enables the function. This includes
                        // Nothing, which VB compares as an empty string.
                        if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "Off")
                        {
                            // Both "BlackOnly" and "All" take the else branch, so either enables
                            // print. The color level is handled separately below.
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = true;
                        }

                        if (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = true;
                        }

                        if (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = true;
                        }

                        // Scan and fax use the same exact "Off" test. Their settings ending in 2
                        // are read again below to decide color send.
                        if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = true;
                        }

                        if (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = true;
                        }

                        // "All" on any of print, print-send or copy allows both color and
                        // black-and-white printing, and it wins over "BlackOnly" elsewhere. For
                        // example, Print2 "BlackOnly" with Copy2 "All" turns color on. Scan and
                        // fax do not affect print permission.
                        if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All" || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All" || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All")
                        {
                            // Example: Print2 "Off", PrintSend2 "Off", Copy2 "All" sets both
                            // permissions to true, even though IsEnablePrint was set to false
                            // above.
                            dest.PublicUserSetting.ColorPrint.IsPrint = true;
                            dest.PublicUserSetting.BwPrint.IsPrint = true;
                        }
                        else if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly" || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly" || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {
                            // Reached only when none of the three settings is "All" and at least
                            // one is "BlackOnly". For example, Print2 "BlackOnly" with the other
                            // two "Off" gives black-and-white only.
                            dest.PublicUserSetting.ColorPrint.IsPrint = false;
                            dest.PublicUserSetting.BwPrint.IsPrint = true;
                        }
                        else
                        {
                            // Reached when each of the three is neither "All" nor "BlackOnly". A
                            // null value matches neither, so three nulls give no print permission
                            // here, while the "Off" tests above still set print, print-send and
                            // copy to true.
                            dest.PublicUserSetting.ColorPrint.IsPrint = false;
                            dest.PublicUserSetting.BwPrint.IsPrint = false;
                        }

                        // Color send is off only when both scan and fax are "Off". Any other
                        // combination turns it on, replacing the IsSend value copied earlier.
                        if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off" && source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            // Example: Scan2 "Off" with FaxSend2 "BlackOnly" takes the else branch
                            // and turns color send on.
                            dest.PublicUserSetting.ColorSend.IsSend = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.ColorSend.IsSend = true;
                        }

            // Returns the same instance that dest now refers to, so the caller's ref variable and
            // the return value are always one object.
            return dest;
        }

        /// <summary>
        /// Returns a new V51 entry for one domain. Index is copied, not renumbered.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A new object is created on every call, so entries in the V51 list never share an
            // instance with each other or with the source.
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();

            dest.Index = source.Index;
            // Entry and the domain name are copied unchanged, with no trimming or validation.
            dest.Entry = source.Entry;
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return dest;
        }
    } // CAuthSetting

}
