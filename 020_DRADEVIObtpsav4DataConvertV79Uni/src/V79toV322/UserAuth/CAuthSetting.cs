
/*
 * Converts a V79 user-authentication setting into its V322 form in one pass. ConvertItem copies
 * the common mode, the auth mode with its server settings, the track mode and the public user
 * settings field by field. It calls ConvertList once for each Active Directory domain entry. Most
 * values copy straight across, but the DeviceAndServer and DeviceAndExtServer auth types are
 * folded, and UserSelect tracking is resolved by the caller's flag. The boolean function limits
 * are first copied and then rebuilt from the string limits, so the string-derived values are the
 * ones that remain. Both methods are static and keep no state between calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV322.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;


    /// <summary>
    /// Converts authentication, tracking and public user settings, folding values the older format
    /// cannot hold into ones it can.
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// Fills dest in place and returns it. A Nothing dest is created and handed back ByRef.
        /// CommonMode, AuthMode.ServerSetting, TrackMode and PublicUserSetting must exist in both
        /// source and dest.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {

            // Counter for the one domain-list loop below.
            int i = 0;

            // When dest already exists, only the fields assigned below change. Any dest member not
            // assigned here keeps the value it held before the call.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting();
            }

                //-------------------------------------------------
                //   配列 CCommonMode
                //-------------------------------------------------
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    // These three common-mode fields carry no mapping between versions and are
                    // copied unchanged.
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;


                //-------------------------------------------------
                //   配列 CAuthMode
                //-------------------------------------------------
                    // "DeviceAndServer" takes the source's DefaultAuthType, and
                    // "DeviceAndExtServer" collapses to "Device". Any other value passes through
                    // unchanged.
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        // DefaultAuthType is copied without any check. For example, AuthType
                        // "DeviceAndServer" with DefaultAuthType "Device" gives "Device", and a
                        // DefaultAuthType that itself holds "DeviceAndServer" reaches dest
                        // unchanged.
                        dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                    }
                    else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                    {
                        // DefaultAuthType is not consulted here, so "DeviceAndExtServer" always
                        // becomes "Device" whatever the default holds.
                        dest.AuthMode.AuthType = "Device";
                    }
                    else
                    {
                        // C# string == is ordinal and case-sensitive. A differently cased value
                        // such as "deviceandserver" lands here and is copied unchanged, and so
                        // does a null AuthType.
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }

                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                        // Server settings are copied without reference to the folded AuthType
                        // above. ServerType and the domain fields survive even when AuthType
                        // became "Device".
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        // The default domain is copied as a plain string and is not checked
                        // against the domain list rebuilt next.
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // A new list is assigned on each call, so earlier domain entries in dest
                        // are discarded. Entries keep source order, and the source list must not
                        // be Nothing.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // The bounds run from 0 to Count - 1 inclusive, so an empty source list
                        // leaves the new dest list empty. With three source entries, i takes 0, 1
                        // and 2.
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            // ConvertList builds a fresh V322 entry for each element, so dest
                            // never shares entry objects with source.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                        }
                            // Of these eight copies, only IsEnableBox, IsEnableAddressManualInput
                            // and IsEnableScanToUsb survive. The other five are overwritten below
                            // from the string fields.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        //------------------------
                        // BLACK ONLY OFF増え分 RESET
                        //------------------------
                            // PRINT
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // Any value other than "Off" enables the function, including
                                // "BlackOnly" and "All". Nothing also enables it, because VB
                                // compares Nothing equal to an empty string. For example,
                                // EnablePrint2 = "BlackOnly" gives IsEnablePrint = True.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }
                            // PRINTSEND
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }
                            // COPY
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }
                            // SCAN
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                // The boolean read earlier plays no part here. For example, source
                                // IsEnableScan = False with EnableScan2 = "BlackOnly" yields True.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }
                            // FAXSEND
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                // After these five tests, each server limit boolean is True unless
                                // its string is exactly "Off". For example, print, print-send,
                                // copy, scan and fax set to "Off", "All", "BlackOnly", "Off",
                                // "All" give False, True, True, False, True.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }

                //-------------------------------------------------
                //   配列 CTrackMode
                //-------------------------------------------------
                    // The type is copied first and then tested on dest, so only "UserSelect" gets
                    // rewritten. Every other value passes through.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;

                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        // "UserSelect" is resolved by the caller's option: True gives tracking
                        // with user authentication, and False gives "None".
                        if (IsNeedTrack)
                        {
                            // Only here does IsNeedTrack matter. For every other track type the
                            // flag is ignored.
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }
                    }


                //-------------------------------------------------
                //   配列 CAuthUserSetting
                //-------------------------------------------------
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // The public user's identity and tracking fields copy straight across.
                    // TargetTrackType, TrackID and TrackName get none of the UserSelect resolution
                    // applied to TrackMode.TrackType, and they are kept even when tracking
                    // resolved to "None".
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    //-------------------------
                    //   配列 TotalPrint
                    //-------------------------
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        // Counter limits are copied with no range check. They are independent of
                        // the function-limit strings handled below, so a limit can stay on for a
                        // function that ends up disabled.
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                    //-------------------------
                    //   配列 BwPrint
                    //-------------------------
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        // This IsPrint copy is provisional. Every branch of the If/ElseIf/Else
                        // block further down reassigns both BwPrint.IsPrint and
                        // ColorPrint.IsPrint, so the source booleans never reach the result.
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                    //-------------------------
                    //   配列 ColorPrint
                    //-------------------------
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                        // As with the server limits, only Box, AddressManualInput and ScanToUsb
                        // keep these copied values. The other five are recomputed below.
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    //------------------------
                    // BLACK ONLY OFF増え分 RESET
                    //------------------------
                        // PRINT
                        if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "Off")
                        {
                            // Same rule as for the server limits: only "Off" disables.
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = true;
                        }
                        // PRINTSEND
                        if (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = true;
                        }
                        // COPY
                        if (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = true;
                        }
                        // SCAN
                        if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = true;
                        }
                        // FAXSEND
                        if (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = false;
                        }
                        else
                        {
                            // This is the same five-way rebuild as for the server limits. The
                            // public-user strings are read again just below to set the IsPrint and
                            // IsSend values, so each string drives more than one output.
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = true;
                        }
                        //---------------------------------------------------------------
                        // ColorPrint.IsPrint、BwPrint.IsPrintはSelect時にTrueにする
                        //---------------------------------------------------------------
                        if ((source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All") ||  (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All") ||  (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All"))
                        {
                            // This overrides the IsPrint values copied above. ColorPrint.IsPrint
                            // ends up True in every branch. BwPrint.IsPrint is False only when
                            // none of print, print-send and copy is "All" or "BlackOnly". For
                            // example, all three "Off" gives BwPrint.IsPrint = False.
                            dest.PublicUserSetting.ColorPrint.IsPrint = true;
                            // Any one of the three strings at "All" is enough, and the rest are
                            // not inspected. Because "All" is tested first, print "All" with copy
                            // "BlackOnly" takes this branch.
                            dest.PublicUserSetting.BwPrint.IsPrint = true;
                        }
                        else if ((source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly") ||  (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly") ||  (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly"))
                        {
                            // The result here is the same as for "All". This branch is reached
                            // when none of the three is "All" and at least one is exactly
                            // "BlackOnly".
                            dest.PublicUserSetting.ColorPrint.IsPrint = true;
                            dest.PublicUserSetting.BwPrint.IsPrint = true;
                        }
                        else
                        {
                            // This is also reached when the three strings are null or hold a value
                            // other than "All" or "BlackOnly", such as a differently cased
                            // spelling.
                            dest.PublicUserSetting.ColorPrint.IsPrint = true;
                            dest.PublicUserSetting.BwPrint.IsPrint = false;
                        }
                        // Both tests use ordinal ==, so a null EnableScan2 or EnableFaxSend2 fails
                        // the "Off" check and sets IsSend to True.
                        if ((source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off") && (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off"))
                        {
                            // This overrides the copied IsSend value. It is False only when scan
                            // and fax send are both "Off". Scan "BlackOnly" with fax "Off" gives
                            // True.
                            dest.PublicUserSetting.ColorSend.IsSend = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.ColorSend.IsSend = true;
                        }

            // The object returned is the same one held by the ref parameter, so the caller can
            // read the result from either.
            return dest;

        }

        //***************************************************
        //   CAuthMode 二次構造体のコレクションを変換する
        //***************************************************
        public static DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {

            // Copies one domain entry. Index is carried over as-is, not renumbered by list
            // position.
            DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
                // Entry and ActiveDirectoryDomain are copied unchanged. The source entry is only
                // read, never modified.
                dest.Index = source.Index;
                dest.Entry = source.Entry;
                dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            // Each call returns a new object, and ConvertItem appends it at the same position the
            // entry had in the source list.
            return dest;
        }

    }

}
