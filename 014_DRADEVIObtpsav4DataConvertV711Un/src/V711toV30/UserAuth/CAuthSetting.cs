
/*
 * Converts version 711 authentication settings into the version 30 format. ConvertItem fills a
 * caller-supplied or new V30 setting in four sections: common mode, auth mode with its server
 * settings, track mode and the public user setting. It calls ConvertList once per Active Directory
 * domain entry while rebuilding the domain list. Order matters inside each section: booleans are
 * first copied straight across and then overwritten from the newer string settings, so the string
 * values decide the result.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV30.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV711;
    using V711 = DRADEVIO.bt.psa.v4.DataObjectV711;
    using V30 = DRADEVIO.bt.psa.v3.DataObjectV30;
    using V711Par = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
    using V30Par = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;

    /// <summary>
    /// Maps authentication settings. Values the older format lacks are folded into the nearest
    /// older value.
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// dest is created when it is Nothing, updated in place and also returned. source and every
        /// sub-object read here must not be Nothing.
        /// </summary>
        public static V30.Device.UserAuth.CAuthSetting ConvertItem(V711.Device.UserAuth.CAuthSetting source, ref V30.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {

            // Used only as the loop counter for the Active Directory domain list.
            int _Index = 0;
            //Create new if not exist
            if ((dest == null))
            {
                // Because dest is passed by reference, the caller's variable also points at this
                // new object after the call.
                dest = new V30.Device.UserAuth.CAuthSetting();
            }
                //CommonMode
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                //AuthMode
                    //Auth type
                    if ((source.AuthMode.AuthType == "DeviceAndServer"))
                    {
                        // The combined device-and-server mode becomes the configured default type,
                        // and "DeviceAndExtServer" becomes "Device". Any other value is copied
                        // unchanged.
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


                    // These AuthMode fields are copied unchanged, whatever authentication type was
                    // chosen above.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;


                        // The server settings are copied whatever the authentication type is, so a
                        // device-only result still carries the source's server fields.
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                        // A new list replaces any entries dest already had, and an empty source
                        // list gives an empty list.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // The bound is Count - 1, so a list of three entries visits indices 0, 1
                        // and 2, and an empty list skips the loop.
                        for (_Index = 0; _Index <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; _Index++)
                        {
                            // ConvertList builds a new V30 object for each entry, so the new list
                            // shares no entry objects with the source list.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[_Index]));
                        }
                        // Five of these six booleans are replaced by the string checks below, so
                        // only IsEnableBox keeps the value copied here.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;

                        // The string settings override the booleans copied just above. Only "Off"
                        // disables a function; any other value, including Nothing or an empty
                        // string, enables it. IsEnableBox has no string form and keeps its copied
                        // value.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // For example, EnablePrint2 = "Off" gives false even when the
                                // source IsEnablePrint is true.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                // The test is an ordinal, case-sensitive string comparison, so
                                // values such as "All", "BlackOnly" or a lower-case "off" all
                                // enable printing.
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

                            // EnableScan2 alone decides IsEnableScan; the boolean copied from the
                            // source no longer counts.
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

                    // "UserSelect" has no older equivalent. It becomes "OnWithUserAuthentication"
                    // when IsNeedTrack is set and "None" otherwise, while other types pass through
                    // unchanged.
                    if ((dest.TrackMode.TrackType == "UserSelect"))
                    {
                        // The TrackType was copied to dest just above, so this test sees the
                        // source value.
                        if ((IsNeedTrack == true))
                        {
                            // For example, a source type of "UserSelect" with IsNeedTrack true is
                            // written as "OnWithUserAuthentication".
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }
                    }

                //Public User Setting
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // Identity and tracking fields of the public user are copied one to one,
                    // including the password and its overwrite flag.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;

                    //Public User / Total PrintCount
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        // The total print limit is kept as is; unlike the black-and-white and
                        // colour IsPrint flags, it is not recomputed below.
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                    //Public User / Count for PC-FAX / Black&White
                        // The IsPrint values copied here and for ColorPrint are overwritten
                        // further down from the string settings.
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    //Public User / Count for PC-FAX / Color
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        // The colour IsPrint copied here and the IsSend copied on the next line
                        // are both recomputed from the function strings further down.
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                    //Public User / Function Limit
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                        // As with the server limits, IsEnableBox is the only one of these six that
                        // keeps its copied value.
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;

                        // The same "Off" rule applies as for the server function limits.
                            if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // For example, a public user whose EnablePrint2 is "Off" cannot
                                // print, whatever the source IsEnablePrint says.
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
                            // Scan and fax send are checked one by one here and also combined
                            // below to decide ColorSend.IsSend.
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
                            // Print, print-send and copy are merged into one colour choice, and
                            // "All" is checked before "BlackOnly". For example, EnablePrint2 =
                            // "BlackOnly" with EnableCopy2 = "All" allows both colour and
                            // black-and-white printing. "BlackOnly" without any "All" allows
                            // black-and-white only, and anything else disables both.
                            if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All" || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All" || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All")
                            {
                                // Any single "All" among print, print-send and copy is enough,
                                // even if the other two are "Off".
                                dest.PublicUserSetting.ColorPrint.IsPrint = true;
                                dest.PublicUserSetting.BwPrint.IsPrint = true;
                            }
                            else if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly" || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly" || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly")
                            {
                                // For example, EnablePrint2 = "BlackOnly" with EnablePrintSend2
                                // and EnableCopy2 both "Off" allows black-and-white printing only.
                                dest.PublicUserSetting.ColorPrint.IsPrint = false;
                                dest.PublicUserSetting.BwPrint.IsPrint = true;
                            }
                            else
                            {
                                // Reached when none of the three values is "All" or "BlackOnly",
                                // for example when all three are "Off" or Nothing.
                                dest.PublicUserSetting.ColorPrint.IsPrint = false;
                                dest.PublicUserSetting.BwPrint.IsPrint = false;
                            }

                            // Sending is allowed when either scan or fax send is anything other
                            // than "Off".
                            if (source.PublicUserSetting.FunctionLimit.EnableScan2 != "Off" || source.PublicUserSetting.FunctionLimit.EnableFaxSend2 != "Off")
                            {
                                // A Nothing or empty value is not equal to "Off", so it counts as
                                // allowed here; for example, EnableScan2 = "Off" with
                                // EnableFaxSend2 Nothing still gives true.
                                dest.PublicUserSetting.ColorSend.IsSend = true;
                            }
                            else
                            {
                                // Only reached when both EnableScan2 and EnableFaxSend2 are
                                // exactly "Off".
                                dest.PublicUserSetting.ColorSend.IsSend = false;
                            }



            // The returned object is the same one the ref argument now refers to, so callers may
            // use either.
            return dest;

        }

        /// <summary>
        /// Copies one domain entry into a new object, keeping Index, Entry and the domain name.
        /// </summary>
        public static V30Par.CActiveDirectoryDomainInfo ConvertList(V711Par.CActiveDirectoryDomainInfo source)
        {

            // A new object is always built, and source is read without a check, so it must not be
            // Nothing.
            V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
                // Only these three fields are carried over; the index and entry values are copied
                // unchanged, not renumbered.
                dest.Index = source.Index;
                dest.Entry = source.Entry;
                dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;

        }

    }

}
