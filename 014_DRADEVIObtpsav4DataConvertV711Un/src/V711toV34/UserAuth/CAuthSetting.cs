

/*
 * Converts a V711 user authentication setting into the V34 form, writing into a destination the
 * caller supplies or a new one. ConvertItem works through common mode, auth mode with its server
 * setting and domain list, track mode, and then the public user setting, and it calls ConvertList
 * once for each domain entry. Several flags are copied first and then overwritten with values
 * derived from the *2 string fields, so the derived assignments must stay after the copies. The
 * IsNeedTrack argument decides only how a "UserSelect" track type is resolved. The destination
 * goes back both through the ref parameter and as the return value, and both refer to the same
 * object.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV34.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth;

    /// <summary>
    /// Converts V711 user authentication and tracking settings into V34 form. Some values are
    /// remapped rather than copied.
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// function convert V711 CAuthSetting to V34 CAuthSetting
        /// </summary>
        /// <param name="source">V711 CAuthSetting</param>
        /// <param name="dest">V34 CAuthSetting</param>
        /// <returns>V34 CAuthSetting</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // i serves only as the index of the domain list loop below, which resets it to 0
            // before use.
            int i = 0;

            // initial data
            if (dest == null)
            {
                // Nothing is replaced with a new object. Otherwise dest is filled in place, and
                // fields not written here keep their values.
                dest = new DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting();
            }
                // Common Mode
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    // Common mode needs no remapping: all three of its values are copied
                    // unchanged.
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                // Auth Mode
                    // Combined modes are reduced to one type. "DeviceAndServer" takes the source's
                    // DefaultAuthType, "DeviceAndExtServer" becomes "Device", and all other values
                    // pass through unchanged. The match is an exact string comparison.
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        // DefaultAuthType is taken as it stands, without the same reduction, so
                        // whatever it holds, null included, ends up in AuthType.
                        dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                    }
                    else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                    {
                        // A fixed literal is used here, and DefaultAuthType is ignored in this
                        // case.
                        dest.AuthMode.AuthType = "Device";
                    }
                    else
                    {
                        // This branch also takes null and values that differ from the two names
                        // above only in letter case, because C# string equality is ordinal and
                        // case-sensitive.
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    // The remaining auth mode fields are copied whichever AuthType branch was
                    // taken.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                    // Server Setting
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        // The server setting fields are copied one to one with no checks between
                        // them.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        // DefaultActiveDirectoryDomain is copied as it stands and is not checked
                        // against the domain list rebuilt below.
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                        // The domain list is rebuilt, so entries already in dest are dropped.
                        // Source order is kept.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // With the bound Count - 1 and <=, this runs the same as i < Count. For
                        // example, Count 3 visits 0, 1 and 2, and an empty source list runs no
                        // pass and leaves dest with an empty list.
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            // ConvertList returns a new V34 object on each call, so the entries in
                            // dest are separate from the source entries.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                        }

                        // Function Limit
                            // The print, scan, print-send, copy and fax flags copied here are
                            // overwritten just below from the *2 string fields. Only Box,
                            // ScanToUsb and AddressManualInput keep these copied values.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;

                            // Only the exact value "Off" disables a function. Anything else turns
                            // it on, including "All", "BlackOnly", an empty string and Nothing.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // Example: EnablePrint2 "Off" gives false even when the source
                                // IsEnablePrint is true, because the string replaces the boolean
                                // copied above.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                // The server-level flags are plain on or off, so "BlackOnly"
                                // arrives here as true. Unlike the public user block below, no
                                // colour or black-and-white split is derived for the server
                                // setting.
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
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }
                            // The scan result stands alone here. The colour send rule that
                            // combines scan and fax is derived only for the public user below.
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
                    // The type is copied first, and only "UserSelect" is remapped afterwards.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;

                    //Track User
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        // With IsNeedTrack true this becomes "OnWithUserAuthentication", otherwise
                        // "None". Every other track type passes through as is.
                        if (IsNeedTrack == true)
                        {
                            // The test above reads dest.TrackMode.TrackType, which still equals
                            // the source value copied just before, so it acts the same as testing
                            // the source.
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            // With IsNeedTrack false, a user-selected type is turned off, not
                            // kept.
                            dest.TrackMode.TrackType = "None";
                        }
                    }



                // Public User Setting
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // Public user identity fields are copied one to one with no remapping.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;

                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    // The password is copied as stored, alongside its OverWritePassword flag.
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // TargetTrackType is copied as it stands. The "UserSelect" mapping applied to
                    // TrackMode above does not touch it.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                        // Total print has no derived override, so its Limit and IsLimitOn keep the
                        // source values.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                        // IsLimitOn and Limit for black-and-white keep the source values, but the
                        // IsPrint copied next is temporary.
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        // The print permission rule further down assigns BwPrint.IsPrint in each
                        // of its branches, so this copied value never reaches the result.
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        // As with black-and-white, this colour IsPrint is always replaced by the
                        // print permission rule below. Only IsLimitOn and Limit survive.
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                        // This copy is temporary, because the colour send rule near the end always
                        // assigns IsSend.
                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                        // As in the server setting, five of these flags are overwritten next from
                        // the *2 string fields.
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                        // Box, AddressManualInput and ScanToUsb have no *2 string here, so these
                        // three copies are final.
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

                        // This block repeats the server-level rule but reads the public user's own
                        // *2 fields, so the two sets of flags can end up different.
                        if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "Off")
                        {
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

                        // Print permissions come from the three print-producing limits and
                        // overwrite the IsPrint values copied above. Any "All" enables both colour
                        // and black-and-white. Otherwise any "BlackOnly" enables black-and-white
                        // only. Otherwise both are off. Example: EnablePrint2 "BlackOnly" with
                        // EnableCopy2 "All" gives both True.
                        if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All" ||  source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All" ||  source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All")
                        {
                            // Example: EnablePrint2 "Off", EnablePrintSend2 "Off" and EnableCopy2
                            // "All" give IsEnablePrint false, IsEnablePrintSend false and
                            // IsEnableCopy true, and both print permissions true.
                            dest.PublicUserSetting.ColorPrint.IsPrint = true;
                            dest.PublicUserSetting.BwPrint.IsPrint = true;
                        }
                        else
                        {
                            // Reached only when none of the three is "All". Example: EnablePrint2
                            // "BlackOnly" with the other two "Off" gives IsEnablePrint true,
                            // black-and-white true and colour false.
                            if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly" ||  source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly" ||  source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly")
                            {
                                dest.PublicUserSetting.ColorPrint.IsPrint = false;
                                dest.PublicUserSetting.BwPrint.IsPrint = true;
                            }
                            else
                            {
                                // This branch also covers values such as an empty string, which
                                // the earlier checks treat as enabled. For example, EnableCopy2 ""
                                // gives IsEnableCopy true here but both print permissions false.
                                dest.PublicUserSetting.ColorPrint.IsPrint = false;
                                dest.PublicUserSetting.BwPrint.IsPrint = false;
                            }
                        }

                        // Colour send is off only when both scan and fax send are exactly "Off".
                        // This overwrites the value copied from ColorSend.IsSend.
                        if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off" &&  source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            // Example: EnableScan2 "Off" and EnableFaxSend2 "Off" give false.
                            dest.PublicUserSetting.ColorSend.IsSend = false;
                        }
                        else
                        {
                            // A single value other than "Off" is enough. For example, EnableScan2
                            // null with EnableFaxSend2 "Off" still gives true.
                            dest.PublicUserSetting.ColorSend.IsSend = true;
                        }
            // The returned object is the one the ref parameter now holds. A caller who passed a
            // non-null dest gets that same object back, changed in place.
            return dest;
        }

        /// <summary>
        /// Returns a new V34 entry copying Index, Entry and the domain name. It is called once for
        /// each element of the source list.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {

            // A new object is made on each call, so no two entries in the rebuilt list share an
            // instance.
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
                // Index is copied as it stands with no renumbering, so any gaps or repeats in the
                // source indexes stay in the result.
                dest.Index = source.Index;
                dest.Entry = source.Entry;
                // The domain name is copied unchanged, and nothing here checks it against the
                // server setting's other domain fields.
                dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }

    }
}
