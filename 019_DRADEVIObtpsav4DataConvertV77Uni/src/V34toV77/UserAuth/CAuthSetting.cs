/*
 * Maps V34 user-authentication settings onto the V77 model. ConvertItem copies the common mode,
 * authentication mode, server settings, track mode and public-user limits into the nested objects
 * of the destination. It turns source flags into booleans through CCommon and derives the V77
 * per-function "2" strings (All, BlackOnly, Off). The ConvertList overloads convert single domain
 * records and build authentication-server entries. ConvertItem calls them to fill the domain list
 * and a 20-slot server list, and pads unused slots with empty numbered entries.
 */
using System;
using System.Linq;

using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V34toV77.Common;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter;
using _V34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth;
using _V34Device = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V34toV77.UserAuth
{
    public class CAuthSetting
    {
        /// <summary>
        /// Fills dest in place, creating it when null, and returns the same instance. The source
        /// and every nested section it reads must be non-null. The nested sections of dest are read
        /// rather than created, so they must already exist on the object.
        /// </summary>
        public static DataObjectV77.Device.UserAuth.CAuthSetting ConvertItem(
            _V34.CAuthSetting source,
            ref DataObjectV77.Device.UserAuth.CAuthSetting dest)
        {
            int ndx = 0;
            if (dest == null) { dest = new DataObjectV77.Device.UserAuth.CAuthSetting(); }
            // 編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            // 全般設定
            CCommonMode cmn = dest.CommonMode;
            cmn.LimitAction = source.CommonMode.LimitAction;
            cmn.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            cmn.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

            // Kept for the server-list decision below, which builds real entries only when the
            // auth type is Server.
            string authType = source.AuthMode.AuthType;
            //認証方法
            CAuthMode auth = dest.AuthMode;
            auth.AuthType = source.AuthMode.AuthType;
            auth.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
            auth.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            auth.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            auth.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);
            // サーバー認証
            CServerSetting serv = auth.ServerSetting;
            // ファンクション制限
            CFunctionLimit flimit = serv.FunctionLimit;
            flimit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            flimit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            flimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            flimit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            flimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            flimit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            // These two are copied as-is rather than through CCommon.ChengeBoolean like the flags
            // above.
            flimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
            flimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
            // At server level the V77 strings can only be All or Off, chosen by the source's
            // boolean flags; the public-user block further down can also produce BlackOnly.
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true)
            {
                flimit.EnableCopy2 = "All";
            }
            else
            {
                flimit.EnableCopy2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true)
            {
                flimit.EnableScan2 = "All";
            }
            else
            {
                flimit.EnableScan2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true)
            {
                flimit.EnablePrintSend2 = "All";
            }
            else
            {
                flimit.EnablePrintSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true)
            {
                flimit.EnableFaxSend2 = "All";
            }
            else
            {
                flimit.EnableFaxSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true)
            {
                flimit.EnablePrint2 = "All";
            }
            else
            {
                flimit.EnablePrint2 = "Off";
            }
            // ドメイン情報リスト
            CActiveDirectoryDomainInfo act = null;
            serv.ServerType = source.AuthMode.ServerSetting.ServerType;
            serv.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            serv.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            serv.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            serv.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            serv.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            serv.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

            // The domain list is replaced on every call, so any entries dest already held are
            // dropped; an empty source list gives max of -1 and the loop does not run.
            serv.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();
            int max = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
            for (ndx = 0; ndx <= max; ndx++)
            {
                // Resetting act makes ConvertList allocate a new entry for each record; without it
                // every iteration would overwrite and re-add the same object.
                act = null;
                serv.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[ndx], ref act));
            }
            // 認証サーバー情報リスト
            int indexServ = 1;
            // indexServ holds the number of the next free slot: it starts at 1 and rises after
            // each real entry, so it ends one past their count.
            serv.AuthenticationServerInfoList = new CAuthenticationServerInfoList();
            // For any other auth type, or a server type not listed below, no real entries are
            // added and the padding fills slots 1 to 20 with empty entries.
            if (authType == "Server")
            {
                switch (source.AuthMode.ServerSetting.ServerType)
                {
                    // Active Directory puts the main domain first and then up to 19 domain-list
                    // records. For example, 3 domains give 4 entries and leave indexServ at 5, so
                    // padding adds slots 5 to 20. With 25 domains the loop stops after 19, leaving
                    // indexServ at 21.
                    case "ActiveDirectory":
                        serv.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        indexServ++;
                        max = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
                        for (ndx = 0; ndx <= max; ndx++)
                        {
                            // Stopping at ndx 19 admits only ndx 0 to 18, which keeps the main
                            // entry plus domains within 20 slots.
                            if (ndx >= 19) { break; }
                            // Each domain entry keeps the Index from its source record, while
                            // padding numbers come from indexServ.
                            serv.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[ndx]));
                            indexServ++;
                        }
                        break;
                    case "Nds":
                        serv.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        indexServ++;
                        break;
                    case "Ntlm":
                        serv.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        indexServ++;
                        break;
                }
            }
            // Pads the list with empty entries numbered indexServ through 20. For example, one
            // NTLM entry leaves indexServ at 2, which adds slots 2 to 20 for 20 entries in total.
            // If indexServ reaches 21, no padding is added.
            if (indexServ <= 20)
            {
                for (ndx = indexServ; ndx <= 20; ndx++)
                {
                    CAuthenticationServerInfo acn = new CAuthenticationServerInfo();
                    // Padding entries carry only their Index and no server data.
                    acn.Index = ndx.ToString();
                    serv.AuthenticationServerInfoList.Add(acn);
                }
            }
            // トラック設定
            dest.TrackMode.TrackType = source.TrackMode.TrackType;
            // 機能制限パブリックユーザー設定
            CAuthUserSetting publicUser = dest.PublicUserSetting;
            // Public-user fields are copied verbatim, including the password and overwrite
            // setting.
            publicUser.AuthNo = source.PublicUserSetting.AuthNo;
            publicUser.UserType = source.PublicUserSetting.UserType;
            publicUser.Address = source.PublicUserSetting.Address;
            publicUser.UserName = source.PublicUserSetting.UserName;
            publicUser.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            publicUser.Password = source.PublicUserSetting.Password;
            publicUser.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            publicUser.TrackID = source.PublicUserSetting.TrackID;
            publicUser.TrackName = source.PublicUserSetting.TrackName;
            publicUser.IconID = source.PublicUserSetting.IconID;
            // ファンクション制限
            flimit = publicUser.FunctionLimit;
            flimit.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            flimit.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            flimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            flimit.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            flimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            flimit.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            flimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
            flimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

            // Print chooses All when color printing is allowed and BlackOnly when only
            // black-and-white printing is. If print is enabled but neither IsPrint flag is true,
            // EnablePrint2 keeps whatever value dest already had.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    flimit.EnablePrint2 = "All";
                } else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    flimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                flimit.EnablePrint2 = "Off";
            }
            // Follows the print rule with the same color and black-and-white print flags; with
            // neither set, EnablePrintSend2 is left untouched.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    flimit.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    flimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                flimit.EnablePrintSend2 = "Off";
            }
            // Scan depends only on the color send flag, and its absence gives BlackOnly, so the
            // value is always assigned. For example, scan enabled with ColorSend.IsSend false
            // yields BlackOnly.
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan == true)
            {
                if (source.PublicUserSetting.ColorSend.IsSend == true)
                {
                    flimit.EnableScan2 = "All";
                }
                else
                {
                    flimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                flimit.EnableScan2 = "Off";
            }
            // Copy also follows the print rule, so copy enabled with only BwPrint.IsPrint true
            // gives BlackOnly.
            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy == true)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    flimit.EnableCopy2 = "All";
                } else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    flimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                flimit.EnableCopy2 = "Off";
            }
            // Fax send uses the same color send rule as scan.
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true)
            {
                if (source.PublicUserSetting.ColorSend.IsSend == true)
                {
                    flimit.EnableFaxSend2 = "All";
                }
                else
                {
                    flimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                flimit.EnableFaxSend2 = "Off";
            }
            // The limit blocks are copied after the strings above. Those strings read the IsPrint
            // and IsSend values of the source, not of dest, so this order does not change them.
            CTotalPrint tp = publicUser.TotalPrint;
            tp.Limit = source.PublicUserSetting.TotalPrint.Limit;
            tp.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
            CBwPrint wp = publicUser.BwPrint;
            wp.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            wp.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            wp.Limit = source.PublicUserSetting.BwPrint.Limit;
            CColorPrint cp =publicUser.ColorPrint;
            cp.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            cp.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            cp.Limit = source.PublicUserSetting.ColorPrint.Limit;
            publicUser.ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
            return dest;
        }

        /// <summary>
        /// Copies one domain record into dest, allocating it when null, and returns it; callers
        /// pass a null reference to get a fresh object per record.
        /// </summary>
        public static CActiveDirectoryDomainInfo ConvertList(
            _V34Device.CActiveDirectoryDomainInfo source,
            ref CActiveDirectoryDomainInfo dest)
        {
            if (dest == null) { dest = new CActiveDirectoryDomainInfo(); }
            dest.Index = source.Index;
            dest.Entry = source.Entry;
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }
        /// <summary>
        /// Builds the first authentication-server entry from the server setting. Active Directory
        /// and NTLM get Index "1", IsEntryInfo true and their domain as server name. Nds only sets
        /// IsEntryInfo to false and leaves Index, name and type unassigned. Any other type returns
        /// the entry as constructed.
        /// </summary>
        public static CAuthenticationServerInfo ConvertList(
            _V34Device.CServerSetting source)
        {
            CAuthenticationServerInfo dest = new CAuthenticationServerInfo();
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
        /// Turns a domain-list record into an Active Directory server entry. Entry goes through
        /// Convert.ToBoolean, so it must hold a value that method accepts or the call throws.
        /// </summary>
        public static CAuthenticationServerInfo ConvertList(
            _V34Device.CActiveDirectoryDomainInfo source)
        {
            CAuthenticationServerInfo ret = new CAuthenticationServerInfo()
            {
                Index = source.Index,
                IsEntryInfo = Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo = { ActiveDirectoryDomain = source.ActiveDirectoryDomain },
            };
            { var refEditFlag = ret.EditFlag; SetEditFlag(ref refEditFlag); ret.EditFlag = refEditFlag; }
            return ret;
        }
        private static void SetEditFlag(ref DataObjectV77.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            if (enmEditFlag == CEnumDefine.EEditFlag.Registered)
                enmEditFlag = CEnumDefine.EEditFlag.Registered;
        }
    }
}
