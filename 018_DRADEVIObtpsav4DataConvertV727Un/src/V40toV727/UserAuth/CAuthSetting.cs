/*
 * Converts a V40 user-authentication setting into its V727 form. ConvertItem copies the common
 * mode, auth mode, server settings, track mode and public-user settings field by field. It also
 * turns the V40 enable flags into the V727 "All", "BlackOnly" or "Off" strings. It then builds a
 * 20-slot authentication server list, filling it through the ConvertList overloads when the auth
 * type is "Server". The ConvertList overloads are chosen by parameter type: one copies a domain
 * entry, and two build server-list entries from the server setting or from a domain.
 */
using System;
using System.Linq;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V40toV727.UserAuth
{
    public class CAuthSetting
    {
        /// <summary>
        /// The caller may pass a null dest or an existing object, and the returned object is the
        /// same one left in dest, so the caller can either read the return value or keep using its
        /// own reference. A null source, or any null nested object on either side, throws
        /// NullReferenceException at the first access.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CAuthSetting ConvertItem
            (DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting source,
          ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CAuthSetting dest)
        {
            // This one counter is reused by the domain copy loop, the Active Directory loop and
            // the padding loop, and each loop resets it before use.
            int i = 0;
            if (dest == null)
            {
                dest = new DataObjectV727.Device.UserAuth.CAuthSetting();
            }
            // The auth type is kept so the server-list branch further down tests the source value.
            string strSourceAuthType = null;
            // The edit flag goes through Common.CCommon.GetEditFlag because the V40 and V727
            // EEditFlag enums are distinct types and cannot be assigned directly.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            //CommonModeChange
            dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
            // V40 stores these switches in a form that Common.CCommon.ChengeBoolean turns into the
            // V727 Is* booleans; the same helper is used for every such pair below.
            dest.CommonMode.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            dest.CommonMode.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

            //AuthModeChange
            strSourceAuthType = source.AuthMode.AuthType;
            // AuthType is copied unchanged as well as saved in strSourceAuthType.
            dest.AuthMode.AuthType = source.AuthMode.AuthType;
            dest.AuthMode.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
            dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            dest.AuthMode.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            dest.AuthMode.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

            //ServerSettingChange
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            // These two flags are assigned directly without ChengeBoolean, because the V40 and
            // V727 properties already have assignable types.
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;

            // The V727 "2" strings are derived from the source's IsEnable* properties, not from
            // the dest values just converted. At server level they only take "All" or "Off"; for
            // example, a source with IsEnableCopy true gives EnableCopy2 = "All".
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
            }
            // This holder is reset to null before each domain conversion so that ConvertList
            // creates a new object every time.
            DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo tempDest = null;
            dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // A new list is created, so any domains already in an existing dest are dropped rather
            // than merged.
            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList =
                   new DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();

            // Each V40 domain entry is copied, in order, into the V727 domain list with its Index,
            // Entry and domain name unchanged.
            for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
            {
                // Without this reset, the ref parameter would still hold the previous object after
                // the first pass. ConvertList would then overwrite it, and the list would hold the
                // same instance many times.
                tempDest = null;
                dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(
                    ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref tempDest));
            }

            // serverNo is the next free slot number in the server list, and the padding loop below
            // starts from it. It stays at 1 when no server entry is added.
            int serverNo = 1;
            // The server list is rebuilt from scratch on every call.
            dest.AuthMode.ServerSetting.AuthenticationServerInfoList =
                new DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfoList();

            // The comparison is an exact, case-sensitive string match. Any other auth type, or a
            // server type not listed below, adds nothing here, so the padding loop fills all 20
            // slots with empty entries indexed "1" to "20".
            if (strSourceAuthType == "Server")
            {
                switch (source.AuthMode.ServerSetting.ServerType)
                {
                    case "ActiveDirectory":
                        // The primary server becomes slot 1 through the CServerSetting overload of
                        // ConvertList, which sets its Index to "1".
                        dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(
                            ConvertList(source.AuthMode.ServerSetting));
                        serverNo = 2;
                        // After the primary entry, each domain adds one entry whose Index is taken
                        // from the V40 domain entry, not from serverNo.
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            // At most 19 domain entries are added, so with 1 primary entry the
                            // list holds no more than 20. With 25 domains, serverNo ends at 21 and
                            // the padding loop is skipped.
                            if (i >= 19)
                            {
                                break;
                            }
                            dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(
                               ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                            serverNo = serverNo + 1;
                        }
                        break;
                    // NDS and NTLM add just the primary entry, so padding starts at slot 2.
                    case "Nds":
                        dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(
                            ConvertList(source.AuthMode.ServerSetting));
                        serverNo = 2;
                        break;
                    case "Ntlm":
                        dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(
                            ConvertList(source.AuthMode.ServerSetting));
                        serverNo = 2;
                        break;
                }
            }
            // Pads the list with empty entries numbered serverNo to 20. For example, Active
            // Directory with 3 domains gives 1 primary entry plus 3 domain entries, serverNo
            // becomes 5, and slots 5 to 20 are added, for 20 entries in all. With exactly 18
            // domains serverNo reaches 20 and only slot 20 is appended.
            if (serverNo <= 20)
            {
                for (i = serverNo; i <= 20; i++)
                {
                    DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo addData = new DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                    // Index is stored as a string, so slot 12 gets "12".
                    addData.Index = i.ToString();
                    dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(addData);
                }                
            }

            //TrackModeChange
            dest.TrackMode.TrackType = source.TrackMode.TrackType;

            //PublicUserSettingChange
            dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            // The public-user identity and password fields are copied verbatim, without
            // conversion.
            dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
            dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
            dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
            dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
            dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
            dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
            dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

            // Public-user function flags follow the same ChengeBoolean pattern as the server-level
            // flags above.
            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            dest.PublicUserSetting.FunctionLimit.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            dest.PublicUserSetting.FunctionLimit.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
            dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;

            // EnablePrint設定
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
            {
                // The color permission is tested before the black-and-white one, so a user allowed
                // both gets "All". A user allowed only black-and-white printing gets "BlackOnly".
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
            }

            // EnablePrintSend設定
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
            {
                // Print-send uses the same color-then-black-and-white test as printing, so both
                // strings agree for the same source.
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
            }

            // EnableScan設定
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
                // Scan is not tied to the print permissions. An enabled scan is "All" when color
                // sending is allowed and "BlackOnly" otherwise.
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
                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
            }

            // EnableCopy設定
            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
            {
                // Copy follows the print permissions, in the same order as the EnablePrint2
                // branch.
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
            }

            // EnableFaxSend設定
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
            {
                // Fax sending mirrors the scan rule and depends only on ColorSend.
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
                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off";
            }

            // The counter limits are copied after the "2" strings. The order does not matter,
            // because those strings were computed from source, not from these dest fields.
            dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            dest.PublicUserSetting.TotalPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

            dest.PublicUserSetting.BwPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            dest.PublicUserSetting.BwPrint.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

            dest.PublicUserSetting.ColorPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            dest.PublicUserSetting.ColorPrint.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

            dest.PublicUserSetting.ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
            // The returned reference is the one also stored in dest.
            return dest;
        }

        /// <summary>
        /// Copies one V40 domain entry into a V727 domain entry, reusing dest when it is not null;
        /// Entry is copied as is here, unlike the server-list overload below.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList
            (DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source,
          ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }

            dest.Index = source.Index;
            dest.Entry = source.Entry;
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return dest;
        }
        /// <summary>
        /// Builds the primary server-list entry from the V40 server setting. Active Directory and
        /// NTLM entries get Index "1" and are marked as entries, and the server name comes from the
        /// matching domain field. NDS gets only IsEntryInfo = false. Any other server type returns
        /// a default entry.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ConvertList(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo destList = new DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo();

            // The server type is matched as an exact, case-sensitive string, the same way as in
            // ConvertItem.
            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    // Index "1" keeps the primary server at the front of the 20 slots, ahead of
                    // the domain entries and the padding.
                    destList.Index = "1";
                    destList.IsEntryInfo = true;
                    // For Active Directory, the domain name is used both as the display server
                    // name and as the domain inside ActiveDirectoryInfo.
                    destList.ServerName = source.ActiveDirectoryDomain;
                    destList.ServerType = "ActiveDirectory";
                    destList.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    { var refEditFlag = destList.EditFlag; SetEditFlag(ref refEditFlag); destList.EditFlag = refEditFlag; }
                    break;
                case "Nds":
                    destList.IsEntryInfo = false;
                    { var refEditFlag = destList.EditFlag; SetEditFlag(ref refEditFlag); destList.EditFlag = refEditFlag; }
                    break;
                case "Ntlm":
                    destList.Index = "1";
                    destList.IsEntryInfo = true;
                    destList.ServerType = "Ntlm";
                    // For NTLM, the NTLM domain fills both ServerName and NtlmInfo.NtlmDomain.
                    destList.ServerName = source.NtlmDomain;
                    destList.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    { var refEditFlag = destList.EditFlag; SetEditFlag(ref refEditFlag); destList.EditFlag = refEditFlag; }
                    break;
            }
            return destList;
        }

        /// <summary>
        /// Builds one Active Directory server-list entry from a V40 domain entry, keeping its
        /// Index, so the slot number comes from the source data.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ConvertList(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // In this initializer, ActiveDirectoryInfo = { ... } is a nested object initializer.
            // It sets ActiveDirectoryDomain on the object the constructor already created and does
            // not assign a new one, so it depends on the constructor supplying that object.
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo destList = new DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            {
                Index = source.Index,
                IsEntryInfo = Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo = { ActiveDirectoryDomain = source.ActiveDirectoryDomain }
            };

            { var refEditFlag = destList.EditFlag; SetEditFlag(ref refEditFlag); destList.EditFlag = refEditFlag; }
            // Entry goes through Convert.ToBoolean, so Entry must hold a value that method
            // accepts, or the call throws.
            return destList;
        }

        /// <summary>
        /// v4.0用にEEditFlagを変換して返します。
        /// </summary>
        /// <param name="enmEditFlag"></param>
        /// <remarks></remarks>
        private static void SetEditFlag(ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            // The edit flag is passed by ref, and callers copy it into a local and write it back
            // because a property cannot be passed by ref.
            if (enmEditFlag == DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified)
            {
                enmEditFlag = DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified;
            }
        }
    }
}
