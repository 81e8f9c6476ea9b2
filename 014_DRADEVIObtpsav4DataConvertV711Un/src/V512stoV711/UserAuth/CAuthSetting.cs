
/*
 * Copies an authentication configuration from the V512s data model into the V711 model.
 * ConvertItem walks through common mode, auth mode with its server settings, track mode and the
 * public user setting, in that order. It assigns each dest property from the matching source
 * property and calls ConvertList once per Active Directory domain entry to build fresh entries.
 * Besides straight copies, it fills the V711 string permission fields from booleans: server-level
 * rules give only "All" or "Off", and public-user rules also weigh the colour and black-and-white
 * flags. The result is written back through the ref parameter and also returned.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V512stoV711.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;

    /// <summary>
    /// Converts the V512s authentication settings to V711. It copies each field and derives the V711
    /// string permission fields (EnablePrint2, EnableScan2 and the rest) from the V512s booleans.
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// V512s-V711へ全ての項目を変換する
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>ConvertItemメソッドのパラメータであり、destパラメータを返す。</returns>
        public static DataObjectV711.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV512s.Device.UserAuth.CAuthSetting source, ref DataObjectV711.Device.UserAuth.CAuthSetting dest)
        {
            // Loop index for the domain list copy; nothing else in the method uses it.
            int i = 0;
            // When dest is Nothing, a new object is created and written back through ByRef.
            // Otherwise its nested objects (CommonMode, AuthMode, TrackMode, PublicUserSetting)
            // are overwritten in place and must already exist.
            if ((dest == null))
            {
                // The statements below use dest's nested objects without creating them, so this
                // path relies on the V711 constructor to allocate CommonMode, AuthMode, TrackMode
                // and PublicUserSetting; otherwise the first assignment throws.
                dest = new DataObjectV711.Device.UserAuth.CAuthSetting();
            }

                //common mode
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    // Source nested objects are also read without null checks. A source whose
                    // CommonMode, AuthMode, TrackMode or PublicUserSetting is null makes the
                    // method throw part-way, leaving dest partly overwritten.
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                //Auth Mode
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    // AssignedAuthUser and IsPublicUser are copied separately from
                    // PublicUserSetting below; nothing here ties the two together.
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                    //Server Setting
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        // The single domain fields and DefaultActiveDirectoryDomain are copied
                        // separately from the domain list, with no check that the default names an
                        // entry in that list.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The domain list is always replaced by a new one built from the source in
                        // the same order, so entries already in dest are dropped rather than
                        // merged. The source list must not be Nothing, because its Count is read.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();
                        // With Count 0 the upper bound is -1, so the body never runs and dest ends
                        // with an empty list. With Count 3 the loop visits indexes 0, 1 and 2.
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            // Add appends, so an entry's position in dest matches i only because
                            // the list was just replaced with a new, empty one.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                        }
                            // All twelve server-level FunctionLimit booleans are copied unchanged.
                            // Only five of them (print, scan, print-send, copy and fax send) also
                            // get a string counterpart below.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;

                            // At server level each string field depends only on the matching
                            // boolean: True gives "All" and False gives "Off". "BlackOnly" is
                            // never produced here.
                            if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true))
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
                            }
                            if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true))
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
                            }
                            if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true))
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
                            }
                            if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true))
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
                            }
                            // Every if at this level has an else, so all five server-level strings
                            // are overwritten on each call. For example, IsEnablePrint False
                            // yields "Off" whatever dest held before.
                            if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true))
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
                            }

                //Track mode
                dest.TrackMode.TrackType = source.TrackMode.TrackType;

                //PublicUserSetting
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    // The password is copied as stored, together with OverWritePassword, with no
                    // conversion applied.
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // TargetTrackType, TrackID and TrackName are copied separately from
                    // TrackMode.TrackType above, with no check that they agree.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                        // Limits are copied unchanged, with no range check.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        // TotalPrint has no IsPrint flag here. Only the BwPrint and ColorPrint
                        // IsPrint values feed the print, print-send and copy strings below.
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                        // ColorSend.IsSend is the only send-side colour flag copied, and it later
                        // decides between "All" and "BlackOnly" for scan and fax send.
                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                        // The plain boolean flags are copied first. The string fields below
                        // combine them with this public user's colour flags.
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        // No string field is derived for address manual input, box, scan-to-USB,
                        // auth device, mobile print, USB read or web browser; those stay booleans
                        // only.
                        dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;

                        // Enabled printing becomes "All" when colour printing is allowed and
                        // "BlackOnly" when only black-and-white is. When neither IsPrint flag is
                        // set, EnablePrint2 is not assigned and keeps whatever value dest already
                        // held.
                        if ((source.PublicUserSetting.FunctionLimit.IsEnablePrint == true))
                        {
                            // The colour check comes first. For example, IsEnablePrint True with
                            // ColorPrint.IsPrint True gives "All" even when BwPrint.IsPrint is
                            // False.
                            if ((source.PublicUserSetting.ColorPrint.IsPrint == true))
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                            }
                            else if ((source.PublicUserSetting.BwPrint.IsPrint == true))
                            {
                                // Reached only with ColorPrint.IsPrint False and BwPrint.IsPrint
                                // True.
                                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            // A disabled function yields "Off" whatever the colour flags say.
                            dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
                        }
                        // Print-send follows the ColorPrint and BwPrint flags, not ColorSend. It
                        // has the same three outcomes and the same unassigned case as printing.
                        if ((source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true))
                        {
                            // Example: IsEnablePrintSend True, ColorSend.IsSend True,
                            // ColorPrint.IsPrint False and BwPrint.IsPrint True gives "BlackOnly",
                            // because ColorSend is not consulted.
                            if ((source.PublicUserSetting.ColorPrint.IsPrint == true))
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                            }
                            else if ((source.PublicUserSetting.BwPrint.IsPrint == true))
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
                        }
                        // Scan checks only ColorSend, so an enabled scan is always at least
                        // "BlackOnly". For example, IsEnableScan True with ColorSend.IsSend False
                        // gives "BlackOnly".
                        if ((source.PublicUserSetting.FunctionLimit.IsEnableScan == true))
                        {
                            if ((source.PublicUserSetting.ColorSend.IsSend == true))
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "All";
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
                        }
                        // Copy is derived exactly like printing, from the ColorPrint and BwPrint
                        // flags, including the unassigned case.
                        if ((source.PublicUserSetting.FunctionLimit.IsEnableCopy == true))
                        {
                            // When both IsPrint flags are False, EnableCopy2 keeps the
                            // constructor's value for a newly created dest, but the earlier value
                            // for a reused one. So the same source can give different results
                            // depending on what was passed in.
                            if ((source.PublicUserSetting.ColorPrint.IsPrint == true))
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                            }
                            else if ((source.PublicUserSetting.BwPrint.IsPrint == true))
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
                        }
                        // Fax send is derived like scan, from ColorSend only, so it is always
                        // assigned.
                        if ((source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true))
                        {
                            // Fax send reads the same ColorSend flag as scan, so when both
                            // IsEnableScan and IsEnableFaxSend are True, EnableScan2 and
                            // EnableFaxSend2 always match.
                            if ((source.PublicUserSetting.ColorSend.IsSend == true))
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "All";
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off";
                        }



            // No copy of dest is made: a caller-supplied dest is changed in place, and the same
            // reference comes back.
            return dest;
        }

        /// <summary>
        /// Builds a new domain entry from Index, Entry and the domain name, so dest never shares an
        /// entry object with source.
        /// </summary>
        public static CActiveDirectoryDomainInfo ConvertList(DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Source is read without a null check, so a null element of the source list throws
            // here. The three values are set by an object initializer right after the
            // parameterless constructor runs.
            return new CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain };
        }
    }
}
