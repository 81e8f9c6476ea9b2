/*
 * Converts a V32 user-authentication setting object into its V711 counterpart, field by field.
 * ConvertItem is the entry point. It fills the common, auth-mode, server, tracking and public-user
 * settings, turns boolean-like fields through CCommon.ChengeBoolean, and derives the string-valued
 * "2" function limits from source flags. The ConvertList overloads build the per-domain and
 * per-server entries that ConvertItem adds to the destination lists. Each new server entry passes
 * through SetEditFlag, which maps a Deleted flag to Registered. The server-info list always ends
 * with twenty entries: real entries first, then index-numbered placeholders.
 */
using System;
using KM = DRADEVIO.bt.psa.v3.DataObjectV32;
using KMN = DRADEVIO.bt.psa.v4.DataObjectV711;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V32toV711.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V32toV711.UserAuth
{
    /// <summary>
    /// [AUTH]設定情報クラスの変換クラス
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// [AUTH]設定情報クラスの変換処理
        /// </summary>
        /// <param name="source">変換元[AUTH]設定情報</param>
        /// <param name="dest">変換先[AUTH]設定情報</param>
        public static KMN.Device.UserAuth.CAuthSetting ConvertItem(KM.Device.UserAuth.CAuthSetting source, ref KMN.Device.UserAuth.CAuthSetting dest)
        {

            // Shared loop counter, reused by the domain-copy loop, the Active Directory server
            // loop and the padding loop; each of these resets it in its for header.
            int count = 0;

            // Callers may pass null to get a fresh object; otherwise the given object is filled in
            // place and also returned, so the ref argument and the return value are the same
            // instance. Either way the code below writes straight into dest.CommonMode,
            // dest.AuthMode, dest.TrackMode, dest.PublicUserSetting and their children, so those
            // sub-objects must already exist on dest.
            if(dest == null)
            {
                dest = new KMN.Device.UserAuth.CAuthSetting();
            }

            // Holds the source auth type read below; only the exact, case-sensitive value "Server"
            // later causes real server entries to be added.
            string authType = "";

            // The edit flag is mapped through CCommon.GetEditFlag rather than copied, because the
            // source and destination flags are separate enum types.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // CommonMode
            dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
            // Boolean-like source fields pass through CCommon.ChengeBoolean into the Is-prefixed
            // destination properties, while LimitAction above is assigned unchanged.
            dest.CommonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            dest.CommonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

            // AuthMode
            authType = source.AuthMode.AuthType;
            // AuthType is copied unchanged, so the destination keeps the same string values that
            // the "Server" test below relies on.
            dest.AuthMode.AuthType = source.AuthMode.AuthType;
            dest.AuthMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
            dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            dest.AuthMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            dest.AuthMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

            // ServerSetting
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            // IsEnableScanToUsb is read from the source's Is-prefixed property and assigned
            // without ChengeBoolean, unlike the six flags above.
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;

            // The "2" limit strings come from the source's IsEnable* flags, not from the Enable*
            // fields converted above, and on the server path they take only "All" or "Off"; for
            // example IsEnableCopy true gives EnableCopy2 "All" and false gives "Off".
            if(source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
            }
            if(source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true)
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

            // Scratch reference for the ref overload of ConvertList, which allocates a new domain
            // object whenever it receives null.
            KMN.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo tmpDest = null;
            // ServerType copied here holds the same value that the switch below matches on when
            // building server entries.
            dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

            // The domain list is replaced, not appended to, so any entries dest already held are
            // dropped and the result mirrors the source list in order.
            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new KMN.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
            for (count = 0; count <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; count++)
            {
                // Reset before each call: ConvertList only allocates when its ref argument is
                // null, so without this every iteration would refill and re-add the object from
                // the previous pass.
                tmpDest = null;
                dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[count], ref tmpDest));
            }

            // AuthenticationServerInfoListへのデータの展開
            int nIndex = 1;
            // nIndex is the next placeholder index to hand out. It starts at 1 so that, when no
            // real server entry is added, the padding loop fills indices 1 through 20. This list
            // is also rebuilt from scratch on every call.
            dest.AuthMode.ServerSetting.AuthenticationServerInfoList = new KMN.Device.UserAuth.Parameter.CAuthenticationServerInfoList();
            // Only the "Server" auth type adds real entries; a ServerType other than the three
            // cases matched below adds none and leaves nIndex at 1.
            if (authType == "Server")
            {
                switch (source.AuthMode.ServerSetting.ServerType)
                {
                    case "ActiveDirectory":
                        {
                            // The main Active Directory entry takes index "1" and nIndex moves to
                            // 2. The domain entries that follow carry the source domains' own
                            // Index values, while nIndex only counts them for padding.
                            dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                            nIndex = 2;

                            // Example: three source domains give the main entry plus three domain
                            // entries, nIndex ends at 5, and the padding loop then adds indices 5
                            // to 20, for twenty entries in total.
                            for (count = 0; count <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; count++)
                            {
                                // Only 19 domains are copied because the main server entry already
                                // took the first slot. For example, 25 source domains give 1 + 19
                                // = 20 server entries and nIndex ends at 21.
                                if (count >= 19)
                                {
                                    break;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[count]));
                                    nIndex += 1;
                                }
                            }

                            break;
                        }
                    // Nds and Ntlm add a single main entry and leave nineteen placeholders,
                    // indices 2 to 20, to the padding loop.
                    case "Nds":
                        {
                            dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                            nIndex = 2;

                            break;
                        }
                    case "Ntlm":
                        {
                            dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                            nIndex = 2;

                            break;
                        }
                }
            }

            // AuthenticationServerInfoListの残りを無効で埋める
            KMN.Device.UserAuth.Parameter.CAuthenticationServerInfo auth;
            // When nIndex is already past 20 nothing is padded, so the list holds the main entry plus
            // 19 domains with no padding.
            if (nIndex <= 20)
            {
                // Each placeholder is a default-constructed entry with only Index set, as the
                // decimal string of count.
                for (count = nIndex; count <= 20; count++)
                {
                    auth = new KMN.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                    auth.Index = count.ToString();
                    dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(auth);
                }
            }

            dest.TrackMode.TrackType = source.TrackMode.TrackType;

            // AuthenticationUserSetting
            dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
            dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
            dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
            dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
            dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
            dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            dest.PublicUserSetting.FunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            dest.PublicUserSetting.FunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

            // Unlike the server limits, the public-user limits can also be "BlackOnly". When the
            // function is enabled, a true ColorPrint.IsPrint gives "All", and otherwise a true
            // BwPrint.IsPrint gives "BlackOnly". These read the source's IsPrint values, not the
            // Print fields converted at the end of the method.
            if(source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
            {
                if(source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                }
                else if(source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
            }
            if(source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
            {
                if(source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                }
                else if(source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
            }
            // Scan and fax send check ColorSend.IsSend instead and use a plain else, so an enabled
            // function with IsSend false yields "BlackOnly"; for example IsEnableScan true and
            // IsSend false give EnableScan2 "BlackOnly".
            if(source.PublicUserSetting.FunctionLimit.IsEnableScan == true)
            {
                if(source.PublicUserSetting.ColorSend.IsSend == true)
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
            if(source.PublicUserSetting.FunctionLimit.IsEnableCopy == true)
            {
                if(source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                }
                else if(source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
            }
            if(source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true)
            {
                if(source.PublicUserSetting.ColorSend.IsSend == true)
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
            // The counting limits are copied last: Limit values pass through unchanged, while the
            // on/off and print/send fields go through ChengeBoolean.
            dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            dest.PublicUserSetting.TotalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
            dest.PublicUserSetting.BwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            dest.PublicUserSetting.BwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
            dest.PublicUserSetting.ColorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            dest.PublicUserSetting.ColorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
            dest.PublicUserSetting.ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);

            return dest;
        }

        /// <summary>
        /// Active Directoryドメイン情報の変換処理
        /// </summary>
        /// <param name="source">処理前</param>
        /// <param name="dest">処理後</param>
        public static KMN.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(KM.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref KMN.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // Same null-or-reuse pattern as ConvertItem: a null dest gets a new object and a given
            // one is overwritten in place; the three fields are copied without any conversion.
            if (dest == null)
            {
                dest = new KMN.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }
            dest.Index = source.Index;
            dest.Entry = source.Entry;
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;

        }

        /// <summary>
        ///  ドメイン情報の変換処理
        /// </summary>
        /// <param name="source">処理前</param>
        /// <returns>処理後</returns>
        public static KMN.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(KM.Device.UserAuth.Parameter.CServerSetting source)
        {
            // Builds the main server entry from the server settings, keyed on ServerType. Active
            // Directory and Ntlm entries get Index "1", are marked as entries, and take their
            // ServerName from the matching domain field. The Nds case only sets IsEntryInfo false,
            // and any other ServerType returns the entry as constructed.
            KMN.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new KMN.Device.UserAuth.Parameter.CAuthenticationServerInfo();
            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    {
                        dest.Index = "1";
                        dest.IsEntryInfo = true;
                        dest.ServerName = source.ActiveDirectoryDomain;
                        dest.ServerType = "ActiveDirectory";
                        // The domain is stored into the ActiveDirectoryInfo object the new entry
                        // already holds. EditFlag is then copied to a local, because a property
                        // cannot be passed by ref, adjusted by SetEditFlag and written back.
                        dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                        { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
                        break;
                    }
                case "Nds":
                    {
                        dest.IsEntryInfo = false;
                        { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
                        break;
                    }
                case "Ntlm":
                    {
                        dest.Index = "1";
                        dest.IsEntryInfo = true;
                        dest.ServerType = "Ntlm";
                        dest.ServerName = source.NtlmDomain;
                        dest.NtlmInfo.NtlmDomain = source.NtlmDomain;
                        { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
                        break;
                    }
            }
            return dest;
        }

        /// <summary>
        ///  Active Directoryドメイン情報の変換処理
        /// </summary>
        /// <param name="source">処理前</param>
        /// <returns>処理後</returns>
        public static KMN.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(KM.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Builds one Active Directory server entry per source domain. The nested
            // ActiveDirectoryInfo initializer sets a property on the object the constructor
            // already created rather than making a new one. Entry goes through Convert.ToBoolean,
            // so it must hold a value that method accepts.
            KMN.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new KMN.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            {
                Index = source.Index,
                IsEntryInfo = Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo =
                {
                    ActiveDirectoryDomain = source.ActiveDirectoryDomain
                },
            };
            { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
            return dest;
        }

        /// <summary>
        /// EditFlagの設定
        /// </summary>
        /// <param name="enmEditFlag">編集フラグenum</param>
        private static void SetEditFlag(ref KMN.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            // Only Deleted is changed, to Registered; every other flag is left as it is. It is
            // applied to freshly built server entries.
            if (enmEditFlag == KMN.Device.Common.CEnumDefine.EEditFlag.Deleted)
            {
                enmEditFlag = KMN.Device.Common.CEnumDefine.EEditFlag.Registered;
            }
        }
    }
}
