/*
 * Converts a v40 user-authentication settings object into its v77 form, copying section by
 * section: common mode, auth mode with its server settings and function limits, track mode, then
 * the public-user settings. ConvertItem drives the whole conversion and calls the ConvertList
 * overloads to build each Active Directory domain entry and authentication server entry. Most
 * source flags pass through CCommon.ChengeBoolean. The v77 "All", "BlackOnly" and "Off" fields are
 * derived from the source's IsEnable flags and colour settings. The v77 authentication server list
 * always ends up with exactly 20 entries, padded with blank indexed entries.
 */
using System;
using System.Linq;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.UserAuth
{
    /// <summary>
    /// Holds only static members, so no instance state is shared between conversions; each call
    /// works only on the objects passed in.
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// Fills dest from source and also returns it, so callers can use either the ref argument
        /// or the return value. Fields are written into the sub-objects dest already holds, such as
        /// CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode and PublicUserSetting,
        /// rather than replacing them. The two server-side lists are the exception and are always
        /// replaced. The source and every nested source section are read without null checks.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting ConvertItem(
            DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting source,
            ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting dest)
        {
            // Shared loop counter for the domain loop, the Active Directory server loop and the
            // padding loop; each loop resets it before use.
            int i = 0;

            // When the caller passes null, a new v77 object is created and handed back through the
            // ref parameter as well as the return value.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting();
            }

            // Keeps the source AuthType for the later decision on whether any authentication
            // server entries are built.
            string authType;

            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting psa77 = dest;
            // The edit flag is not copied directly but mapped through CCommon.GetEditFlag, because
            // the v40 and v77 flag types differ.
            psa77.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.GetEditFlag(source.EditFlag);

            // CommonMode
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CCommonMode psa77CommonMode = psa77.CommonMode;
            // LimitAction is copied as is, while the two NoAuth flags below are converted to the
            // v77 boolean form.
            psa77CommonMode.LimitAction = source.CommonMode.LimitAction;
            psa77CommonMode.IsNoAuthPrintOn = 
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            psa77CommonMode.IsNoAuthPullScanOn =
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

            // AuthMode
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthMode psa77AuthMode = psa77.AuthMode;
            // Read from the source here so the server-list branch further down tests the original
            // value, not whatever the dest property returns.
            authType = source.AuthMode.AuthType;
            psa77AuthMode.AuthType = source.AuthMode.AuthType;
            psa77AuthMode.IsListOn = 
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
            // AssignedAuthUser is carried over without conversion; the three flags around it go
            // through ChengeBoolean.
            psa77AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            psa77AuthMode.IsPublicUser = 
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            psa77AuthMode.IsBoxAdmin =
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

            // AuthMode/ServerSetting
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CServerSetting psa77ServerSetting = psa77AuthMode.ServerSetting;

            // AuthMode/ServerSetting/FunctionLimit
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CFunctionLimit psa77FunctionLimit = psa77ServerSetting.FunctionLimit;
            psa77FunctionLimit.IsEnablePrint = 
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            psa77FunctionLimit.IsEnableScan =
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            psa77FunctionLimit.IsEnableFaxSend =
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            psa77FunctionLimit.IsEnableCopy =
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            psa77FunctionLimit.IsEnablePrintSend =
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            psa77FunctionLimit.IsEnableBox =
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            // ScanToUsb and AddressManualInput already use the IsEnable names in the source and
            // are assigned directly, without ChengeBoolean.
            psa77FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
            psa77FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;

            // The v77-only "...2" fields are decided from the source's IsEnable* properties, not
            // from the converted Enable* values above. Any value other than true gives "Off". For
            // the server-side limit there is no black-only level: enabled maps straight to "All".
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true)
                psa77FunctionLimit.EnableCopy2 = "All";
            else
                psa77FunctionLimit.EnableCopy2 = "Off";

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true)
                psa77FunctionLimit.EnableScan2 = "All";
            else
                psa77FunctionLimit.EnableScan2 = "Off";

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true)
                psa77FunctionLimit.EnablePrintSend2 = "All";
            else
                psa77FunctionLimit.EnablePrintSend2 = "Off";

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true)
                psa77FunctionLimit.EnableFaxSend2 = "All";
            else
                psa77FunctionLimit.EnableFaxSend2 = "Off";

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true)
                psa77FunctionLimit.EnablePrint2 = "All";
            else
                psa77FunctionLimit.EnablePrint2 = "Off";

            // AuthMode/ServerSetting/ActiveDirectoryDomainInfo
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo psa77ActiveDirectoryDomainInfo = null;

            // AuthMode/ServerSetting
            psa77ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            // The domain and server fields are copied for every server type, so NTLM and NDS
            // values survive even when ServerType is ActiveDirectory.
            psa77ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            psa77ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            psa77ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            psa77ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            psa77ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            psa77ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

            // AuthMode/ServerSetting/ActiveDirectoryDomainInfoList
            psa77ServerSetting.ActiveDirectoryDomainInfoList = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();

            // Count minus one makes the inclusive loop visit every element; for an empty source
            // list it is -1 and the loop body never runs.
            int releaseLoop = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
            for (i = 0; i <= releaseLoop; i++)
            {
                // Reset before each call so ConvertList creates a new v77 object for every domain.
                // If the variable kept the previous object, the same instance would be overwritten
                // and added to the list again and again.
                psa77ActiveDirectoryDomainInfo = null;
                psa77ServerSetting.ActiveDirectoryDomainInfoList.Add(
                                ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref psa77ActiveDirectoryDomainInfo));
            }
            // p is the next position to fill in the 20-slot authentication server list. It starts
            // at 1 for the case where no server entry is built.
            int p = 1;

            // AuthMode/ServerSetting/AuthenticationServerInfoList
            psa77ServerSetting.AuthenticationServerInfoList = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfoList();

            // Only the "Server" auth type produces real server entries. For any other type, p
            // stays 1 and the list is filled with 20 blank entries.
            if (authType == "Server")
            {
                // A ServerType outside the three cases below adds nothing, so p stays 1 and the
                // padding loop again supplies all 20 entries.
                switch (source.AuthMode.ServerSetting.ServerType)
                {
                    case "ActiveDirectory":
                        // The main Active Directory server becomes entry "1", built from the
                        // server setting's own domain. p then moves to 2 for the per-domain
                        // entries that follow.
                        psa77ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        p = 2;

                        // Every source domain also becomes its own authentication server entry
                        // after the main one.
                        int myReleaseEnd = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
                        for (i = 0; i <= myReleaseEnd; i++)
                        {
                            // At most 19 domains are added here, so the main entry plus domains
                            // never exceeds 20. For example, 25 source domains give entries for
                            // the first 19 and p ends at 21, which skips padding. With 3 domains,
                            // p ends at 5 and padding adds 16 blanks.
                            if (i < 19)
                            {
                                // These entries take their Index from the source domain rather
                                // than from p, so p only counts entries and does not number them.
                                psa77ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                                p += 1;
                            }
                        }
                        break;
                    case "Nds":
                        // NDS gets a single entry from ConvertList, which sets only IsEntryInfo
                        // false and the edit flag for this server type. The other 19 slots come
                        // from padding.
                        psa77ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        p = 2;
                        break;
                    case "Ntlm":
                        // NTLM gets a single entry "1" named after the NTLM domain, followed by 19
                        // padded blanks.
                        psa77ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        p = 2;
                        break;
                }
            }

            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo authenticationServerInfo;
            // Padding runs only while fewer than 20 entries exist. p is 21 only after the main
            // Active Directory entry plus 19 domains.
            if (p <= 20)
            {
                // The inclusive bounds add 21 - p entries, which brings the list to exactly 20 in
                // every branch above. For example, p = 2 after an NDS entry adds indices 2 to 20.
                for (i = p; i <= 20; i++)
                {
                    authenticationServerInfo = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                    // Index is stored as a string. Each blank entry is numbered by its position in
                    // the list.
                    authenticationServerInfo.Index = i.ToString();
                    psa77ServerSetting.AuthenticationServerInfoList.Add(authenticationServerInfo);
                }
            }

            // TrackMode
            psa77.TrackMode.TrackType = source.TrackMode.TrackType;

            // PublicUserSetting
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthUserSetting psa77PublicUserSetting = psa77.PublicUserSetting;
            psa77PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            psa77PublicUserSetting.UserType = source.PublicUserSetting.UserType;
            psa77PublicUserSetting.Address = source.PublicUserSetting.Address;
            psa77PublicUserSetting.UserName = source.PublicUserSetting.UserName;
            // OverWritePassword and Password are carried over unchanged, with no conversion of the
            // stored value.
            psa77PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            psa77PublicUserSetting.Password = source.PublicUserSetting.Password;
            psa77PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            psa77PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
            psa77PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
            psa77PublicUserSetting.IconID = source.PublicUserSetting.IconID;

            // PublicUserSetting/FunctionLimit
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CFunctionLimit publicUserFunctionLimit = psa77PublicUserSetting.FunctionLimit;
            publicUserFunctionLimit.IsEnablePrint =
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            publicUserFunctionLimit.IsEnableScan =
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            publicUserFunctionLimit.IsEnablePrintSend =
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            publicUserFunctionLimit.IsEnableCopy =
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            publicUserFunctionLimit.IsEnableFaxSend =
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            publicUserFunctionLimit.IsEnableBox =
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            publicUserFunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
            publicUserFunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;

            // The public user's print level comes from the source colour and black-and-white print
            // flags. Colour allowed gives "All", otherwise black-and-white allowed gives
            // "BlackOnly". If neither is true, EnablePrint2 is not assigned and keeps whatever
            // value dest already held.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
            {
                // This reads the source ColorPrint, not the dest ColorPrint that is written
                // further down, so the order of the two sections does not change the result.
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    publicUserFunctionLimit.EnablePrint2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    publicUserFunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                publicUserFunctionLimit.EnablePrint2 = "Off";
            }

            // Print-send follows the same three-way rule as print, and likewise leaves the field
            // unassigned when enabled but neither colour nor black-and-white printing is allowed.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    publicUserFunctionLimit.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    publicUserFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                publicUserFunctionLimit.EnablePrintSend2 = "Off";
            }

            // Scan uses the colour-send flag instead of the print flags. When scanning is enabled,
            // any value other than true for colour send falls back to "BlackOnly", so the field is
            // always assigned here.
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan == true)
            {
                if (source.PublicUserSetting.ColorSend.IsSend == true)
                {
                    publicUserFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    publicUserFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                publicUserFunctionLimit.EnableScan2 = "Off";
            }

            // Copy reuses the print flags, so a public user with only black-and-white printing
            // allowed gets "BlackOnly" copying.
            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy == true)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    publicUserFunctionLimit.EnableCopy2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    publicUserFunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                publicUserFunctionLimit.EnableCopy2 = "Off";
            }

            // Fax send follows the scan rule: colour send gives "All", otherwise "BlackOnly", and
            // disabled gives "Off".
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true)
            {
                if (source.PublicUserSetting.ColorSend.IsSend == true)
                {
                    publicUserFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    publicUserFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                publicUserFunctionLimit.EnableFaxSend2 = "Off";
            }

            // PublicUserSetting/TotalPrint
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTotalPrint publicUserSettingTotalPrint = psa77PublicUserSetting.TotalPrint;
            // The numeric limit is copied as is; only its on/off switch goes through
            // ChengeBoolean.
            publicUserSettingTotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            publicUserSettingTotalPrint.IsLimitOn = 
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

            // PublicUserSetting/BwPrint
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CBwPrint publicUserSettingBwPrint = psa77PublicUserSetting.BwPrint;
            // The black-and-white and colour print sections each copy a limit switch, a print
            // permission and a limit value. This happens after the "...2" fields above have
            // already been decided from the source.
            publicUserSettingBwPrint.IsLimitOn = 
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            publicUserSettingBwPrint.IsPrint = 
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            publicUserSettingBwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

            // PublicUserSetting/ColorPrint
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CColorPrint publicUserSettingColorPrint = psa77PublicUserSetting.ColorPrint;
            publicUserSettingColorPrint.IsLimitOn = 
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            publicUserSettingColorPrint.IsPrint = 
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            publicUserSettingColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

            // PublicUserSetting/ColorSend
            psa77PublicUserSetting.ColorSend.IsSend = 
                DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);

            // Returns the same instance that was filled in, which is also the object now
            // referenced by the caller's ref argument.
            return dest;
        }

        /// <summary>
        /// Builds the v77 domain-list entry for one v40 domain, filling dest or a new object when
        /// dest is null. Index, Entry and the domain name are copied unchanged, with no type
        /// conversion.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(
            DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source,
            ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }

            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo psa77 = dest;
            psa77.Index = source.Index;
            psa77.Entry = source.Entry;
            psa77.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return dest;
        }

        /// <summary>
        /// Builds the single main authentication server entry from the v40 server setting,
        /// according to its ServerType. For any other ServerType, a new entry is returned with none
        /// of these fields set.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(
            DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo psa77 = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo();
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo item = psa77;
            // String cases are case-sensitive, so only the exact spellings "ActiveDirectory",
            // "Nds" and "Ntlm" match.
            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    // The main Active Directory entry is fixed at index "1" and marked as
                    // registered info. Its server name and domain info are both set to the
                    // setting's domain.
                    item.Index = "1";
                    item.IsEntryInfo = true;
                    item.ServerName = source.ActiveDirectoryDomain;
                    item.ServerType = "ActiveDirectory";
                    item.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    { var refEditFlag = item.EditFlag; SetEditFlag(ref refEditFlag); item.EditFlag = refEditFlag; }
                    break;
                case "Nds":
                    item.IsEntryInfo = false;
                    { var refEditFlag = item.EditFlag; SetEditFlag(ref refEditFlag); item.EditFlag = refEditFlag; }
                    break;
                case "Ntlm":
                    // NTLM mirrors the Active Directory case but takes the name and domain from
                    // NtlmDomain.
                    item.Index = "1";
                    item.IsEntryInfo = true;
                    item.ServerType = "Ntlm";
                    item.ServerName = source.NtlmDomain;
                    item.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    { var refEditFlag = item.EditFlag; SetEditFlag(ref refEditFlag); item.EditFlag = refEditFlag; }
                    break;
            }
            return psa77;
        }

        /// <summary>
        /// Turns one v40 domain into an authentication server entry of type ActiveDirectory,
        /// keeping the source Index. Entry goes through Convert.ToBoolean, so it must hold a value
        /// that method accepts or the call throws. The nested initializer writes into the
        /// ActiveDirectoryInfo object the new entry already holds instead of assigning a new one.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(
                DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo psa77 = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo
            {
                Index = source.Index,
                IsEntryInfo = Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo =
                {
                    ActiveDirectoryDomain = source.ActiveDirectoryDomain
                }
            };
            { var refEditFlag = psa77.EditFlag; SetEditFlag(ref refEditFlag); psa77.EditFlag = refEditFlag; }
            return psa77;
        }
        
        private static void SetEditFlag(ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            if (enmEditFlag == DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Registered)
            {
                enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Registered;
            }
        }
    }
}
