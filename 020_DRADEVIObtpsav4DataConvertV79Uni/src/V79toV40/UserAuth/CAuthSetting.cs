/*
 * Converts a V79 authentication setting into the V40 model, one section at a time: common mode,
 * auth mode with its server setting and domain list, track mode, and public user setting.
 * ConvertItem fills a caller-supplied or new destination, and it calls ConvertList once per Active
 * Directory domain entry to build fresh V40 entries. In the server setting and public user
 * sections, plain field copies run first. The newer model's per-function strings (EnablePrint2 and
 * its siblings) then overwrite some of those booleans, so moving a copy below its override would
 * change the result. IsNeedTrack affects only how a "UserSelect" track type is resolved.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV40.UserAuth
{
    /// <summary>
    /// Converts authentication, tracking and public user settings. String-valued settings from the
    /// newer format are folded into the older boolean flags.
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// 情報をコンバートする(Unity to Unity)
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // Used only as the index of the domain-list loop further down.
            int iCnt = 0;
            // dest is updated in place, or created when it is Nothing, and the same instance is
            // returned.
            if ((dest == null))
            {
                // Because dest is passed by reference, the caller's variable also receives this
                // new object. The writes below go straight into dest's sub-objects (CommonMode,
                // AuthMode, ServerSetting, TrackMode, PublicUserSetting and their children), so
                // dest must already hold them. Every matching section of source must also be
                // non-null, or the first access to it throws.
                dest = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting();
            }

                //Common Mode
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    // The common mode values are copied unchanged, and no later rule alters them.
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                //Auth Mode
                    // "DeviceAndServer" takes the source's DefaultAuthType. "DeviceAndExtServer"
                    // becomes "Device". Any other value is copied unchanged.
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        // Whatever DefaultAuthType holds, including Nothing, becomes the
                        // destination auth type, so the result is not limited to the two literals
                        // tested here.
                        dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                    }
                    else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                    {
                        // This is a fixed literal, and the source's DefaultAuthType is ignored in
                        // this branch.
                        dest.AuthMode.AuthType = "Device";
                    }
                    else
                    {
                        // C# string == is an ordinal, case-sensitive comparison. So
                        // "deviceandserver" or a Nothing AuthType lands here and is copied as it
                        // is.
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    // The list, assigned user, public user and box admin flags are copied without
                    // change.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                    //Server Setting
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        // The server type, domain names, NDS values and password flag are copied
                        // as they stand.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The domain list is always replaced, so entries already in a passed-in
                        // dest are discarded. Source order is kept, and the source list must not
                        // be Nothing.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // The bound is Count - 1 with <=, so an empty source list runs no
                        // iterations and leaves dest with an empty new list. A list of three
                        // entries runs iCnt 0, 1 and 2, in that order.
                        for (iCnt = 0; iCnt <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; iCnt++)
                        {
                            // ConvertList returns a new V40 object for each entry, so the
                            // destination list never holds the source's own entries.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[iCnt]));
                        }

                            // IsEnablePrint, IsEnableScan, IsEnablePrintSend, IsEnableCopy and
                            // IsEnableFaxSend are only provisional here, because the string rules
                            // below replace them.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
                            // This block must come after the plain copies above, because it
                            // overwrites Print, PrintSend, Copy, Scan and FaxSend. Only "Off"
                            // gives False; any other value, including Nothing, gives True. Box,
                            // ScanToUsb and AddressManualInput keep their copied values.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                                {
                                    // For example, EnablePrint2 "Off" gives False even when
                                    // IsEnablePrint was True. A lowercase "off" gives True,
                                    // because the comparison is case-sensitive.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                                }
                                else
                                {
                                    // Any value other than exactly "Off" lands here, including
                                    // Nothing, an empty string or an unknown word.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                                }
                                // This is the same rule as for print, now applied to print-send.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                                }
                                // This is the same rule applied to copy.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                                }
                                // This is the same rule applied to scan.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                                }
                                // This is the same rule applied to fax send, the last of the five
                                // overridden flags. Box, ScanToUsb and AddressManualInput keep
                                // their copied values.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                                }


                    //End Server Setting
                //End Auth Mode

                //TrackMode
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // "UserSelect" becomes "OnWithUserAuthentication" when IsNeedTrack is set, and
                    // "None" otherwise. Other track types pass through unchanged.
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        // IsNeedTrack is read only here. When the track type is not "UserSelect",
                        // the flag has no effect at all.
                        if (IsNeedTrack)
                        {
                            // For example, "UserSelect" with IsNeedTrack True gives
                            // "OnWithUserAuthentication".
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            // "UserSelect" with IsNeedTrack False gives "None".
                            dest.TrackMode.TrackType = "None";
                        }
                    }
                //End TrackMode

                //Public User Setting
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // The public user identity, password and track fields are copied unchanged.
                    // The password is copied as given, whatever the OverWritePassword flag says.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    // IconID is the last plain identity field, and no rule below alters any of
                    // these values.
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                    //Total Print
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        // The total print limit has no override below, so these copied values are
                        // final.
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                    //Black Print
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        // For black and white print, IsLimitOn and Limit stay as copied, but
                        // IsPrint is replaced by the colour rule further down.
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    //Color Print
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        // For colour print, IsLimitOn and Limit likewise persist, and IsPrint is
                        // overwritten later.
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    //Color Send
                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                    //Function Limit
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                        // These eight booleans are copied first. Print, Scan, PrintSend, Copy and
                        // FaxSend are then replaced by the "Off" checks below.
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                        // ScanToUsb, Box and AddressManualInput are not touched again, so they
                        // keep the source booleans.
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

                        // Same override as for the server setting: only "Off" disables a function,
                        // and it replaces the booleans copied just above.
                            if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // For example, EnablePrint2 "Off" gives False here. "BlackOnly" or
                                // "All" gives True.
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = true;
                            }
                            // This is the same rule applied to the public user's print-send flag.
                            if (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "Off")
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = true;
                            }
                            // This is the same rule applied to the public user's copy flag.
                            if (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "Off")
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = true;
                            }
                            // This is the same rule applied to the public user's scan flag.
                            if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off")
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = true;
                            }
                            // This is the same rule applied to the public user's fax send flag.
                            if (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = true;
                            }

                            // This overrides the IsPrint values copied earlier. "All" in any of
                            // Print, PrintSend or Copy takes precedence over "BlackOnly". For
                            // example, Print "BlackOnly" with Copy "All" enables both colour and
                            // black. With neither value present, both are disabled. EnableScan2
                            // and EnableFaxSend2 are not considered here.
                            if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All"  || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All"  || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All")
                            {
                                // For example, Print "Off", PrintSend "BlackOnly" and Copy "All"
                                // reach this branch, because it is tested first.
                                dest.PublicUserSetting.ColorPrint.IsPrint = true;
                                dest.PublicUserSetting.BwPrint.IsPrint = true;
                            }
                            else if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly"  || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly"  || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly")
                            {
                                // This branch is reached only when none of the three is "All" but
                                // at least one is exactly "BlackOnly".
                                dest.PublicUserSetting.ColorPrint.IsPrint = false;
                                dest.PublicUserSetting.BwPrint.IsPrint = true;
                            }
                            else
                            {
                                // For example, Print "On", PrintSend "On" and Copy "On" land here.
                                // Both IsPrint values become False, even though the matching
                                // IsEnable flags above were set to True.
                                dest.PublicUserSetting.ColorPrint.IsPrint = false;
                                dest.PublicUserSetting.BwPrint.IsPrint = false;
                            }

                            // This overrides the copied IsSend. Colour send is disabled only when
                            // Scan and FaxSend are both "Off". For example, Scan "Off" with
                            // FaxSend "On" gives True.
                            if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off"  && source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                // The check needs both values to be exactly "Off". A Nothing in
                                // either one counts as not "Off".
                                dest.PublicUserSetting.ColorSend.IsSend = false;
                            }
                            else
                            {
                                // For example, Scan "Off" with FaxSend Nothing gives True.
                                dest.PublicUserSetting.ColorSend.IsSend = true;
                            }



                //End Public User Setting

            return dest;
        }

        /// <summary>
        /// Converts a single domain entry, not a list, and always returns a new object.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A new object is created on every call, so converted entries never alias one another.
            DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();

                // The source entry must be non-null. The index, entry value and domain name are
                // copied unchanged.
                dest.Index = source.Index;
                dest.Entry = source.Entry;
                dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            // The caller is responsible for adding the returned entry to a list; this method does
            // not.
            return dest;
        }
    }
}
