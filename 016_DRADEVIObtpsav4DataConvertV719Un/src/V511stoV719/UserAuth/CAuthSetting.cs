// Written from the V511stoV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V511stoV719.UserAuth
{
    /// <summary>
    /// Stateless static helpers that turn an older-format authentication setting into the
    /// newer-format one. ConvertItem walks the whole setting, and ConvertList converts one Active
    /// Directory domain entry for it. Unlike CTrack.ConvertTrackSetting, nothing here takes a
    /// monochrome flag, so the derived permission strings depend only on the source values.
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// Copies source into dest and returns dest. dest is also written back through ByRef, so a
        /// Nothing argument receives the new object. Nested objects of dest such as CommonMode,
        /// AuthMode, ServerSetting and FunctionLimit are written to, never created, so they must
        /// already exist. Source and all its nested members must be non-null.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting dest)
        {

            // Method-scope loop counter, used only by the domain list loop below; it is reset to 0
            // there before each use.
            int iIndex = 0;

            // A freshly created dest is written through its nested objects at once. The conversion
            // therefore works on a new object only if the newer type's constructor fills
            // CommonMode, AuthMode, TrackMode and PublicUserSetting, with their own sub-objects.
            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting(); }
                    // The common-mode values are assigned unchanged, with no value mapping, unlike
                    // the edit flag that CCommon.GetEditFlag maps case by case.
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                    // The AuthMode scalars are copied before ServerSetting. The order within this
                    // group does not matter, because each line writes a different field.
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                        // Both ActiveDirectoryDomain and DefaultActiveDirectoryDomain are carried
                        // over as single values, separately from the domain list that is rebuilt
                        // just below.
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The domain list is replaced, not appended to, so entries already in a
                        // reused dest are dropped. An empty source list yields an empty list.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();

                        // The bound is Count - 1 with <=. With 3 source entries, iIndex runs 0, 1,
                        // 2, so dest entry n comes from source entry n. With 0 entries, the bound
                        // is -1 and the body never runs. A Nothing source list fails on Count.
                        for (iIndex = 0; iIndex <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; iIndex++)
                        {
                            // Each entry becomes a new object via ConvertList, in source order.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[iIndex]));
                        }
                            // The boolean function flags are copied unchanged, and the dest keeps
                            // them alongside the derived strings below. Only copy, scan,
                            // print-send, fax-send and print get a string counterpart; box, USB,
                            // address input, auth device, mobile print, USB read and web browser
                            // stay boolean only.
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

                            // Server-based auth maps each permission to only "All" or "Off". No
                            // colour limits are read here, so "BlackOnly" never appears for these
                            // fields.
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true)
                            {
                                // Example: IsEnableCopy True gives "All" and False gives "Off".
                                // The result does not depend on the ColorPrint or BwPrint values
                                // of the public user.
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
                            }
                            // Each of these five blocks writes a distinct string field from its
                            // own boolean, so they can be reordered without changing the result.
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
                            }
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
                            }
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
                            }
                            // Print is handled last here, but it is derived in the same way as the
                            // other four. Every one of the five server strings is assigned on
                            // every call, so no earlier value in a reused dest survives.
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
                            }

                    // Of TrackMode, only TrackType is transferred by this method.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;

                    // Identity fields of the public user are carried over as they are, with no
                    // validation or conversion.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    // Password and OverWritePassword are copied independently; the flag does not
                    // decide whether the password is carried over.
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // The tracking target and icon fields are copied unchanged after the password.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                        // The IsPrint and IsSend values copied in this group are the same source
                        // values that later decide the public user's EnablePrint2,
                        // EnablePrintSend2, EnableCopy2, EnableScan2 and EnableFaxSend2.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                    //function
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                        // As with the server setting, each boolean is kept in dest, and the
                        // strings derived below are extra fields rather than replacements.
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                        // Print becomes "All" when colour printing is allowed, else "BlackOnly"
                        // when only black-and-white is. If the function is enabled but neither
                        // IsPrint flag is true, EnablePrint2 is not assigned and keeps whatever
                        // dest already held. Example: IsEnablePrint True, ColorPrint.IsPrint
                        // False, BwPrint.IsPrint True gives "BlackOnly".
                        if (source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
                        {
                            // Colour is tested before black-and-white. With both IsPrint flags
                            // True the result is "All", and "BlackOnly" is reached only when
                            // ColorPrint.IsPrint is False.
                            if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            // A disabled function is "Off" whatever the colour flags say. Example:
                            // IsEnablePrint False with ColorPrint.IsPrint True still gives "Off".
                            dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
                        }
                        // Print-send follows the print colour flags, not ColorSend. It has the
                        // same unassigned case when neither print flag is true.
                        if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
                        {
                            // Example: IsEnablePrintSend True, ColorPrint.IsPrint True gives "All"
                            // even when BwPrint.IsPrint is False.
                            if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
                        }
                        // Scan uses ColorSend.IsSend and always gets a value: "All" when colour
                        // send is allowed, otherwise "BlackOnly".
                        if (source.PublicUserSetting.FunctionLimit.IsEnableScan == true)
                        {
                            // The extra parentheses do not change the test. A ColorSend.IsSend of
                            // False gives "BlackOnly", never "Off", while the function is enabled.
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

                        // Copy is decided by the print colour flags, like print. This includes
                        // leaving EnableCopy2 unassigned when neither flag is true.
                        if (source.PublicUserSetting.FunctionLimit.IsEnableCopy == true)
                        {
                            // Example: IsEnableCopy True with both IsPrint flags True gives "All",
                            // the same as with colour alone.
                            if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
                        }

                        // Fax send follows ColorSend, like scan, so it always gets one of the
                        // three values.
                        if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true)
                        {
                            // Example: IsEnableFaxSend True, ColorSend.IsSend False gives
                            // "BlackOnly". IsEnableFaxSend False gives "Off" regardless of
                            // ColorSend.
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
            // The returned object is the same instance now held in the caller's dest variable, so
            // the caller may use either one.
            return dest;
        }

        /// <summary>
        /// Builds a new newer-format entry from Index, Entry and ActiveDirectoryDomain. source must
        /// not be Nothing.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A new entry is built on every call, so the rebuilt dest list shares no entry objects
            // with any other list. Only Index, Entry and ActiveDirectoryDomain are set, and any
            // other members keep the values the newer type's constructor gives them.
            return new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain };
        }
    }
}
