// Written from the V421toV79 copy of this class in DataConvertV79 (020), read as V7.27.
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V421toV727.UserAuth
{
    using V727 = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;
    using V421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth;
    using V727Para = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter;
    using V421Para = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter;

    /// <summary>
    /// Converts the user authentication and tracking settings. Most members are copied unchanged,
    /// and the V727 string fields EnablePrint2, EnableCopy2, EnableScan2, EnablePrintSend2 and
    /// EnableFaxSend2 are derived from the V421 booleans.
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// Convert all properties of Device User Auth AuthSetting object.
        /// </summary>
        /// <param name="source">Source object.</param>
        /// <param name="dest">Destination object.</param>
        /// <returns>User AuthSetting object.</returns>
        public static V727.CAuthSetting ConvertItem(V421.CAuthSetting source, ref V727.CAuthSetting dest)
        {
            // iLoop is used only by the Active Directory domain loop below. It is declared at
            // method scope and starts at 0, so the loop always begins from the first source entry.
            int iLoop = 0;

            //If Destination is nothing, create new instance of Destination
            //Khác nothing thì phải sử dụng instance của Destination, không được tạo instance mới.
            if (dest == null)
            {
                // Only the members written below are set, so anything else an existing dest holds
                // is kept.
                dest = new V727.CAuthSetting();
            }

                //'Convert CCommonMode: not changed
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    // Nothing here checks source or its nested objects for null.
                    // source.CommonMode, source.AuthMode and source.PublicUserSetting, and the
                    // matching dest members, must already hold objects, or these assignments
                    // throw.
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                //'Convert CAuthMode: not changed
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    // AuthMode members are copied one by one into the existing dest.AuthMode
                    // object, so that object and any member not listed here stay as they were.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                        // ServerSetting is filled in place rather than replaced, so only the
                        // fields listed here, the domain list and the FunctionLimit flags below
                        // change in dest.AuthMode.ServerSetting.
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        // The default domain is copied as a plain value. It is not checked against
                        // the domain list rebuilt just below.
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The domain list is replaced, not merged. Domains already in dest are
                        // dropped, and the source entries are converted one by one in their
                        // original order.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new V727Para.CActiveDirectoryDomainInfoList();
                        // The bound is Count - 1, so an empty source list skips the loop and
                        // leaves dest with the new, empty list. The source list must be non-null,
                        // since its Count is read directly.
                        for (iLoop = 0; iLoop <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; iLoop++)
                        {
                            // ConvertList builds a fresh V727 entry for each source entry, so dest
                            // holds new entry objects. Only their field values come from the
                            // source entries.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[iLoop]));
                        }
                            // The server-side booleans are copied first. The five string fields
                            // derived below read the source booleans, not these copies, so moving
                            // this block would not change the result.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            // IsEnableBox, IsEnableScanToUsb and IsEnableAddressManualInput are
                            // copied only as booleans. None of them gets a derived string field.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;

                            //2009.11.18 GetDeviceSetting In Version 3.00
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true)
                            {
                                // On the server side each string is set from its boolean alone:
                                // True gives "All" and False gives "Off". "BlackOnly" is never
                                // produced here, unlike the public user block below.
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
                            }
                            // Each string has an explicit else branch, so every server-side string
                            // field is overwritten on each call. No value left in dest survives.
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
                            }
                            // For example, IsEnablePrintSend = False gives EnablePrintSend2 =
                            // "Off", whatever IsEnablePrint or any colour setting holds.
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
                            // The five checks are independent and can be reordered. Each one reads
                            // a single source boolean and writes a single dest string.
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
                            }
                //'Convert CTrackMode: not changed
                dest.TrackMode.TrackType = source.TrackMode.TrackType;
                //'Convert CAuthUserSetting
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // The public user settings are copied into the existing dest.PublicUserSetting
                    // object, so it must be non-null for an existing dest.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    // The password and its overwrite flag are copied as stored, with no change of
                    // form.
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // The track fields are copied as they are, without any check that TrackID
                    // matches a track in another collection.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                    // The limit values and on/off flags are copied in pairs, so a limit is carried
                    // over even when its IsLimitOn is False.
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    // BwPrint.IsPrint and ColorPrint.IsPrint are copied here and are also read
                    // again from source below to choose EnablePrint2, EnablePrintSend2 and
                    // EnableCopy2.
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    // ColorSend.IsSend is the only input, besides the function booleans, that
                    // decides EnableScan2 and EnableFaxSend2 below.
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                        // These booleans are copied unchanged. Each enabled one then selects a
                        // colour-dependent string below, and each disabled one gives "Off".
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

                        //update version 3.0 modify data
                        if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
                        {
                            // Colour wins over black and white. With IsEnablePrint = True,
                            // ColorPrint.IsPrint = True gives "All" whatever BwPrint.IsPrint
                            // holds.
                            if (source.PublicUserSetting.ColorPrint.IsPrint)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint)
                            {
                                // "BlackOnly" is chosen only when colour printing is off and
                                // black-and-white printing is on. If IsEnablePrint is True but
                                // both IsPrint flags are False, EnablePrint2 is not assigned and
                                // keeps the value dest already held.
                                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            // "Off" depends only on IsEnablePrint = False. The colour flags are
                            // not consulted in that case.
                            dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
                        }
                        // Print sending follows the print colour flags, not ColorSend.
                        if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
                        {
                            if (source.PublicUserSetting.ColorPrint.IsPrint)
                            {
                                // For example, IsEnablePrintSend = True with ColorPrint.IsPrint =
                                // True gives "All", even if ColorSend.IsSend is False.
                                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint)
                            {
                                // As with print, an enabled print send with both IsPrint flags
                                // False leaves EnablePrintSend2 unassigned.
                                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
                        }
                        // Scan and FaxSend depend only on ColorSend.IsSend. So an enabled function
                        // always gets "All" or "BlackOnly" and never keeps an earlier value.
                        if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
                        {
                            // For example, IsEnableScan = True with ColorSend.IsSend = False gives
                            // "BlackOnly". Setting IsSend to True gives "All".
                            if (source.PublicUserSetting.ColorSend.IsSend)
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
                            // A disabled scan gives "Off" whatever ColorSend.IsSend holds.
                            dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
                        }
                        // Copy uses the same print colour flags as Print. A user allowed only
                        // black and white printing can copy only in black and white.
                        if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
                        {
                            // For example, IsEnableCopy = True, ColorPrint.IsPrint = False and
                            // BwPrint.IsPrint = True gives "BlackOnly".
                            if (source.PublicUserSetting.ColorPrint.IsPrint)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint)
                            {
                                // If both IsPrint flags are False while copy is enabled,
                                // EnableCopy2 is not assigned here and keeps its previous dest
                                // value.
                                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
                        }
                        // Fax send uses the same rule as scan. It has an else on the inner check
                        // too, so every enabled fax send gets a value.
                        if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
                        {
                            if (source.PublicUserSetting.ColorSend.IsSend)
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
                            // "Off" is written only for a disabled fax send. The colour send flag
                            // has no effect in that case.
                            dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off";
                        }

            // The returned object is the one also stored in the caller's dest variable through
            // ref, whether it was passed in or created above.
            return dest;
        }
        /// <summary>
        /// Convert list from old to destination.
        /// </summary>
        /// <param name="source">List source.</param>
        /// <returns>CActiveDirectoryDomainInfo old to CActiveDirectoryDomainInfo new.</returns>
        public static V727Para.CActiveDirectoryDomainInfo ConvertList(V421Para.CActiveDirectoryDomainInfo source)
        {
            // Each entry becomes a new object. Index is copied as it is, not renumbered by list
            // position.
            V727Para.CActiveDirectoryDomainInfo Result = new V727Para.CActiveDirectoryDomainInfo();
            // The source entry must be non-null, because its members are read without a check.
            Result.Index = source.Index;
            Result.Entry = source.Entry;
            // Entry and ActiveDirectoryDomain are copied by value assignment with no change of
            // form. Two source entries with the same domain give two separate destination entries.
            Result.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return Result;
        }
    }
}
