/*
 * Converts a V30 user authentication settings object into its V50 form, filling either a
 * destination the caller supplies or a newly created one. ConvertItem copies the common mode, auth
 * mode, server setting, tracking and public user values field by field. It uses CCommon helpers
 * for the boolean and edit flag conversions, and derives the newer string restriction fields
 * ("All", "BlackOnly", "Off") from the old boolean flags. The ConvertList overloads turn a domain
 * entry or the server setting into list items, and ConvertItem calls them to build the Active
 * Directory domain list and a 20-slot authentication server list. The destination's nested objects
 * are written in place, so they must already exist before conversion.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.UserAuth
{
    /// <summary>
    /// ユーザー認証情報
    /// </summary>
    public class CAuthSetting
    {
        #region パブリック メソッド

        /// <summary>
        /// コンバート
        /// </summary>
        /// <param name="source">コンバート元</param>
        /// <param name="dest">コンバート先</param>
        /// <returns>コンバート結果</returns>
        public static DataObjectV50.Device.UserAuth.CAuthSetting ConvertItem(
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting source,
            ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting dest)
        {
            // Loop counter shared by the domain list loop, the Active Directory server loop and
            // the placeholder padding loop; each loop sets it again before use.
            int intCnt = 0;
            // If the caller passes null, a fresh V50 object is created and handed back through the
            // ref parameter. Otherwise the caller's object is overwritten in place, and any field
            // this method does not assign keeps its old value.
            if (dest == null)
            {
                dest = new DataObjectV50.Device.UserAuth.CAuthSetting();
            }

            // コンバート
            DataObjectV50.Device.UserAuth.CAuthSetting destAuth = dest;
            // The edit flag is not copied directly; it goes through CCommon.GetEditFlag, because
            // the V30 and V50 models use separate flag types.
            destAuth.EditFlag =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.GetEditFlag(
                    source.EditFlag);

            // CommonMode and the other nested objects are taken from dest rather than newly
            // created. A newly allocated dest therefore depends on its constructor to supply them,
            // or the property writes below throw NullReferenceException.
            DataObjectV50.Device.UserAuth.Parameter.CCommonMode destCameCommonMode = destAuth.CommonMode;
            destCameCommonMode.LimitAction = source.CommonMode.LimitAction;
            destCameCommonMode.IsNoAuthPrintOn =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.CommonMode.NoAuthPrintOn);
            destCameCommonMode.IsNoAuthPullScanOn =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.CommonMode.NoAuthPullScanOn);

            // The auth type is kept in a local so that the later "Server" check reads the same
            // value that was copied into the destination.
            string authTypeTemp;

            DataObjectV50.Device.UserAuth.Parameter.CAuthMode destCameAuthMode = destAuth.AuthMode;
            authTypeTemp = source.AuthMode.AuthType;
            destCameAuthMode.AuthType = source.AuthMode.AuthType;
            destCameAuthMode.IsListOn =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.AuthMode.ListOn);
            destCameAuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            destCameAuthMode.IsPublicUser =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.AuthMode.PublicUser);
            destCameAuthMode.IsBoxAdmin =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.AuthMode.BoxAdmin);

            // ServerSetting and its FunctionLimit are also reached through dest, so the same rule
            // applies: they must be non-null.
            DataObjectV50.Device.UserAuth.Parameter.CServerSetting destCameAuthMode_ServerSetting =
                destCameAuthMode.ServerSetting;
            DataObjectV50.Device.UserAuth.Parameter.CFunctionLimit ServerDestFunctionLimit =
                destCameAuthMode_ServerSetting.FunctionLimit;
            ServerDestFunctionLimit.IsEnablePrint =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            ServerDestFunctionLimit.IsEnableScan =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            ServerDestFunctionLimit.IsEnableFaxSend =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            ServerDestFunctionLimit.IsEnableCopy =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            ServerDestFunctionLimit.IsEnablePrintSend =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            ServerDestFunctionLimit.IsEnableBox =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.AuthMode.ServerSetting.FunctionLimit.EnableBox);

            // The server function limits offer only "All" or "Off". Unlike the public user section
            // further down, no colour or black-and-white setting is consulted, so "BlackOnly" is
            // never produced here.
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true)
            {
                ServerDestFunctionLimit.EnableCopy2 = "All";
            }
            else
            {
                ServerDestFunctionLimit.EnableCopy2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true)
            {
                ServerDestFunctionLimit.EnableScan2 = "All";
            }
            else
            {
                ServerDestFunctionLimit.EnableScan2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true)
            {
                ServerDestFunctionLimit.EnablePrintSend2 = "All";
            }
            else
            {
                ServerDestFunctionLimit.EnablePrintSend2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true)
            {
                ServerDestFunctionLimit.EnableFaxSend2 = "All";
            }
            else
            {
                ServerDestFunctionLimit.EnableFaxSend2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true)
            {
                ServerDestFunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                ServerDestFunctionLimit.EnablePrint2 = "Off";
            }

            DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo sourceActiveDirectoryDomainInfo = null;
            // Plain server identity values are copied unchanged; only the two lists that follow
            // are rebuilt.
            destCameAuthMode_ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            destCameAuthMode_ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            destCameAuthMode_ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            destCameAuthMode_ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            destCameAuthMode_ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            destCameAuthMode_ServerSetting.AuthenticationWithPassword =
                source.AuthMode.ServerSetting.AuthenticationWithPassword;
            destCameAuthMode_ServerSetting.DefaultActiveDirectoryDomain =
                source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // A new list replaces whatever dest held. Reusing a dest object therefore does not
            // append a second copy of the domains.
            destCameAuthMode_ServerSetting.ActiveDirectoryDomainInfoList =
                new DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();

            // The upper bound is Count - 1 and the loop is inclusive. An empty source list gives
            // -1, so the loop body never runs.
            int intListCnt = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
            for (intCnt = 0; intCnt <= intListCnt; intCnt++)
            {
                // Resetting to null before each call makes ConvertList allocate a new object per
                // entry. Without it, every iteration would overwrite and re-add the same instance,
                // and the list would hold N references to the last domain.
                sourceActiveDirectoryDomainInfo = null;
                destCameAuthMode_ServerSetting.ActiveDirectoryDomainInfoList.Add(
                    ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intCnt],
                        ref sourceActiveDirectoryDomainInfo));
            }

            // Holds the first slot index that still needs a placeholder. It stays at 1 when the
            // auth type is not "Server", so all 20 slots become placeholders.
            int intEditIndex = 1;
            destCameAuthMode_ServerSetting.AuthenticationServerInfoList =
                new DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList();
            // The authentication server list gets real entries only for server authentication; any
            // other auth type leaves it to be filled entirely with placeholders.
            if (authTypeTemp == "Server")
            {
                string serverTypeTemp = source.AuthMode.ServerSetting.ServerType;
                switch (serverTypeTemp)
                {
                    case "ActiveDirectory":
                        // For Active Directory the default server is the default domain name. The
                        // Nds and Ntlm cases instead set "1", which is the Index given to their
                        // single entry.
                        destCameAuthMode_ServerSetting.DefaultServer =
                            source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The first entry always comes from the server setting itself, through the
                        // overload that assigns Index "1".
                        destCameAuthMode_ServerSetting.AuthenticationServerInfoList.Add(
                            ConvertList(source.AuthMode.ServerSetting));
                        intEditIndex = 2;
                        intListCnt = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
                        for (intCnt = 0; intCnt <= intListCnt; intCnt++)
                        {
                            // At most 19 domain entries are added after the first entry, which
                            // caps the list at 20 real entries. With 25 domains, only the first 19
                            // are added and intEditIndex ends at 21, so no padding happens. The
                            // domain entries keep their own source Index values.
                            if (intCnt < 19)
                            {
                                destCameAuthMode_ServerSetting.AuthenticationServerInfoList.Add(
                                    ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intCnt]));
                                intEditIndex = intEditIndex + 1;
                            }
                        }

                        break;
                    // Nds and Ntlm each contribute exactly one real entry, so padding starts at
                    // slot 2.
                    case "Nds":
                        destCameAuthMode_ServerSetting.DefaultServer = "1";
                        destCameAuthMode_ServerSetting.AuthenticationServerInfoList.Add(
                            ConvertList(source.AuthMode.ServerSetting));
                        intEditIndex = 2;
                        break;
                    case "Ntlm":
                        destCameAuthMode_ServerSetting.DefaultServer = "1";
                        destCameAuthMode_ServerSetting.AuthenticationServerInfoList.Add(
                            ConvertList(source.AuthMode.ServerSetting));
                        intEditIndex = 2;
                        break;
                    // An unrecognised server type adds no entries and leaves DefaultServer
                    // unchanged; padding then fills slots 1 to 20.
                    default:
                        break;
                }
            }

            // Pads the list up to slot 20. For example, Active Directory with 3 domains adds 1 + 3
            // entries and intEditIndex reaches 5, so placeholders with indexes 5 to 20 are
            // appended, giving 20 entries. Nds gives 1 real entry plus placeholders 2 to 20.
            if (20 >= intEditIndex)
            {
                for (intCnt = intEditIndex; intCnt <= 20; intCnt++)
                {
                    DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo SourceAuthenticationServerInfo =
                        new DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                    // Placeholders get only an Index. Every other field keeps the default set by
                    // the CAuthenticationServerInfo constructor.
                    SourceAuthenticationServerInfo.Index = intCnt.ToString();
                    destCameAuthMode_ServerSetting.AuthenticationServerInfoList.Add(SourceAuthenticationServerInfo);
                }
            }

            destAuth.TrackMode.TrackType = source.TrackMode.TrackType;

            // The public user block is copied field by field into the existing PublicUserSetting
            // object; the password and tracking values pass through unchanged.
            DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting destCameAuthUserSetting = destAuth.PublicUserSetting;
            destCameAuthUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            destCameAuthUserSetting.UserType = source.PublicUserSetting.UserType;
            destCameAuthUserSetting.Address = source.PublicUserSetting.Address;
            destCameAuthUserSetting.UserName = source.PublicUserSetting.UserName;
            destCameAuthUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            destCameAuthUserSetting.Password = source.PublicUserSetting.Password;
            destCameAuthUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            destCameAuthUserSetting.TrackID = source.PublicUserSetting.TrackID;
            destCameAuthUserSetting.TrackName = source.PublicUserSetting.TrackName;

            DataObjectV50.Device.UserAuth.Parameter.CFunctionLimit destFunctionLimit = destCameAuthUserSetting.FunctionLimit;
            destFunctionLimit.IsEnablePrint =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.PublicUserSetting.FunctionLimit.EnablePrint);
            destFunctionLimit.IsEnableScan =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.PublicUserSetting.FunctionLimit.EnableScan);
            destFunctionLimit.IsEnablePrintSend =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            destFunctionLimit.IsEnableCopy =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.PublicUserSetting.FunctionLimit.EnableCopy);
            destFunctionLimit.IsEnableFaxSend =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            destFunctionLimit.IsEnableBox =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.PublicUserSetting.FunctionLimit.EnableBox);

            // When print is enabled, the level depends on the source colour and black-and-white
            // IsPrint flags, with colour taking precedence. If print is enabled but neither flag
            // is true, EnablePrint2 is not assigned and keeps the value dest already had. The same
            // pattern applies to print send and copy below.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    destFunctionLimit.EnablePrint2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    destFunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                destFunctionLimit.EnablePrint2 = "Off";
            }

            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    destFunctionLimit.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    destFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                destFunctionLimit.EnablePrintSend2 = "Off";
            }

            // Scan and fax send check only ColorSend.IsSend. When the function is enabled, the
            // result is always "All" or "BlackOnly" and never left unassigned, unlike the
            // print-based fields.
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan == true)
            {
                if (source.PublicUserSetting.ColorSend.IsSend == true)
                {
                    destFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    destFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                destFunctionLimit.EnableScan2 = "Off";
            }

            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy == true)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    destFunctionLimit.EnableCopy2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    destFunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                destFunctionLimit.EnableCopy2 = "Off";
            }

            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true)
            {
                if (source.PublicUserSetting.ColorSend.IsSend == true)
                {
                    destFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    destFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                destFunctionLimit.EnableFaxSend2 = "Off";
            }

            // The public user's total limit, black-and-white and colour settings are copied after
            // the restriction strings. The strings above read the source flags, not dest, so this
            // order does not affect them.
            DataObjectV50.Device.UserAuth.Parameter.CTotalPrint destCameTotalPrint = destCameAuthUserSetting.TotalPrint;
            destCameTotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            destCameTotalPrint.IsLimitOn =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.PublicUserSetting.TotalPrint.LimitOn);

            DataObjectV50.Device.UserAuth.Parameter.CBwPrint destCameBwPrint = destCameAuthUserSetting.BwPrint;
            destCameBwPrint.IsLimitOn =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.PublicUserSetting.BwPrint.LimitOn);
            destCameBwPrint.IsPrint =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.PublicUserSetting.BwPrint.Print);
            destCameBwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

            DataObjectV50.Device.UserAuth.Parameter.CColorPrint destCameColorPrint = destCameAuthUserSetting.ColorPrint;
            destCameColorPrint.IsLimitOn =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.PublicUserSetting.ColorPrint.LimitOn);
            destCameColorPrint.IsPrint =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.PublicUserSetting.ColorPrint.Print);
            destCameColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

            // Only the send flag is converted for ColorSend; no limit values are copied for it.
            destCameAuthUserSetting.ColorSend.IsSend =
                DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(
                    source.PublicUserSetting.ColorSend.Send);

            // The result is the same object that was written through the ref parameter, so callers
            // can use either.
            return dest;
        }

        /// <summary>
        /// リストコンバート
        /// </summary>
        /// <param name="source">コンバート元</param>
        /// <param name="dest">コンバート先</param>
        /// <returns>コンバート結果</returns>
        public static DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source,
            ref DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // As in ConvertItem, a null dest is replaced by a new object and passed back through
            // ref; a non-null one is overwritten in place.
            if (dest == null)
            {
                dest = new DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }

            // コンバート
            DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo destNAct = dest;
            // Index and Entry are copied as they stand, with no renumbering or conversion, so the
            // V50 domain list mirrors the V30 order and values.
            destNAct.Index = source.Index;
            destNAct.Entry = source.Entry;
            destNAct.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }

        /// <summary>
        /// リストコンバート
        /// </summary>
        /// <param name="source">コンバート元</param>
        /// <returns>コンバート結果</returns>
        public static DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting source)
        {
            // Always returns a new entry. For an unrecognised server type it comes back with
            // constructor defaults only, with no Index, name or type set.
            DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo();
            DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo destNAct = dest;

            // Each known type produces slot "1", marked as entered. Its ServerName is the value
            // that identifies the server for that type: the AD domain, the NDS tree or the NTLM
            // domain.
            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    destNAct.Index = "1";
                    destNAct.IsEntryInfo = true;
                    destNAct.ServerName = source.ActiveDirectoryDomain;
                    destNAct.ServerType = "ActiveDirectory";
                    // ActiveDirectoryInfo, NdsInfo and NtlmInfo are written through the new
                    // entry's existing sub-objects, so the CAuthenticationServerInfo constructor
                    // must create them.
                    destNAct.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    DataObjectV50.Device.Common.CEnumDefine.EEditFlag enmRetADEditFlag = destNAct.EditFlag;
                    SetEditFlag(ref enmRetADEditFlag);
                    break;
                case "Nds":
                    destNAct.Index = "1";
                    destNAct.IsEntryInfo = true;
                    destNAct.ServerType = "Nds";
                    destNAct.ServerName = source.NdsTree;
                    destNAct.NdsInfo.NdsTree = source.NdsTree;
                    destNAct.NdsInfo.NdsContext = source.NdsContext;
                    DataObjectV50.Device.Common.CEnumDefine.EEditFlag enmRetNdsEditFlag = destNAct.EditFlag;
                    SetEditFlag(ref enmRetNdsEditFlag);
                    break;
                case "Ntlm":
                    destNAct.Index = "1";
                    destNAct.IsEntryInfo = true;
                    destNAct.ServerType = "Ntlm";
                    destNAct.ServerName = source.NtlmDomain;
                    destNAct.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    DataObjectV50.Device.Common.CEnumDefine.EEditFlag enmRetNtlmEditFlag = destNAct.EditFlag;
                    SetEditFlag(ref enmRetNtlmEditFlag);
                    break;
                default:
                    break;
            }

            return dest;
        }

        /// <summary>
        /// リストコンバート
        /// </summary>
        /// <param name="source">コンバート元</param>
        /// <returns>コンバート結果</returns>
        public static DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A domain entry becomes an Active Directory server entry that keeps the source Index.
            // IsEntryInfo comes from Convert.ToBoolean of the source Entry rather than being
            // forced to true as in the server setting overload, so an Entry value
            // Convert.ToBoolean cannot interpret throws here. The nested ActiveDirectoryInfo
            // initializer sets a property on the existing object rather than creating one.
            DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            {
                Index = source.Index,
                IsEntryInfo = Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo = { ActiveDirectoryDomain = source.ActiveDirectoryDomain }
            };
            DataObjectV50.Device.Common.CEnumDefine.EEditFlag enmRetAD2EditFlag = dest.EditFlag;
            SetEditFlag(ref enmRetAD2EditFlag);
            return dest;
        }
        #endregion

        private static void SetEditFlag(ref DataObjectV50.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            if (enmEditFlag == DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified)
            {
                enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified;
            }
        }
    }
}
