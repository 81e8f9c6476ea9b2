/*
 * Converts a V40 user authentication setting into the V719 form by copying values field by field
 * into an existing or new V719 object. ConvertItem is the entry point: it fills the common mode,
 * the auth mode with its server setting and function limits, the track mode and the public user
 * setting. The ConvertList overloads build list entries, and SetEditFlag marks each new server
 * entry as appended. For the "Server" auth type the V719 authentication server list gets one
 * primary entry from the server setting, plus one entry per Active Directory domain for that
 * server type. The list is then padded with blank indexed entries.
 */
using System;
using bt = DRADEVIO.bt.psa.v4;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V40toV719.UserAuth
{
    public class CAuthSetting
    {
        /// <summary>
        /// Allocates dest only when the caller passes null, then writes into dest's existing nested
        /// objects (CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode,
        /// PublicUserSetting and its counters), so those must already exist on dest, and every
        /// matching nested object on source must be non-null. The same reference is stored back
        /// through the ref parameter and returned.
        /// </summary>
        public static DataObjectV719.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV40.Device.UserAuth.CAuthSetting source, ref DataObjectV719.Device.UserAuth.CAuthSetting dest)
        {
            // One loop variable is shared by the domain list loop, the per-domain server entry
            // loop and the padding loop.
            int i = 0;
            if (dest == null)
            {
                dest = new DataObjectV719.Device.UserAuth.CAuthSetting();
            }

            // The _withN locals are references to nested objects of dest, so each assignment
            // through them lands directly in dest.
            var _with1 = dest;
            // The edit flag is mapped through the common helper rather than copied, because the
            // V40 and V719 flags are distinct enum types.
            _with1.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            //CommonMode
            var _with2 = _with1.CommonMode;
            _with2.LimitAction = source.CommonMode.LimitAction;
            _with2.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            _with2.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

            //AuthMode
            string _newAuthType;
            var _with3 = _with1.AuthMode;

            // The auth type is kept in a local because the server list built below depends on
            // whether it is "Server".
            _newAuthType = source.AuthMode.AuthType;
            _with3.AuthType = source.AuthMode.AuthType;
            _with3.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
            _with3.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            _with3.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            _with3.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);
            //ServerSetting
            var _with4 = _with3.ServerSetting;

            //FunctionLimit
            var _with5 = _with4.FunctionLimit;
            _with5.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            _with5.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            _with5.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            _with5.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            _with5.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            _with5.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            // These two flags are copied directly, since the source already exposes them under the
            // same Is-prefixed names as the destination.
            _with5.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
            _with5.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;  //v4.1.49

            //双方向印刷対応（V513）
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
            {
                // The "2" string fields come from the source's IsEnable* members rather than the
                // Enable* values converted above. For the server function limit they can only be
                // "All" or "Off", never "BlackOnly"; for example, IsEnableCopy false gives
                // EnableCopy2 "Off".
                _with5.EnableCopy2 = "All";
            }
            else
            {
                _with5.EnableCopy2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
            {
                _with5.EnableScan2 = "All";
            }
            else
            {
                _with5.EnableScan2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
            {
                _with5.EnablePrintSend2 = "All";
            }
            else
            {
                _with5.EnablePrintSend2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
            {
                _with5.EnableFaxSend2 = "All";
            }
            else
            {
                _with5.EnableFaxSend2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
            {
                _with5.EnablePrint2 = "All";
            }
            else
            {
                _with5.EnablePrint2 = "Off";
            }
            //双方向印刷対応（V513）


            _with4.ServerType = source.AuthMode.ServerSetting.ServerType;
            // The domain names, NDS tree and context, and the password option are copied
            // unchanged, whatever ServerType holds.
            _with4.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            _with4.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            _with4.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            _with4.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            _with4.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            _with4.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

            // Assigning a new list, instead of appending to the existing one, means converting
            // into a reused dest does not pile up entries from an earlier call.
            _with4.ActiveDirectoryDomainInfoList = new DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
            for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
            {
                // Passing a null work variable makes ConvertList allocate a fresh domain info
                // object for every entry, so no two list items share an instance.
                DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo wkActiveDirectoryDomainInfo = null;
                _with4.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref wkActiveDirectoryDomainInfo));
            }


            // The counter holds the Index of the next blank entry to pad with. Index 1 is taken
            // once a primary server entry has been added.
            int intAuthenticationServerInfoListCount = 1;
            // This list is also replaced on every call, so its contents depend only on this
            // source.
            _with4.AuthenticationServerInfoList = new DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfoList();
            // Auth types other than "Server", and server types other than the three cases below,
            // add no server entries, which leaves the whole list to the padding loop.
            if (_newAuthType == "Server")
            {
                switch (source.AuthMode.ServerSetting.ServerType)
                {
                    case "ActiveDirectory":
                        // The primary entry is built from the server setting itself, and for
                        // Active Directory it gets Index "1".
                        _with4.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));

                        intAuthenticationServerInfoListCount = 2;

                        // Each source domain adds one more entry after the primary one. The break
                        // stops after 19 domains, so the list holds at most 20 entries. For
                        // example, 25 domains give 1 + 19 entries and a counter of 21, while 3
                        // domains give 4 entries and a counter of 5.
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            if (i >= 19)
                            {
                                break;
                            }

                            _with4.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                            intAuthenticationServerInfoListCount += 1;
                        }
                        break;
                    case "Nds":
                        // NDS and NTLM add only the primary entry, so padding then starts at Index
                        // 2.
                        _with4.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        intAuthenticationServerInfoListCount = 2;
                        break;
                    case "Ntlm":
                        _with4.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        intAuthenticationServerInfoListCount = 2;
                        break;
                }
            }

            // The padding adds blank entries with Index values from the counter through 20, both
            // included. Starting at 1 gives 20 entries, and starting at 2 gives 19 more for 20 in
            // total. When the counter is 21 the block is skipped, so 20 AD entries end up
            // without padding.
            if (intAuthenticationServerInfoListCount <= 20)
            {
                for (i = intAuthenticationServerInfoListCount; i <= 20; i++)
                {
                    // Each padding entry is a new default object whose only field set here is its
                    // Index string.
                    DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo destAuthenticationServerInfo = new DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                    destAuthenticationServerInfo.Index = i.ToString();
                    _with4.AuthenticationServerInfoList.Add(destAuthenticationServerInfo);
                }
            }

            //TrackMode
            _with1.TrackMode.TrackType = source.TrackMode.TrackType;

            //PublicUserSetting
            var _with6 = _with1.PublicUserSetting;
            // The public user's identity, password, track binding and icon are copied as they are,
            // including the password and its overwrite option.
            _with6.AuthNo = source.PublicUserSetting.AuthNo;
            _with6.UserType = source.PublicUserSetting.UserType;
            _with6.Address = source.PublicUserSetting.Address;
            _with6.UserName = source.PublicUserSetting.UserName;
            _with6.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            _with6.Password = source.PublicUserSetting.Password;
            _with6.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            _with6.TrackID = source.PublicUserSetting.TrackID;
            _with6.TrackName = source.PublicUserSetting.TrackName;
            _with6.IconID = source.PublicUserSetting.IconID;

            //FunctionLimit
            var _with7 = _with6.FunctionLimit;
            _with7.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            _with7.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            _with7.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            _with7.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            _with7.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            _with7.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            // As in the server function limit, these two flags are copied directly because the
            // source already exposes them as Is* members.
            _with7.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
            _with7.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput; //v4.1.49

            //双方向印刷対応（V513）
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint) // モノクロプリント、カラープリント解除
            {
                // The print level is read from the source's colour and black-and-white print
                // permissions. Colour allowed gives "All", and only black-and-white allowed gives
                // "BlackOnly"; for example, IsEnablePrint true, ColorPrint.IsPrint false and
                // BwPrint.IsPrint true give "BlackOnly".
                if (source.PublicUserSetting.ColorPrint.IsPrint == true) //カラープリント解除
                {
                    _with7.EnablePrint2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true) // モノクロプリント解除
                {
                    _with7.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                _with7.EnablePrint2 = "Off";
            }

            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) // モノクロプリント、カラープリント解除
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true) //カラープリント解除
                {
                    _with7.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true) // モノクロプリント解除
                {
                    _with7.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                _with7.EnablePrintSend2 = "Off";
            }

            // Scan has no third case: with scanning enabled, colour sending gives "All" and
            // anything else gives "BlackOnly".
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan) // メール送信解除
            {
                if (source.PublicUserSetting.ColorSend.IsSend == true) //カラー送信解除
                {
                    _with7.EnableScan2 = "All";
                }
                else
                {
                    _with7.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                _with7.EnableScan2 = "Off";
            }

            // Copy follows the same colour and black-and-white print permissions as print, not any
            // copy-specific source field.
            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy) // コピー
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true) //カラーコピー解除
                {
                    _with7.EnableCopy2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true) // モノクロコピー解除
                {
                    _with7.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                _with7.EnableCopy2 = "Off";
            }

            // Fax send follows the colour send permission in the same two-way way as scan.
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) // ファクス送信解除
            {
                if (source.PublicUserSetting.ColorSend.IsSend == true) //カラー送信解除
                {
                    _with7.EnableFaxSend2 = "All";
                }
                else
                {
                    _with7.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                _with7.EnableFaxSend2 = "Off";
            }
            //双方向印刷対応（V513）



            //TotalPrint
            var _with8 = _with6.TotalPrint;
            // The limit values are copied unchanged, and only the on/off flags pass through the
            // conversion helper.
            _with8.Limit = source.PublicUserSetting.TotalPrint.Limit;
            _with8.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

            //BwPrint
            var _with9 = _with6.BwPrint;
            _with9.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            _with9.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            _with9.Limit = source.PublicUserSetting.BwPrint.Limit;

            //ColorPrint
            var _with10 = _with6.ColorPrint;
            _with10.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            _with10.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            _with10.Limit = source.PublicUserSetting.ColorPrint.Limit;

            //ColorSend
            var _with11 = _with6.ColorSend;
            _with11.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);

            // The returned object is the same instance stored in dest.
            return dest;
        }

        /// <summary>
        /// Reuses dest when it is non-null, otherwise allocates one, then copies the domain's
        /// index, entry flag and name verbatim.
        /// </summary>
        public static DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }

            var _with12 = dest;
            _with12.Index = source.Index;
            _with12.Entry = source.Entry;
            _with12.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return dest;
        }

        /// <summary>
        /// Builds the primary authentication server entry for the server type. Active Directory and
        /// NTLM get Index "1", entry info on, and the matching domain as both server name and
        /// type-specific info. The NDS case sets only the entry flag to false and the edit flag.
        /// Any other type returns a default object, although ConvertItem calls this only for the
        /// three listed types.
        /// </summary>
        public static DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DataObjectV40.Device.UserAuth.Parameter.CServerSetting source)
        {
            DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo();
            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    dest.Index = "1";
                    dest.IsEntryInfo = true;
                    dest.ServerName = source.ActiveDirectoryDomain;
                    dest.ServerType = "ActiveDirectory";
                    dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
                    break;
                case "Nds":
                    dest.IsEntryInfo = false;
                    { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
                    break;
                case "Ntlm":
                    dest.Index = "1";
                    dest.IsEntryInfo = true;
                    dest.ServerType = "Ntlm";
                    dest.ServerName = source.NtlmDomain;
                    dest.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
                    break;
            }
            return dest;
        }

        /// <summary>
        /// Builds one Active Directory server entry from a domain info item, keeping the source
        /// Index and using the domain name as server name. The nested ActiveDirectoryInfo
        /// initializer sets the domain on the existing instance rather than creating a new one.
        /// </summary>
        public static DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo
            {
                Index = source.Index,
                IsEntryInfo = Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo = { ActiveDirectoryDomain = source.ActiveDirectoryDomain }
            };
            { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
            return dest;
        }

        /// <summary>
        /// Only NotRegistered is changed, to Appended; any other flag is left as it is. This marks
        /// converted server entries as new additions.
        /// </summary>
        private static void SetEditFlag(ref DataObjectV719.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            if (enmEditFlag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered)
            {
                enmEditFlag = DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended;
            }
        }
    }
}
