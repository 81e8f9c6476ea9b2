/*
 * Converts a v322 user-authentication settings object into its v727 counterpart. It copies fields
 * across and turns the older flag members into v727 booleans through the shared Common helpers.
 * ConvertItem drives the whole conversion and calls the ConvertList overloads for nested items:
 * one copies each Active Directory domain entry, one builds the first authentication server entry
 * from the server settings, and one turns a domain entry into a further server entry. The v727
 * object also has string fields ending in 2 that hold "All", "BlackOnly" or "Off", derived here
 * from the v322 enable and colour flags. The authentication server list always ends with exactly
 * 20 entries, blank ones filling the slots after the converted entries.
 */
using System;
using System.Linq;

using Common = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V322toV727.Common;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;

using v322 = DRADEVIO.bt.psa.v4.DataObjectV322;
using v727 = DRADEVIO.bt.psa.v4.DataObjectV727;

using v322Common = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth;
using v727Common = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;

using v322Parameter = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter;
using v727Parameter = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V322toV727.UserAuth
{
    /// <summary>
    /// 認証設定情報クラスを定義します。
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// 認証設定情報を変換します。
        /// </summary>
        /// <param name="source"><see cref="v322.Device.UserAuth.CAuthSetting">変換元</see>オブジェクト</param>
        /// <param name="dest"><see cref="v727.Device.UserAuth.CAuthSetting">変換先</see>オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static v727Common.CAuthSetting ConvertItem(v322Common.CAuthSetting source, ref v727Common.CAuthSetting dest)
        {
            // dest is passed by ref, so a caller holding null gets the newly created object back
            // in its variable. An existing dest is filled in place, only the fields below are
            // overwritten, and the same reference is returned.
            if (dest == null)
            {
                dest = new v727Common.CAuthSetting();
            }

            int loop;
            // Holds the source AuthType, which is read again further down when deciding whether to
            // build server entries from the source.
            string strAuthType;
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            
            //共通モード設定
            dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
            // v322 members named without the Is prefix go through ChengeBoolean into the v727 Is
            // properties, while LimitAction just above is copied unchanged.
            dest.CommonMode.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            dest.CommonMode.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
            //認証モード
            strAuthType = source.AuthMode.AuthType;
            dest.AuthMode.AuthType = source.AuthMode.AuthType;
            dest.AuthMode.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
            dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            dest.AuthMode.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            dest.AuthMode.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);
            //ServerSetting
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            // These two source members already carry the v727 names and are assigned directly,
            // with no ChengeBoolean call.
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
            
            // The server function-limit fields ending in 2 take only "All" or "Off". They are
            // chosen from the source's own Is flags, which are separate members from the EnableX
            // values converted above. For example, IsEnableCopy true gives EnableCopy2 "All" and
            // false gives "Off".
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
            }
            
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
            
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
            }
            
            // destList is the ref slot handed to the two-argument ConvertList in the loop below.
            v727Parameter.CActiveDirectoryDomainInfo destList = null;
            dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // A fresh list replaces whatever dest held, so converting into an existing dest again
            // does not append to old entries. Every source domain entry is copied here, with no
            // cap.
            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new v727Parameter.CActiveDirectoryDomainInfoList();
            for (loop = 0; loop <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; loop++)
            {
                // Resetting to null makes ConvertList create a new object on each pass; without it
                // every list element would be the same instance, holding the last entry's values.
                destList = null;
                dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[loop], ref destList));
            }

            // iCount is the next index to fill in the 20-slot server list. It stays 1 when no
            // entry is added from the source.
            int iCount = 1;
            
            // This list is also replaced, then filled so that it ends with exactly 20 entries in
            // every branch.
            dest.AuthMode.ServerSetting.AuthenticationServerInfoList = new v727Parameter.CAuthenticationServerInfoList();
            // Server entries come from the source only when AuthType equals "Server" exactly,
            // since C# string equality is ordinal and case-sensitive. Otherwise the list is all
            // padding, with indices "1" to "20".
            if (strAuthType == "Server")
            {
                string serverType = source.AuthMode.ServerSetting.ServerType;
                
                switch (serverType)
                {
                    // Active Directory puts the entry built from the server settings first, then
                    // one entry per domain after it.
                    case "ActiveDirectory":
                        //設定しているservertype	番号1　　機種依存名称（FileDownload）
                        dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        iCount = 2;
                        //Activedirectoryドメイン情報を、番号2から順に最大 19 件設定する
                        for (loop = 0; loop <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; loop++)
                        {
                            // The cap of 19 keeps the total at 20: one server entry plus domain
                            // entries counted 2 to 20. With 25 domains, 19 are added and iCount
                            // ends at 21, so no padding follows. The added entries keep the Index
                            // of their source domain, and iCount only counts them.
                            if (loop >= 19)
                            {
                                break;
                            }
                            dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[loop]));
                            iCount += 1;
                        }
                        break;
                    // Nds and Ntlm add only the single entry built from the server settings, so
                    // padding starts at 2.
                    case "Nds":
                        //設定しているservertype	番号1　　機種依存名称（FileDownload）
                        dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        iCount = 2;
                        break;
                    case "Ntlm":
                        //設定しているservertype	番号1　　機種依存名称（FileDownload）
                        dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        iCount = 2;
                        break;
                    // An unrecognised ServerType adds nothing, leaving iCount at 1 so padding
                    // covers all 20 slots.
                    default:
                        break;
                }
            }
            
            // Pads from iCount up to 20 inclusive with blank entries that carry only an Index. For
            // example, Active Directory with 3 domains leaves iCount at 5, so 16 entries "5" to
            // "20" are added, making 20 in all.
            if (iCount <= 20)
            {
                for (loop = iCount; loop <= 20; loop++)
                {
                    v727Parameter.CAuthenticationServerInfo authServInfo = new v727Parameter.CAuthenticationServerInfo();
                    // Convert.ToString on an int gives plain decimal digits, so 7 becomes "7".
                    authServInfo.Index = System.Convert.ToString(loop);
                    dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(authServInfo);
                }
            }
            dest.TrackMode.TrackType = source.TrackMode.TrackType;

            //UserSetting
            dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            // Public user fields, including the password, are copied as stored in the source; only
            // the flag members are converted.
            dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
            dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
            dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
            dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
            dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
            dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
            dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            // Limit values copy across unchanged, while their LimitOn, Print and Send flags go
            // through ChengeBoolean.
            dest.PublicUserSetting.TotalPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
            dest.PublicUserSetting.BwPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            dest.PublicUserSetting.BwPrint.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
            dest.PublicUserSetting.ColorPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            dest.PublicUserSetting.ColorPrint.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
            dest.PublicUserSetting.ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
            
            //Default Function Limit
            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            dest.PublicUserSetting.FunctionLimit.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            dest.PublicUserSetting.FunctionLimit.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            // As in the server limits, these two source members already match the v727 names and
            // are copied directly.
            dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
            dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
            
            // For the public user, print, print-send and copy depend on the colour and
            // black-and-white print flags. If the function is enabled with colour it gives "All",
            // enabled with only black-and-white gives "BlackOnly", and disabled gives "Off". When
            // the function is enabled but neither print flag is true, EnablePrint2 is not assigned
            // here and keeps the value dest already held.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
            {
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
                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
            }
            
            // Same rule as print, applied to EnablePrintSend2. It is left untouched when
            // print-send is enabled but neither print flag is true.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
            {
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
            
            // Scan tests the colour send flag instead and has a plain else branch. When scan is
            // enabled it always gets "All" or "BlackOnly".
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan == true)
            {
                if (source.PublicUserSetting.ColorSend.IsSend == true)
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
            
            // Copy follows the print rule, including leaving EnableCopy2 as it was when neither
            // print flag is true.
            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy == true)
            {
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
            
            // Fax send follows the scan rule, keyed on ColorSend.IsSend, so it is always assigned.
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true)
            {
                if (source.PublicUserSetting.ColorSend.IsSend == true)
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
            // This is the same object the caller now holds in dest.
            return dest;
        }
        /// <summary>
        /// Copies the three domain-entry fields into dest, creating it when null, and returns it.
        /// It uses the same ref pattern as ConvertItem, so the caller's variable ends up holding
        /// the result.
        /// </summary>
        public static v727Parameter.CActiveDirectoryDomainInfo ConvertList(v322Parameter.CActiveDirectoryDomainInfo source, ref v727Parameter.CActiveDirectoryDomainInfo dest)
        {
            if (dest == null)
            {
                dest = new v727Parameter.CActiveDirectoryDomainInfo();
            }
            
            dest.Index = source.Index;
            dest.Entry = source.Entry;
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            
            return dest;
        }
        /// <summary>
        /// Builds the first authentication server entry from the server settings by switching on
        /// ServerType. It always returns a new object, which is left as constructed for a type it
        /// does not recognise.
        /// </summary>
        public static v727Parameter.CAuthenticationServerInfo ConvertList(v322Parameter.CServerSetting source)
        {
            v727Parameter.CAuthenticationServerInfo result = new v727Parameter.CAuthenticationServerInfo();

            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    // The Active Directory entry gets Index "1" and uses the domain name both as
                    // ServerName and inside ActiveDirectoryInfo. EditFlag is copied to a local,
                    // passed by ref and written back because a property cannot be passed as a ref
                    // argument.
                    result.Index = "1";
                    result.IsEntryInfo = true;
                    result.ServerName = source.ActiveDirectoryDomain;
                    result.ServerType = "ActiveDirectory";
                    result.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    
                    { var refEditFlag = result.EditFlag; SetEditFlag(ref refEditFlag); result.EditFlag = refEditFlag; }
                    break;
                case "Nds":
                    // Nds sets only IsEntryInfo to false, so Index, ServerType and ServerName stay
                    // as the new object holds them.
                    result.IsEntryInfo = false;
                    { var refEditFlag = result.EditFlag; SetEditFlag(ref refEditFlag); result.EditFlag = refEditFlag; }
                    break;
                case "Ntlm":
                    // Ntlm mirrors the Active Directory case, using the NTLM domain both as
                    // ServerName and as NtlmInfo.NtlmDomain.
                    result.Index = "1";
                    result.IsEntryInfo = true;
                    result.ServerType = "Ntlm";
                    result.ServerName = source.NtlmDomain;
                    result.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    
                    { var refEditFlag = result.EditFlag; SetEditFlag(ref refEditFlag); result.EditFlag = refEditFlag; }
                    break;
                default:
                    break;
            }

            return result;
        }
        /// <summary>
        /// Turns one domain entry into an authentication server entry. It keeps the source Index,
        /// so the entry's number follows the source numbering rather than its position in the list.
        /// Entry goes through System.Convert.ToBoolean into IsEntryInfo.
        /// </summary>
        public static v727Parameter.CAuthenticationServerInfo ConvertList(v322Parameter.CActiveDirectoryDomainInfo source)
        {
            // The nested initializer for ActiveDirectoryInfo sets the member on the object that
            // property already returns rather than creating one, so that object must exist once
            // the constructor has run.
            v727Parameter.CAuthenticationServerInfo result = new v727Parameter.CAuthenticationServerInfo()
            {
                Index = source.Index,
                IsEntryInfo = Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo = { ActiveDirectoryDomain = source.ActiveDirectoryDomain },
            };
            { var refEditFlag = result.EditFlag; SetEditFlag(ref refEditFlag); result.EditFlag = refEditFlag; }

            return result;
        }

        /// <summary>
        /// Takes the flag by ref and assigns Registered only when the flag already equals
        /// Registered; any other value is passed back unchanged.
        /// </summary>
        private static void SetEditFlag( ref CEnumDefine.EEditFlag enmEditFlag)
        {
            if (enmEditFlag == CEnumDefine.EEditFlag.Registered )
            {
                enmEditFlag = CEnumDefine.EEditFlag.Registered;
            }
        }
    }
}
