/*
 * Copies a V32 user authentication setting into the V77 object model, filling the destination in
 * place and returning it. ConvertItem walks the source section by section: common mode, auth mode
 * with its server setting, track mode, then the public user. The ConvertList overloads turn single
 * domain or server records into V77 list entries, and SetEditFlag adjusts the edit flag of each
 * new server entry. The auth type read early decides whether server entries are built, and the
 * server list is then padded so that it holds 20 entries in every case.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.UserAuth
{
    public class CAuthSetting
    {
        /// <summary>
        /// Fills dest in place, creating it only when the caller passes null, and returns the same
        /// object the ref parameter now points to. Nested parts of dest such as CommonMode,
        /// AuthMode.ServerSetting.FunctionLimit, TrackMode and PublicUserSetting are written into
        /// without being created here, so they must already exist. The source tree must be fully
        /// populated too, or the first missing part throws NullReferenceException. Only the two
        /// server lists are replaced by new objects.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting dest)
        {
            // Shared by the domain copy loop, the ActiveDirectory loop and the padding loop, and
            // each of them resets it before use.
            int intLoopIndex = 0;

            if (dest is null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting();
            }
            // Keeps the source auth type so the server list step further down can test it after
            // the nested blocks have moved on.
            string strAuthType = "";
            {
                var withBlock = dest;
                // CCommon.GetEditFlag maps the V32 edit flag onto the V77 enum. The other sections
                // below carry no flag of their own.
                withBlock.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.GetEditFlag(source.EditFlag);
                {
                    // Source on/off values go through CCommon.ChengeBoolean to become the V77 bool
                    // properties. LimitAction is copied unchanged.
                    var withBlock1 = withBlock.CommonMode;
                    withBlock1.LimitAction = source.CommonMode.LimitAction;
                    withBlock1.IsNoAuthPrintOn = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
                    withBlock1.IsNoAuthPullScanOn = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
                }
                {
                    var withBlock2 = withBlock.AuthMode;
                    // Captured here and compared with "Server" when the
                    // AuthenticationServerInfoList is built.
                    strAuthType = source.AuthMode.AuthType;
                    withBlock2.AuthType = source.AuthMode.AuthType;
                    withBlock2.IsListOn = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
                    withBlock2.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    withBlock2.IsPublicUser = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
                    withBlock2.IsBoxAdmin = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);
                    {
                        var withBlock3 = withBlock2.ServerSetting;
                        {
                            var withBlock4 = withBlock3.FunctionLimit;
                            // The six Enable flags go through ChengeBoolean, while
                            // IsEnableScanToUsb is already a bool in the source and is copied
                            // directly.
                            withBlock4.IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
                            withBlock4.IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
                            withBlock4.IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
                            withBlock4.IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
                            withBlock4.IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
                            withBlock4.IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
                            withBlock4.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            // The server-level *2 strings take only "All" or "Off" and follow the
                            // source IsEnable* flags one for one. For example, IsEnableCopy true
                            // gives EnableCopy2 "All". Unlike the public user block further down,
                            // BlackOnly is never produced here.
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
                            {
                                withBlock4.EnableCopy2 = "All";
                            }
                            else
                            {
                                withBlock4.EnableCopy2 = "Off";
                            }

                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
                            {
                                withBlock4.EnableScan2 = "All";
                            }
                            else
                            {
                                withBlock4.EnableScan2 = "Off";
                            }

                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
                            {
                                withBlock4.EnablePrintSend2 = "All";
                            }
                            else
                            {
                                withBlock4.EnablePrintSend2 = "Off";
                            }

                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
                            {
                                withBlock4.EnableFaxSend2 = "All";
                            }
                            else
                            {
                                withBlock4.EnableFaxSend2 = "Off";
                            }

                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
                            {
                                withBlock4.EnablePrint2 = "All";
                            }
                            else
                            {
                                withBlock4.EnablePrint2 = "Off";
                            }
                        }
                        // Holds the ref target passed to ConvertList. It is set back to null on
                        // every pass so that each call builds a new object.
                        DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo tmpADDomain = null;
                        withBlock3.ServerType = source.AuthMode.ServerSetting.ServerType;
                        withBlock3.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        withBlock3.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        withBlock3.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        withBlock3.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        withBlock3.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        withBlock3.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // A fresh list replaces whatever dest held, so repeated conversions into
                        // the same dest do not pile up entries.
                        withBlock3.ActiveDirectoryDomainInfoList = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // Every source domain is copied here with no cap. The authentication
                        // server list below takes at most 19 of them.
                        int intMaxValue = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
                        for (intLoopIndex = 0; intLoopIndex <= intMaxValue; intLoopIndex++)
                        {
                            // ConvertList only creates an object when its ref argument is null.
                            // Without this reset, every pass would overwrite the previous object
                            // and the list would hold the same instance many times.
                            tmpADDomain = null;
                            withBlock3.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intLoopIndex], ref tmpADDomain));
                        }

                        // Next Index value still free in the server list. It stays 1 when no
                        // server entries are added, so padding then fills indices 1 to 20.
                        int intIndex = 1;

                        // Replaced wholesale, like the domain list, so its size depends only on
                        // this conversion.
                        withBlock3.AuthenticationServerInfoList = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfoList();

                        // Server entries are built only for the "Server" auth type. Any other
                        // type, or a server type not matched by the switch, leaves the list empty
                        // before padding.
                        if (strAuthType == "Server")
                        {
                            var with5 = source.AuthMode.ServerSetting.ServerType;

                            switch (with5)
                            {
                                case "ActiveDirectory":
                                    {
                                        // Slot 1 is the server-level entry built from the whole
                                        // ServerSetting, and the per-domain entries follow it.
                                        withBlock3.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                                        intIndex = 2;
                                        int cnt = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
                                        intLoopIndex = 0;
                                        while (intLoopIndex <= cnt)
                                        {
                                            // Caps domain entries at 19, so with the slot 1 entry
                                            // the list reaches at most 20. For example, 3 domains
                                            // give entries for slots 1 to 4 and intIndex 5, while
                                            // 25 domains add 19 entries and end with intIndex 21.
                                            if (intLoopIndex < 19)
                                            {
                                                withBlock3.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intLoopIndex]));
                                                intIndex += 1;
                                            }
                                            intLoopIndex += 1;
                                        }
                                        break;
                                    }

                                case "Nds":
                                    {
                                        // Nds and Ntlm add only the server-level entry, so padding
                                        // starts from index 2.
                                        withBlock3.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                                        intIndex = 2;
                                        break;
                                    }

                                case "Ntlm":
                                    {
                                        withBlock3.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                                        intIndex = 2;
                                        break;
                                    }
                            }
                        }

                        if (intIndex <= 20)
                        {
                            // When intIndex has reached 21, the guard skips padding completely.
                            for (intLoopIndex = intIndex; intLoopIndex <= 20; intLoopIndex++)
                            {
                                // Padding entries are empty apart from Index, the loop value as
                                // text ("5", "6", and so on up to "20"). For example, 3 AD domains
                                // leave intIndex 5, so 16 entries are added for a total of 20. Nds
                                // or Ntlm adds 19, and no server entries adds 20.
                                var tmpAuthSeverInfo = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                                tmpAuthSeverInfo.Index = intLoopIndex.ToString();
                                withBlock3.AuthenticationServerInfoList.Add(tmpAuthSeverInfo);
                            }
                        }
                    }
                    // Only the track type is carried over from the source track mode.
                    withBlock.TrackMode.TrackType = source.TrackMode.TrackType;
                    {
                        var withBlock6 = withBlock.PublicUserSetting;
                        // Public user fields, including Password and OverWritePassword, are copied
                        // verbatim with no conversion.
                        withBlock6.AuthNo = source.PublicUserSetting.AuthNo;
                        withBlock6.UserType = source.PublicUserSetting.UserType;
                        withBlock6.Address = source.PublicUserSetting.Address;
                        withBlock6.UserName = source.PublicUserSetting.UserName;
                        withBlock6.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                        withBlock6.Password = source.PublicUserSetting.Password;
                        withBlock6.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                        withBlock6.TrackID = source.PublicUserSetting.TrackID;
                        withBlock6.TrackName = source.PublicUserSetting.TrackName;
                        {
                            var withBlock7 = withBlock6.FunctionLimit;
                            withBlock7.IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
                            withBlock7.IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
                            withBlock7.IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
                            withBlock7.IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
                            withBlock7.IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
                            withBlock7.IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
                            // The *2 values below are derived from the source's own ColorPrint,
                            // BwPrint and ColorSend flags, not from the converted dest values.
                            // Print, print send and copy follow the print pair, while scan and fax
                            // follow ColorSend.
                            withBlock7.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                            // if source enablePrint true
                            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
                            {
                                // check to see if color print is okay
                                if (source.PublicUserSetting.ColorPrint.IsPrint)
                                {
                                    // colour is on, black is irrelevant
                                    withBlock7.EnablePrint2 = "All";
                                }
                                else
                                {
                                    // if black is on set to blackonly
                                    if (source.PublicUserSetting.BwPrint.IsPrint)
                                    {
                                        // Reached when printing is enabled, colour print is off
                                        // and black print is on. For example, IsEnablePrint true,
                                        // ColorPrint.IsPrint false and BwPrint.IsPrint true give
                                        // "BlackOnly".
                                        withBlock7.EnablePrint2 = "BlackOnly";
                                    }
                                }
                            }
                            else
                            {
                                // print is not allowed
                                withBlock7.EnablePrint2 = "Off";
                            }

                            // Print send uses the same colour-then-black test as print. For
                            // example, enabled with colour print on gives "All" whatever the black
                            // flag says.
                            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
                            {
                                // check to see if color print is okay
                                if (source.PublicUserSetting.ColorPrint.IsPrint)
                                {
                                    // colour is on, black is irrelevant
                                    withBlock7.EnablePrintSend2 = "All";
                                }
                                else if (source.PublicUserSetting.BwPrint.IsPrint)
                                {
                                    {
                                        withBlock7.EnablePrintSend2 = "BlackOnly";
                                    }
                                }
                            }
                            else
                            {
                                // print is not allowed
                                withBlock7.EnablePrintSend2 = "Off";
                            }

                            // Scan is keyed on colour send only, so an enabled scan without colour
                            // send becomes "BlackOnly". There is no separate black check here.
                            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
                            {
                                if (source.PublicUserSetting.ColorSend.IsSend)
                                {
                                    withBlock7.EnableScan2 = "All";
                                }
                                else
                                {
                                    withBlock7.EnableScan2 = "BlackOnly";
                                }
                            }
                            else
                            {
                                withBlock7.EnableScan2 = "Off";
                            }

                            // Copy reuses the print pair of colour and black print flags, so it
                            // follows the same rule as print and print send.
                            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
                            {
                                // check to see if color print is okay
                                if (source.PublicUserSetting.ColorPrint.IsPrint)
                                {
                                    // colour is on, black is irrelevant
                                    withBlock7.EnableCopy2 = "All";
                                }
                                else if (source.PublicUserSetting.BwPrint.IsPrint)
                                {
                                    {
                                        withBlock7.EnableCopy2 = "BlackOnly";
                                    }
                                }
                            }
                            else
                            {
                                // print is not allowed
                                withBlock7.EnableCopy2 = "Off";
                            }

                            // Fax send mirrors scan: enabled with ColorSend.IsSend gives "All",
                            // enabled without it gives "BlackOnly", and disabled gives "Off".
                            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
                            {
                                if (source.PublicUserSetting.ColorSend.IsSend)
                                {
                                    withBlock7.EnableFaxSend2 = "All";
                                }
                                else
                                {
                                    withBlock7.EnableFaxSend2 = "BlackOnly";
                                }
                            }
                            else
                            {
                                withBlock7.EnableFaxSend2 = "Off";
                            }
                        }

                        {
                            // Page limits and their on flags are copied per print type. Only the
                            // on flags go through ChengeBoolean.
                            var withBlock8 = withBlock6.TotalPrint;
                            withBlock8.Limit = source.PublicUserSetting.TotalPrint.Limit;
                            withBlock8.IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
                        }
                        {
                            var withBlock9 = withBlock6.BwPrint;
                            withBlock9.IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
                            withBlock9.IsPrint = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
                            withBlock9.Limit = source.PublicUserSetting.BwPrint.Limit;
                        }
                        {
                            var withBlock10 = withBlock6.ColorPrint;
                            withBlock10.IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
                            withBlock10.IsPrint = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
                            withBlock10.Limit = source.PublicUserSetting.ColorPrint.Limit;
                        }
                        // The V32 Send value becomes the V77 IsSend bool that the scan and fax
                        // rules above mirror from the source.
                        withBlock6.ColorSend.IsSend = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
                    }
                }
                // Same instance the ref parameter points to, so the caller's variable and the
                // return value agree.
                return dest;
            }
        }
        /// <summary>
        /// Reuses dest when the caller supplies one and otherwise creates it. Index, Entry and
        /// ActiveDirectoryDomain are copied as they are.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            if (dest is null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }

            {
                var withBlock = dest;
                withBlock.Index = source.Index;
                withBlock.Entry = source.Entry;
                withBlock.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            }
            return dest;
        }
        /// <summary>
        /// Builds the slot 1 server entry for the source's server type. ActiveDirectory and Ntlm
        /// set Index "1", mark the entry, and use the matching domain as ServerName. Nds only
        /// clears IsEntryInfo, leaving Index and ServerName at their defaults. An unmatched type
        /// returns an entry untouched apart from construction.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting source)
        {
            var dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo();
            {
                var withBlock = dest;
                var with1 = source.ServerType;
                switch (with1)
                {
                    case "ActiveDirectory":
                        {
                            withBlock.Index = "1";
                            withBlock.IsEntryInfo = true;
                            withBlock.ServerName = source.ActiveDirectoryDomain;
                            withBlock.ServerType = "ActiveDirectory";
                            // The domain is stored both as ServerName and inside
                            // ActiveDirectoryInfo, and the same pattern is used for Ntlm below.
                            withBlock.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                            { var refEditFlag = withBlock.EditFlag; SetEditFlag(ref refEditFlag); withBlock.EditFlag = refEditFlag; }
                            break;
                        }

                    case "Nds":
                        {
                            withBlock.IsEntryInfo = false;
                            { var refEditFlag = withBlock.EditFlag; SetEditFlag(ref refEditFlag); withBlock.EditFlag = refEditFlag; }
                            break;
                        }

                    case "Ntlm":
                        {
                            withBlock.Index = "1";
                            withBlock.IsEntryInfo = true;
                            withBlock.ServerType = "Ntlm";
                            withBlock.ServerName = source.NtlmDomain;
                            withBlock.NtlmInfo.NtlmDomain = source.NtlmDomain;
                            { var refEditFlag = withBlock.EditFlag; SetEditFlag(ref refEditFlag); withBlock.EditFlag = refEditFlag; }
                            break;
                        }
                }
            }
            return dest;
        }
        /// <summary>
        /// Builds one ActiveDirectory server entry per source domain, keeping the source Index
        /// rather than a position. Convert.ToBoolean turns Entry into IsEntryInfo and throws if the
        /// value cannot be converted.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            var dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo();
            {
                var withBlock = dest;
                withBlock.Index = source.Index;
                withBlock.IsEntryInfo = Convert.ToBoolean(source.Entry);
                withBlock.ServerType = "ActiveDirectory";
                withBlock.ServerName = source.ActiveDirectoryDomain;
                withBlock.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                { var refEditFlag = withBlock.EditFlag; SetEditFlag(ref refEditFlag); withBlock.EditFlag = refEditFlag; }
            }
            return dest;
        }
        /// <summary>
        /// Changes Registered to Appended and leaves every other value as it was. Callers copy
        /// EditFlag to a local, pass it by ref and write it back, which also works if EditFlag is a
        /// property, since properties cannot be passed by ref.
        /// </summary>
        private static void SetEditFlag(ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            // if edit flag is ADTemp convert to Add
            if (enmEditFlag == DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Registered)
            {
                enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Appended;
            }
        }
    }
}
