/*
 * Maps V30 user-authentication settings onto the V77 model. ConvertItem walks the source section
 * by section (common mode, auth mode with its server setting, track mode, public user) and writes
 * into the sub-objects reached through the destination. It calls the ConvertList overloads to turn
 * Active Directory domains and the server setting into V77 list entries. Its authentication server
 * list always ends with twenty entries, padded with empty numbered slots. Each server entry it
 * builds from source data passes through SetEditFlag, which turns a Deleted flag into Modified.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Common;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth
{
    /// <summary>
    /// コンバートクラス(CAuthSetting)
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// 認証機能の情報をV30からMakeCurrentデータへ変進を行う
        /// </summary>
        /// <param name="source">変換前データ</param>
        /// <param name="IsMonochrome"> カラー/モノクロフラグ </param>
        /// <returns>変換後のデータ</returns>
        public static DataObjectV77.Device.UserAuth.CAuthSetting ConvertItem(v3.DataObjectV30.Device.UserAuth.CAuthSetting source,ref DataObjectV77.Device.UserAuth.CAuthSetting dest, bool IsMonochrome)
        {
            int i = 0;
            // A caller may pass an existing V77 setting to be overwritten in place; with null a
            // new one is made, and either way that same instance is left in dest and returned.
            if (dest == null)
            {
                dest = new DataObjectV77.Device.UserAuth.CAuthSetting();
            }
            string bufAuthType;
            DataObjectV77.Device.UserAuth.CAuthSetting sAuthSetting = dest;

            sAuthSetting.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // The nested V77 objects are written through rather than replaced, so the sub-objects
            // dest already holds receive the values.
            CCommonMode sCommonMode = sAuthSetting.CommonMode;

            sCommonMode.LimitAction = source.CommonMode.LimitAction;
            sCommonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            sCommonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

            CAuthMode sAuthMode = sAuthSetting.AuthMode;

            // The auth type is kept aside because it later decides whether the authentication
            // server list gets real entries or only empty slots.
            bufAuthType = source.AuthMode.AuthType;
            sAuthMode.AuthType = source.AuthMode.AuthType;
            sAuthMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
            sAuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            sAuthMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            sAuthMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

            CServerSetting sServerSetting = sAuthMode.ServerSetting;

            CFunctionLimit sFunctionLimit = sServerSetting.FunctionLimit;

            sFunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            sFunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            sFunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            sFunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            sFunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            sFunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);

            // The V77 fields ending in 2 are text levels derived from the source's Is-prefixed
            // flags; at server level only "All" or "Off" is produced, never "BlackOnly".
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
            {
                sFunctionLimit.EnableCopy2 = "All";
            }
            else
            {
                sFunctionLimit.EnableCopy2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
            {
                sFunctionLimit.EnableScan2 = "All";
            }
            else
            {
                sFunctionLimit.EnableScan2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
            {
                sFunctionLimit.EnablePrintSend2 = "All";
            }
            else
            {
                sFunctionLimit.EnablePrintSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
            {
                sFunctionLimit.EnableFaxSend2 = "All";
            }
            else
            {
                sFunctionLimit.EnableFaxSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
            {
                sFunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                sFunctionLimit.EnablePrint2 = "Off";
            }

            CActiveDirectoryDomainInfo sActiveDirectoryDomainInfo = null;

            sServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            sServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            sServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            sServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            sServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            sServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            sServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

            // A new list is assigned, so a reused dest loses any domain entries it held before.
            sServerSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();

            int srtCount = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
            for (i = 0; i <= srtCount; i++)
            {
                // Resetting the reference before each call makes ConvertList allocate a new object
                // per domain; without it every list slot would point at one object holding the
                // last domain.
                sActiveDirectoryDomainInfo = null;
                sServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref sActiveDirectoryDomainInfo));
            }
                      
                      
            // srtCnt is the first index the padding loop below fills, so it stays one more than
            // the number of slots already used.
            int srtCnt = 1;

            sServerSetting.AuthenticationServerInfoList = new CAuthenticationServerInfoList();

            // Real server entries are added only for auth type "Server"; for any other auth type
            // the list ends up as twenty empty slots numbered 1 to 20.
            if (bufAuthType == "Server")
            {

                string bufServerType = source.AuthMode.ServerSetting.ServerType;
                switch (bufServerType)
                {
                    case "ActiveDirectory":
                        // The first entry comes from the server setting itself and carries index
                        // "1"; the domain entries follow it.
                        sServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));

                        srtCnt = 2;

                        int stpCnt = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
                        for (i = 0; i <= stpCnt; i++)
                        {
                            // At most 19 domains are added, so together with the server entry the
                            // list never exceeds twenty. For example, with 3 domains the list
                            // holds 4 entries, srtCnt becomes 5, and padding adds slots 5 to 20
                            // for 20 entries in all. The domain entries keep the Index from the
                            // source; srtCnt only counts them.
                            if (i < 19)
                            {
                                sServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                                srtCnt++;
                            }
                        }
                        break;
                    // Nds and Ntlm each add exactly one entry, so padding starts at 2; a server
                    // type matching no case adds nothing and padding starts at 1.
                    case "Nds":
                        sServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        srtCnt = 2;
                        break;
                    case "Ntlm":
                        sServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        srtCnt = 2;
                        break;
                }
            }

            // srtCnt reaches 21 only when 19 domains were added, and then the list is already
            // full, so no padding is added.
            if (srtCnt <= 20)
            {
                for (i = srtCnt; i <= 20; i++)
                {
                    // Padding slots carry only an index; every other field keeps the defaults of a
                    // new CAuthenticationServerInfo.
                    CAuthenticationServerInfo sAuthenticationServerInfo = new DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                    sAuthenticationServerInfo.Index = i.ToString();
                    sServerSetting.AuthenticationServerInfoList.Add(sAuthenticationServerInfo);
                }
            }

            CTrackMode sTrackMode = sAuthSetting.TrackMode;

            sTrackMode.TrackType = source.TrackMode.TrackType;

            CAuthUserSetting sAuthUserSetting = sAuthSetting.PublicUserSetting;

            sAuthUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            sAuthUserSetting.UserType = source.PublicUserSetting.UserType;
            sAuthUserSetting.Address = source.PublicUserSetting.Address;
            sAuthUserSetting.UserName = source.PublicUserSetting.UserName;
            sAuthUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            sAuthUserSetting.Password = source.PublicUserSetting.Password;
            sAuthUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            sAuthUserSetting.TrackID = source.PublicUserSetting.TrackID;
            sAuthUserSetting.TrackName = source.PublicUserSetting.TrackName;

            CFunctionLimit sPublicFunctionLimit = sAuthUserSetting.FunctionLimit;

            sPublicFunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            sPublicFunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            sPublicFunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            sPublicFunctionLimit.IsEnableCopy= CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            sPublicFunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            sPublicFunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);

            // For the public user, fax and scan become "All" when colour sending is allowed,
            // "BlackOnly" when it is not, and "Off" when the function itself is disabled.
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    sPublicFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    sPublicFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                sPublicFunctionLimit.EnableFaxSend2 = "Off";
            }
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    sPublicFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    sPublicFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                sPublicFunctionLimit.EnableScan2 = "Off";
            }
            // On a colour device, print, print-send and copy follow the source print permissions:
            // colour allowed gives "All", and only black-and-white allowed gives "BlackOnly". When
            // a function is enabled but neither print flag is set, its field is not assigned and
            // keeps whatever value dest already had.
            if (IsMonochrome == false)
            {
                if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
                {
                    if (source.PublicUserSetting.ColorPrint.IsPrint)
                    {
                        sPublicFunctionLimit.EnablePrint2 = "All";
                    }
                    else if (source.PublicUserSetting.BwPrint.IsPrint)
                    {
                        sPublicFunctionLimit.EnablePrint2 = "BlackOnly";
                    }

                }
                else
                {
                    sPublicFunctionLimit.EnablePrint2 = "Off";
                }
                if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
                {
                    if (source.PublicUserSetting.ColorPrint.IsPrint)
                    {
                        sPublicFunctionLimit.EnablePrintSend2 = "All";
                    }
                    else if (source.PublicUserSetting.BwPrint.IsPrint)
                    {
                        sPublicFunctionLimit.EnablePrintSend2 = "BlackOnly";
                    }
                }
                else
                {
                    sPublicFunctionLimit.EnablePrintSend2 = "Off";
                }

                if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
                {
                    if (source.PublicUserSetting.ColorPrint.IsPrint)
                    {
                        sPublicFunctionLimit.EnableCopy2 = "All";
                    }
                    else if (source.PublicUserSetting.BwPrint.IsPrint)
                    {
                        sPublicFunctionLimit.EnableCopy2 = "BlackOnly";
                    }
                }
                else
                {
                    sPublicFunctionLimit.EnableCopy2 = "Off";
                }
            }
            else
            {
                // On a monochrome device the colour and black-and-white print permissions are not
                // consulted; an enabled function becomes "All" and a disabled one "Off".
                if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
                {
                    sPublicFunctionLimit.EnableCopy2 = "All";
                }
                else
                {
                    sPublicFunctionLimit.EnableCopy2 = "Off";
                }
                if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
                {
                    sPublicFunctionLimit.EnablePrint2 = "All";
                }
                else
                {
                    sPublicFunctionLimit.EnablePrint2 = "Off";
                }
                if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
                {
                    sPublicFunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    sPublicFunctionLimit.EnablePrintSend2 = "Off";
                }
            }
            // The limit and permission copies below read only from the source, so running them
            // after the level decisions above does not change those decisions.
            CTotalPrint sTotalPrint = sAuthUserSetting.TotalPrint;

            sTotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            sTotalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

            CBwPrint sBwPrint = sAuthUserSetting.BwPrint;

            sBwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            sBwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            sBwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

            CColorPrint sColorPrint = sAuthUserSetting.ColorPrint;

            sColorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            sColorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            sColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

            sAuthUserSetting.ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);

            return dest;
        }

        /// <summary>
        /// 認証機能のアクティブディレクトリ情報をV30から最新データ生成へ変換を行う
        /// </summary>
        /// <param name="source">変換前データ</param>
        /// <returns>変換後のデータ</returns>
        public static DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // Reuses dest when one is given, otherwise allocates a new object; ConvertItem always
            // passes null here, so each domain gets its own object.
            if (dest == null)
            {
                dest = new DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }
            DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo sActiveDirectoryDomainInfo = dest;

            sActiveDirectoryDomainInfo.Index = source.Index;
            sActiveDirectoryDomainInfo.Entry = source.Entry;
            sActiveDirectoryDomainInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return dest;
        }

        /// <summary>
        /// 認証機能のアクティブディレクトリ情報をV30からCurrentデータへ変換を行う
        /// </summary>
        /// <param name="source">変換前データ</param>
        /// <returns>変換後のデータ</returns>
        public static DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting source)
        {
            // Builds the single server entry for the configured server type. ActiveDirectory and
            // Ntlm fill index "1", turn entry on, and take type and server name from the matching
            // domain. Nds only clears the entry flag, and any other type returns an entry with
            // defaults.
            DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo sAuthenticationServerInfo = new DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo();

            DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo DestData = sAuthenticationServerInfo;

            // Each case copies EditFlag to a local, passes it by ref to SetEditFlag and writes it
            // back, because C# cannot pass a property by ref.
            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    DestData.Index = "1";
                    DestData.IsEntryInfo = true;
                    DestData.ServerName = source.ActiveDirectoryDomain;
                    DestData.ServerType = "ActiveDirectory";
                    DestData.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    { var refEditFlag = DestData.EditFlag; SetEditFlag(ref refEditFlag); DestData.EditFlag = refEditFlag; }
                    break;
                case "Nds":
                    DestData.IsEntryInfo = false;
                    { var refEditFlag = DestData.EditFlag; SetEditFlag(ref refEditFlag); DestData.EditFlag = refEditFlag; }
                    break;
                case "Ntlm":
                    DestData.Index = "1";
                    DestData.IsEntryInfo = true;
                    DestData.ServerType = "Ntlm";
                    DestData.ServerName = source.NtlmDomain;
                    DestData.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    { var refEditFlag = DestData.EditFlag; SetEditFlag(ref refEditFlag); DestData.EditFlag = refEditFlag; }
                    break;
            }
            return sAuthenticationServerInfo;
        }

        /// <summary>
        /// 認証機能のアクティブディレクトリ情報をV30からCurrentデータへ変換を行う
        /// </summary>
        /// <param name="source">変換前データ</param>
        /// <returns>変換後のデータ</returns>
        public static DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // ActiveDirectoryInfo = { ... } is a nested initializer, so it sets the domain on the
            // ActiveDirectoryInfo object the new entry already holds instead of creating a new
            // one.
            DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo sAuthenticationServerInfo = new DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            {
                Index = source.Index,
                IsEntryInfo = Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo = { ActiveDirectoryDomain = source.ActiveDirectoryDomain }
            };

            { var refEditFlag = sAuthenticationServerInfo.EditFlag; SetEditFlag(ref refEditFlag); sAuthenticationServerInfo.EditFlag = refEditFlag; }

            return sAuthenticationServerInfo;
        }


        /// <summary>
        /// Only Deleted is changed, to Modified; every other edit flag passes through unchanged.
        /// </summary>
        private static void SetEditFlag(ref CEnumDefine.EEditFlag enmEditFlag)
        {
            if (enmEditFlag == CEnumDefine.EEditFlag.Deleted)
            {
                enmEditFlag = CEnumDefine.EEditFlag.Modified;
            }
        }
    }
}
