// Written from the V79toV401 copy of this class in DataConvertV79 (020), read as V7.19.


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV401.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common;
    using Parameter = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter;
    using OLDV719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using OLDV719_PARAM = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;


    /// <summary>
    /// Converts user authentication settings: common mode, authentication mode with server
    /// settings, track mode, and the public user.
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// dest is created when Nothing. IsNeedTrack decides what a "UserSelect" track type
        /// becomes.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // When the caller passes null, a new V401 object is created and, because dest is by
            // ref, the caller's variable then points at it. When an object is passed in, it is
            // updated in place, and any member this method does not write keeps its current value.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting();
            }
            // Loop index for the Active Directory domain list copy further down. It is declared up
            // front and is not used anywhere else.
            int i = 0;

                    // The three common-mode values are copied as they are, with no mapping between
                    // the two versions.
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                    //SERVER
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {

                        // For "DeviceAndServer", the V401 type is taken from the source's
                        // DefaultAuthType and not from AuthType. So the result depends entirely on
                        // that second field. For example, DefaultAuthType X gives AuthType X.
                        dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;

                        //EXTSERVER
                    }
                    else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                    {

                        // "DeviceAndExtServer" becomes plain "Device". The server settings below
                        // are still copied whichever branch runs.
                        dest.AuthMode.AuthType = "Device";

                        //DEVICE
                    }
                    else
                    {

                        // Every other value passes through unchanged, including null. The tests
                        // use C# string ==, which is ordinal and case-sensitive, so
                        // "deviceandserver" lands here and is copied unchanged.
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }

                    // These four flags are copied directly, whatever AuthType ended up as above.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                    //Server Setting

                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;

                        // The domain, NDS and password settings are copied even when AuthType
                        // became "Device". A device-only result can therefore still carry server
                        // data.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;

                        // The default domain is copied as a plain string. Nothing here checks it
                        // against the domain list that is built next.
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                        // The domain list is rebuilt from scratch, replacing any list in dest.
                        // Each entry goes through ConvertList, and the source list must not be
                        // Nothing.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new Parameter.CActiveDirectoryDomainInfoList();
                        // The bound is Count - 1, so an empty source list gives -1 and the loop
                        // body never runs, leaving an empty list. With three entries, i runs 0, 1,
                        // 2 and the order is kept.
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            // ConvertList builds a fresh V401 entry on each call, so the new list
                            // shares no entry objects with the source.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                        }

                            // These Booleans are written first. Print, scan, print-send, copy and
                            // fax-send are then overwritten by the string checks below.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;

                        // These string settings override the Booleans copied just above, so this
                        // block must stay after that copy. Only "Off" gives False; any other value
                        // gives True. Box, scan-to-USB and manual address input keep their copied
                        // values.

                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // The comparison is exact and case-sensitive. A value of "off" or
                                // null does not match, so it falls to the else branch and enables
                                // print.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }

                            // Print-send follows the same rule: only the exact string "Off"
                            // disables it.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }

                            // Copy uses the same "Off" test. Its string is also read later for the
                            // public user's colour decision, but that block reads a separate
                            // FunctionLimit.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }

                            // Scan: "Off" gives False. Anything else, null included, gives True.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }

                            // Fax send is the last of the five overridden flags. Box, scan-to-USB
                            // and address manual input keep the Booleans copied earlier.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }



                    // The type is written to dest first and then tested on dest, so the mapping
                    // below works on the copied value.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // "UserSelect" is replaced by a fixed type. It becomes
                    // "OnWithUserAuthentication" when tracking is requested and "None" otherwise.
                    // Every other track type passes through.
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        // IsNeedTrack comes from the caller and is read only here. It has no
                        // effect unless the copied type is exactly "UserSelect".
                        if (IsNeedTrack)
                        {
                            // With IsNeedTrack True, "UserSelect" becomes
                            // "OnWithUserAuthentication".
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            // With IsNeedTrack False, "UserSelect" becomes "None", so no tracking
                            // is set.
                            dest.TrackMode.TrackType = "None";
                        }
                    }

                    // The public user's identity fields are copied one for one, with no change of
                    // value.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    // The overwrite flag and the password that follows are taken straight from the
                    // source object.
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    // Password and overwrite flag are copied as stored.
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // TargetTrackType is copied as it is. The "UserSelect" mapping above applies
                    // only to TrackMode.TrackType, not to this field.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;

                    // The icon ID is copied unchanged.
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                    //TotalPrint
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        // The total-print limit and its switch are copied, and no later step
                        // changes them.
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                    //Black and White Print
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        // BwPrint.IsPrint is copied here but is always replaced by the
                        // "All"/"BlackOnly" block below. IsLimitOn and Limit keep the copied
                        // values.
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                    //Color Print
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        // ColorPrint.IsPrint is likewise overwritten below, while its limit
                        // settings stay as copied.
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                    //Color Send
                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                    //Function Limit
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                        // The public user's Booleans are copied first. Box, address manual input
                        // and scan-to-USB keep these values; the other five are replaced by the
                        // string checks.
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

                    //Convert the old string settings to the new Boolean settings

                        if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "Off")
                        {
                            // Exact match on "Off" only. For example, "BlackOnly" is not "Off", so
                            // print stays enabled.
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = true;
                        }

                        // Print-send: "Off" gives False; "All", "BlackOnly" or any other value
                        // gives True.
                        if (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = true;
                        }

                        // Copy is enabled unless its string is exactly "Off".
                        if (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = true;
                        }

                        // Scan's result here is independent of the ColorSend decision further
                        // down, which reads the same string again.
                        if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = true;
                        }

                        // Fax send follows the same "Off" rule as the others.
                        if (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = true;
                        }

                        // "All" on print, print-send or copy enables both colour and
                        // black-and-white printing. Because "All" is checked first, EnablePrint2 =
                        // "BlackOnly" with EnableCopy2 = "All" still enables colour.
                        if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All" ||  source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All" ||  source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All")
                        {

                            // For example, print "Off", print-send "Off" and copy "All" still turn
                            // colour printing on, even though IsEnablePrint was just set False.
                            dest.PublicUserSetting.ColorPrint.IsPrint = true;
                            // Black-and-white printing is also enabled whenever any of the three
                            // strings is "All".
                            dest.PublicUserSetting.BwPrint.IsPrint = true;

                        // With no "All", any "BlackOnly" allows black-and-white printing only.
                        // Otherwise neither is allowed.
                        }
                        else if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly" ||  source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly" ||  source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {

                            // For example, print "BlackOnly" with print-send and copy both "Off"
                            // gives colour False and black-and-white True.
                            dest.PublicUserSetting.ColorPrint.IsPrint = false;
                            // Any one "BlackOnly" is enough, as long as none of the three strings
                            // is "All".
                            dest.PublicUserSetting.BwPrint.IsPrint = true;

                        }
                        else
                        {

                            // This branch is reached when none of the three strings is "All" or
                            // "BlackOnly", for example all three "On" or "Off". Both print flags
                            // are then cleared.
                            dest.PublicUserSetting.ColorPrint.IsPrint = false;
                            // The earlier copied BwPrint.IsPrint value is discarded in this case
                            // as well.
                            dest.PublicUserSetting.BwPrint.IsPrint = false;

                        }

                        // Colour send is disabled only when both scan and fax send are "Off". For
                        // example, scan "Off" with fax send "On" leaves IsSend True.
                        if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off" &&  source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                        {

                            // Both strings must be exactly "Off" for IsSend to be False.
                            dest.PublicUserSetting.ColorSend.IsSend = false;

                        }
                        else
                        {

                            // This overwrites the ColorSend.IsSend value copied from the source
                            // earlier.
                            dest.PublicUserSetting.ColorSend.IsSend = true;

                        }





            // The returned object is the same one left in the ref parameter, so callers can use
            // either.
            return dest;

        }

        /// <summary>
        /// Copies index, entry and domain name into a new V401 domain entry.
        /// </summary>
        public static Parameter.CActiveDirectoryDomainInfo ConvertList(OLDV719_PARAM.CActiveDirectoryDomainInfo source)
        {
            // A new object is built with three properties copied. A null source throws
            // NullReferenceException when its members are read.
            return new Parameter.CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain };
        }
    }

}
