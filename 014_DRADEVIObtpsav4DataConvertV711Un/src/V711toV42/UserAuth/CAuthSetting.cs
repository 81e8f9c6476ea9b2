/*
 * Copies one V711 authentication setting into a V42 object field by field, either reusing a
 * passed-in dest or creating one. Most values pass through unchanged. A few are translated on the
 * way: the auth type, the track type when it is "UserSelect", and the print, print-send, copy,
 * scan and fax-send permissions, which V711 also holds as strings and which become the V42 Boolean
 * flags. Each translation runs after the plain copy of the same fields, so the derived values are
 * the ones kept. ConvertList is called once per Active Directory domain entry to build the V42
 * domain list.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV42.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;

    /// <summary>
    /// Converts the authentication, tracking and public-user settings into the older format.
    /// </summary>
    public class CAuthSetting
    {

#region Convert Item To V42
        /// <summary>
        /// dest is ByRef. A Nothing dest is replaced by a new object, stored back in the caller's
        /// variable and returned. IsNeedTrack only affects the "UserSelect" track type. source and
        /// every nested object read below must not be Nothing.
        /// </summary>
        public static DataObjectV42.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV711.Device.UserAuth.CAuthSetting source, ref DataObjectV42.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // Serves only as the loop counter for the domain list rebuilt below.
            int ii = 0;
            if (dest == null)
            {
                // Nested members such as CommonMode, AuthMode, TrackMode and PublicUserSetting are
                // read below without null checks, so a new object relies on its constructor having
                // created them.
                dest = new DataObjectV42.Device.UserAuth.CAuthSetting();
            }

                //ComMode
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    // When an existing dest is passed, it is updated in place, and any member this
                    // method does not assign keeps the value that dest already held.
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                //AuthMode
                    //to be in accordance with BDP and some rule checker
                    //bug 0003635
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        // In the older format, "DeviceAndServer" is replaced by the configured
                        // default type and "DeviceAndExtServer" becomes plain "Device". Any other
                        // type is copied unchanged.
                        dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                    }
                    else if ((source.AuthMode.AuthType == "DeviceAndExtServer"))
                    {
                        // The string comparisons are ordinal and case-sensitive. A value such as
                        // "deviceandserver" matches neither test and is copied unchanged by the
                        // else branch.
                        dest.AuthMode.AuthType = "Device";
                    }
                    else
                    {
                        // A Nothing AuthType also lands here, because comparing it with a literal
                        // yields False rather than throwing.
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    //   ------------------------------------------
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                        // Server settings are copied whatever the auth type maps to, so server
                        // details are kept even when the result is "Device".
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        //add at V40
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        // The default domain is copied as given. Nothing here checks it against
                        // the domain list rebuilt next.
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The domain list is rebuilt on every call, discarding any entries an
                        // existing dest held. Order follows the source list, which must not be
                        // Nothing.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // The bound Count - 1 with <= means an empty source list runs no
                        // iterations and leaves the new list empty. With three entries, ii takes
                        // the values 0, 1 and 2.
                        for (ii = 0; ii <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; ii++)
                        {
                            // ConvertList creates a separate V42 entry for each source entry, so
                            // dest shares no entry objects with source.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[ii]));
                        }
                            // Of the twelve flags copied here, print, scan, print-send, copy and
                            // fax send are replaced just below. Box, scan to USB, manual address
                            // input, auth device, mobile print, USB read and web browser keep the
                            // copied values.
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

                            // These five flags were copied above but are overwritten here from the
                            // string fields, so this block must stay after the plain copies. Only
                            // "Off" gives False. Any other value, such as "BlackOnly", gives True.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                                {
                                    // A Nothing or empty EnablePrint2 does not equal "Off", so it
                                    // enables printing, just as "All" or "BlackOnly" does.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                                }
                                // The test is case-sensitive, so "off" in lower case enables
                                // print-send.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;

                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                                }
                                // The copy permission follows the same rule: only the exact string
                                // "Off" disables it.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                                }
                                // The scan and fax-send checks below are independent of each
                                // other, and either one can be "Off" alone.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                                }
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                                }
                //Track Mode
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // "UserSelect" is replaced by one of two fixed types chosen by the caller.
                    // Every other track type is copied unchanged.
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        //not need for V40 BDP that select None.But use default value: Need for V4.01 BDP
                        if (IsNeedTrack)
                        {
                            // The test reads dest after the copy above, so it sees the source's
                            // track type. If IsNeedTrack is True, a source "UserSelect" becomes
                            // "OnWithUserAuthentication". If it is False, the result is "None".
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }

                    }

                //PublicUserSetting
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // These identity and tracking values of the public user are copied as they
                    // are, with no mapping.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    // The password is copied unchanged.
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // TargetTrackType is copied unchanged even when TrackMode.TrackType was
                    // rewritten from "UserSelect" above.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                        // Limits and their on or off switches keep the source values. Of these
                        // print and send settings, only the IsPrint and IsSend values are
                        // recomputed later.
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
                        dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                        // As with the server limits, these string fields overwrite the five flags
                        // copied above, and only "Off" gives False. The print and send permissions
                        // set below also replace the values copied earlier into BwPrint,
                        // ColorPrint and ColorSend.
                            if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // EnablePrint2 "BlackOnly" still sets IsEnablePrint to True here.
                                // The colour restriction shows up only in ColorPrint.IsPrint,
                                // which is set further down.
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = true;
                            }
                            // As in the server block, every value except the exact string "Off"
                            // gives True.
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
                            //PC Print := Mobile Print
                            if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All" || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All" || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All")
                            {
                                // Print, print-send and copy are checked together, and "All" on
                                // any one of them wins over "BlackOnly" on another. For example,
                                // print "BlackOnly" with copy "All" enables both colour and
                                // black-and-white. All three set to "Off" disables both.
                                dest.PublicUserSetting.ColorPrint.IsPrint = true;
                                // These branches read the source strings, not the IsEnable flags
                                // set just above. The result therefore depends only on
                                // EnablePrint2, EnablePrintSend2 and EnableCopy2.
                                dest.PublicUserSetting.BwPrint.IsPrint = true;
                            }
                            else if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly" || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly" || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly")
                            {
                                // This branch runs when none of the three is "All" and at least
                                // one is "BlackOnly". For example, print "Off", print-send
                                // "BlackOnly" and copy "Off" give ColorPrint False and BwPrint
                                // True.
                                dest.PublicUserSetting.ColorPrint.IsPrint = false;
                                dest.PublicUserSetting.BwPrint.IsPrint = true;
                            }
                            else
                            {
                                // This branch runs when none of the three is "All" or "BlackOnly".
                                // That includes an empty string or Nothing, which turn both values
                                // False here, whereas the IsEnable flags above treat those values
                                // as enabled.
                                dest.PublicUserSetting.ColorPrint.IsPrint = false;
                                dest.PublicUserSetting.BwPrint.IsPrint = false;
                            }
                            // Colour sending stays on unless both scan and fax send are "Off". For
                            // example, scan "Off" with fax send "BlackOnly" still gives True.
                            if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off" && source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                // Only the scan and fax-send strings count here. Print, print-send
                                // and copy play no part in ColorSend.
                                dest.PublicUserSetting.ColorSend.IsSend = false;
                            }
                            else
                            {
                                // Nothing or an empty string also counts as not "Off", so such a
                                // value leaves colour sending on.
                                dest.PublicUserSetting.ColorSend.IsSend = true;
                            }


            // The returned object is the same one stored in dest, so a caller can use either the
            // ByRef variable or the return value.
            return (dest);
        }
#endregion

#region Convert Item To V42
        /// <summary>
        /// Builds a new entry on each call, copying the index, entry and domain as they are.
        /// </summary>
        public static DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Only three members are set here. Any other member of the new entry keeps whatever
            // the V42 constructor gives it.
            DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo result = new DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
                // Index is copied from the source, not renumbered from the loop position in
                // ConvertItem, so the source's index values pass through as they are.
                result.Index = source.Index;
                result.Entry = source.Entry;
                result.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return result;
        }
#endregion
    }
}
