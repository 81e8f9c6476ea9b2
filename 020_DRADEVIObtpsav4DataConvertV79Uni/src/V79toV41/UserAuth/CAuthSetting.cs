

/*
 * Converts one V79 authentication setting into its V41 form and returns it; ConvertItem walks the
 * nested groups in a fixed order and calls ConvertList once per Active Directory domain entry.
 * Most values are copied as they are. A few string values are mapped, and several Boolean flags
 * are first copied and then overwritten by later string checks, so the order of the steps decides
 * the final result. The nested members of both objects are read and written without null checks,
 * so source and dest must already hold every nested object the method touches. The class keeps no
 * state between calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV41.UserAuth
{
    /// <summary>
    /// Holds only static members and no fields, so calls share nothing and can be made in any
    /// order.
    /// </summary>
    public class CAuthSetting
    {
        //For Configuration.DeviceData.Authentication.AuthSetting
        public static DataObjectV41.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV79.Device.UserAuth.CAuthSetting source, ref DataObjectV41.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // This is the loop index for the domain list, declared here at method scope; it is not
            // used anywhere else.
            int i = 0;

            // dest is passed by ref, so a missing object is created here and handed back through
            // the caller's variable as well as the return value. An existing object is updated in
            // place, and anything this method does not write keeps its old value. A null source
            // throws NullReferenceException at the first CommonMode read.
            if (dest == null)
            {
                // The new object is the same reference that is returned at the end, so the
                // caller's variable and the return value always point to one instance.
                dest = new DataObjectV41.Device.UserAuth.CAuthSetting();
            }

                //-------------------------
                //--Authentication(Dest)--
                //-------------------------
                //CommonMode
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    // CommonMode values pass straight across with no mapping.
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                //AuthMode
                    // The combined modes are reduced to a single type. "DeviceAndServer" takes the
                    // source's DefaultAuthType, and "DeviceAndExtServer" becomes "Device". Any
                    // other value passes through unchanged.
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        // DefaultAuthType is copied as it is, with no second mapping. If it also
                        // held "DeviceAndServer" or "DeviceAndExtServer", that text would reach
                        // dest unchanged.
                        dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                    }
                    else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                    {
                        // This branch writes a fixed literal and ignores DefaultAuthType.
                        dest.AuthMode.AuthType = "Device";
                    }
                    else
                    {
                        // All other values, including an empty string or null, are copied without
                        // checking.
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    // The remaining AuthMode fields are copied whichever AuthType branch was
                    // taken.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;

                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                    //ServerSetting
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        // The server identity fields (domains, NDS tree and context, password
                        // flag, default domain) are copied directly with no validation.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The list is rebuilt from scratch on every call, so entries already in
                        // dest are dropped rather than duplicated. Source order is kept.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // The loop runs i from 0 to Count - 1 inclusive. A count of 3 gives i = 0,
                        // 1 and 2, and an empty source list skips the loop, leaving dest with the
                        // fresh empty list.
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            // Each item goes through ConvertList, so every dest entry is a new V41
                            // object and shares no reference with the source item. A null source
                            // element would throw inside ConvertList.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                        }

                        //FunctionLimit
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            // IsEnableBox and IsEnableScanToUsb have no string counterpart below,
                            // so the values copied here are final. The print, scan, print-send,
                            // copy and fax-send flags copied alongside them do not survive.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            // "FaxOnly" is written as "Off", so manual address input is disabled
                            // for every destination type, not only fax.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput == "FaxOnly")
                            {
                                // Only the exact text "FaxOnly" is mapped. The string comparison
                                // is ordinal and case-sensitive, so "faxonly" would be copied as
                                // it is.
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = "Off";
                            }
                            else
                            {
                                // Every other value is copied unchanged, including an empty string
                                // or null.
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                            }
                            // These four flags are copied once and not revisited, so their final
                            // value is the source value.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                            // These string settings are applied after the Boolean copies above and
                            // override them. Any value other than "Off", including "BlackOnly" or
                            // an empty string, turns the function on. For print, print-send, copy,
                            // scan and fax-send, the result therefore depends only on the "2"
                            // values.
                                //Print
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                                {
                                    // The test uses C# string ==, which is exact and
                                    // case-sensitive. "off" or " Off" therefore does not match and
                                    // leaves the function enabled.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                                }
                                else
                                {
                                    // A null EnablePrint2 also lands here, because null == "Off"
                                    // is false, so a missing value enables printing.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                                }
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                                {
                                    // Same rule for print-send: only the exact text "Off" disables
                                    // it.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                                }
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                                {
                                    // Same rule for copy.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                                }
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                                {
                                    // Same rule for scan. IsEnableScan was copied from the Boolean
                                    // earlier, and this line replaces that value.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                                }
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                                {
                                    // Same rule for fax-send. This is the last write to the
                                    // server-side function limit flags.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                                }
                //TrackMode
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // "UserSelect" is resolved by IsNeedTrack: True gives
                    // "OnWithUserAuthentication" and False gives "None". All other track types
                    // pass through unchanged.
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        // IsNeedTrack is read only here. For any track type other than
                        // "UserSelect" the argument has no effect.
                        if (IsNeedTrack)
                        {
                            // For example, a source TrackType of "UserSelect" with IsNeedTrack
                            // true ends as "OnWithUserAuthentication".
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            // The same source with IsNeedTrack false ends as "None".
                            dest.TrackMode.TrackType = "None";
                        }
                    }

                //PublicSetting
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // The public user identity fields, including Password and OverWritePassword,
                    // are copied as they are, with no transformation or check.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    // IconID closes the public user identity fields. The track values above are
                    // also copied directly, with no mapping like the one applied to TrackMode.
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                    //TotalPrint
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        // The total print limit is copied directly and is not derived from any of
                        // the permission strings below.
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                    //BWPrint
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        // BwPrint.IsPrint copied here is replaced by the "All"/"BlackOnly" check
                        // near the end. Only IsLimitOn and Limit keep their source values.
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    //ColorPrint
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        // ColorPrint.IsPrint is likewise replaced later, while its IsLimitOn and
                        // Limit stay as copied.
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        // The ColorSend.IsSend value copied next is also replaced later, by the
                        // scan and fax-send check.
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    //ColorSend
                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                    //FunctionLimit
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                        // The public user function limits follow the same pattern as the server
                        // ones: Boolean copies first, then the string overrides below.
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                        // IsEnableBox has no string counterpart, so this copy is final.
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        // As for the server setting, "FaxOnly" is written as "Off".
                        if (source.PublicUserSetting.FunctionLimit.EnableAddressManualInput == "FaxOnly")
                        {
                            // Matching is exact and case-sensitive here too.
                            dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = "Off";
                        }
                        else
                        {
                            // Other values, empty or null included, are copied unchanged.
                            dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                        }
                        // These five flags are copied once and never overwritten.
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                        // The same override applies here: the "2" values replace the Boolean flags
                        // copied just above.
                            //Print
                            if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // Only the exact text "Off" disables public user printing. Null,
                                // empty, "All" or "BlackOnly" all enable it.
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = true;
                            }
                            if (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "Off")
                            {
                                // Same rule for print-send.
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = true;
                            }
                            if (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "Off")
                            {
                                // Same rule for copy.
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = true;
                            }
                            if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off")
                            {
                                // Same rule for scan.
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = true;
                            }
                            if (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                // Same rule for fax-send. The same fax-send string feeds the
                                // colour send decision below.
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = true;
                            }
                            // Print permission is taken from the most permissive of print,
                            // print-send and copy. Any "All" allows colour and black-and-white;
                            // otherwise any "BlackOnly" allows black-and-white only; otherwise
                            // both are off. For example, Print "BlackOnly" with Copy "All" gives
                            // both True, because "All" is checked first.
                            if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All"  || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All"  || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All")
                            {
                                // This is the only branch that enables colour printing, and it
                                // matches the exact, case-sensitive text "All".
                                dest.PublicUserSetting.ColorPrint.IsPrint = true;
                                dest.PublicUserSetting.BwPrint.IsPrint = true;
                            }
                            else if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly"  || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly"  || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly")
                            {
                                // This branch is reached only when none of the three values is
                                // "All". For example, Print "Off", PrintSend "BlackOnly" and Copy
                                // "Off" give colour false and black-and-white true.
                                dest.PublicUserSetting.ColorPrint.IsPrint = false;
                                dest.PublicUserSetting.BwPrint.IsPrint = true;
                            }
                            else
                            {
                                // This branch covers all three values being "Off", and also empty,
                                // null or any other text. Values that enable a function above can
                                // therefore still leave both print flags false here; for example,
                                // Print "" gives IsEnablePrint true but both IsPrint flags false.
                                dest.PublicUserSetting.ColorPrint.IsPrint = false;
                                dest.PublicUserSetting.BwPrint.IsPrint = false;
                            }
                            // Colour send is off only when both scan and fax-send are "Off". For
                            // example, Scan "Off" with FaxSend "BlackOnly" still gives IsSend
                            // True.
                            if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off" &&  source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                // Both values must be exactly "Off" to reach this branch.
                                dest.PublicUserSetting.ColorSend.IsSend = false;
                            }
                            else
                            {
                                // Empty, null or any other text in either value counts as not
                                // "Off" and keeps colour send on.
                                dest.PublicUserSetting.ColorSend.IsSend = true;
                            }

            // This is the same reference the caller now holds in dest, whether it was passed in or
            // created at the top.
            return dest;
        }

        /// <summary>
        /// Copies the index, entry and domain of one Active Directory domain item into a new V41
        /// item.
        /// </summary>
        public static DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {

            // A new V41 object is built on each call, and only these three properties are set from
            // the source. Any other properties keep whatever the V41 constructor gives them. A
            // null source throws NullReferenceException.
            return new DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain };

        }
    }
}
