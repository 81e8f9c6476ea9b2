/*
 * Converts a user-authentication setting object from the V322 data model into the V716 model.
 * ConvertItem is the entry point: it copies common, authentication-mode, server, track and
 * public-user settings into the destination's existing sub-objects. Its domain list is rebuilt
 * with the ref overload of ConvertList. Its authentication-server list is built from the two
 * single-argument ConvertList overloads and then padded with blank entries to a fixed length.
 * SetEditFlag is shared by those overloads and turns an Appended edit flag into Modified. Several
 * boolean permissions are also turned into "All"/"BlackOnly"/"Off" strings.
 */
using System;
using System.Linq;
using System.Runtime.InteropServices.WindowsRuntime;

using SourceData = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth;
using DestinationData = DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V322toV716.UserAuth
{
    public class CAuthSetting
    {
        #region コンバート処理
        /// <summary>
        /// CAuthSettingの編集フラグ変換処理
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換先データ</param>
        /// <remarks></remarks>
        public static DestinationData.CAuthSetting ConvertItem(SourceData.CAuthSetting source, ref DestinationData.CAuthSetting dest)
        {
            // Loop counter shared by the domain-list loop, the server-list loop and the padding
            // loop. Each loop reinitialises it, so no value carries over between them.
            Int32 intIndex = 0;

            // A null destination is replaced by a new object and handed back through ref. An
            // existing destination is filled in place, so any field this method does not assign
            // keeps its previous value.
            if (dest == null) { dest = new DestinationData.CAuthSetting(); }

            #region 共通設定
            //編集フラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            // Sub-objects are taken from dest rather than created here, so dest must already hold
            // CommonMode, AuthMode, ServerSetting, FunctionLimit and the public-user parts. The
            // matching source sub-objects are also read without null checks.
            DestinationData.Parameter.CCommonMode tmpCommonMode = dest.CommonMode;
            //認証失敗時設定
            tmpCommonMode.LimitAction = source.CommonMode.LimitAction;
            //認証なし印刷許可
            tmpCommonMode.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            //認証なしPullScan許可
            tmpCommonMode.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
            #endregion

            #region 認証モード設定
            // Flag fields in this section go through ChengeBoolean, while AuthType and
            // AssignedAuthUser are copied unchanged.
            DestinationData.Parameter.CAuthMode tmpAuthMode = dest.AuthMode;
            //認証モード
            String authMode = source.AuthMode.AuthType;
            tmpAuthMode.AuthType = source.AuthMode.AuthType;
            //利用者一覧表示
            tmpAuthMode.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);

            tmpAuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;

            tmpAuthMode.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            tmpAuthMode.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);
            #region Server
            DestinationData.Parameter.CServerSetting tmpServerSetting = tmpAuthMode.ServerSetting;
            DestinationData.Parameter.CFunctionLimit tmpFunctionLimit = tmpServerSetting.FunctionLimit;
            // The Is* flags here come from the source's flag fields through ChengeBoolean. The
            // string fields further down are derived from the source's separate Is* boolean
            // properties instead.
            tmpFunctionLimit.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            tmpFunctionLimit.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            tmpFunctionLimit.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            tmpFunctionLimit.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            tmpFunctionLimit.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            tmpFunctionLimit.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            // These two source values are already booleans, so they are copied without conversion.
            tmpFunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
            tmpFunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
            // For the server function limit, each string field is simply "All" when the source
            // boolean is true and "Off" otherwise; there is no "BlackOnly" case here.
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) tmpFunctionLimit.EnableCopy2 = "All";
            else tmpFunctionLimit.EnableCopy2 = "Off";
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) tmpFunctionLimit.EnableScan2 = "All";
            else tmpFunctionLimit.EnableScan2 = "Off";
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) tmpFunctionLimit.EnablePrintSend2 = "All";
            else tmpFunctionLimit.EnablePrintSend2 = "Off";
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) tmpFunctionLimit.EnableFaxSend2 = "All";
            else tmpFunctionLimit.EnableFaxSend2 = "Off";
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) tmpFunctionLimit.EnablePrint2 = "All";
            else tmpFunctionLimit.EnablePrint2 = "Off";

            // Reset to null before each ConvertList call. ConvertList then allocates a fresh
            // object per domain; if the previous instance were passed back in, it would be
            // overwritten and the same object added to the list repeatedly.
            DestinationData.Parameter.CActiveDirectoryDomainInfo tmpActiveDirectoryDomainInfo = null;

            tmpServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            tmpServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            tmpServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            tmpServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            tmpServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            tmpServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            tmpServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // Both destination lists are replaced with new instances on every call, so entries
            // already in dest are discarded rather than merged.
            tmpServerSetting.ActiveDirectoryDomainInfoList = new DestinationData.Parameter.CActiveDirectoryDomainInfoList();
            for (intIndex = 0; intIndex <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; intIndex++)
            {
                tmpActiveDirectoryDomainInfo = null;
                tmpServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intIndex], ref tmpActiveDirectoryDomainInfo));
            }
            // Holds the next position to fill. It stays 1 when no server entries are generated, so
            // padding then starts at index 1.
            Int32 tmp_count = 1;
            tmpServerSetting.AuthenticationServerInfoList = new DestinationData.Parameter.CAuthenticationServerInfoList();
            // Real server entries are produced only when the auth type is "Server". For any other
            // type, or an unlisted ServerType, the list is pure padding.
            if (authMode == "Server")
            {
                switch (source.AuthMode.ServerSetting.ServerType)
                {
                    case "ActiveDirectory":
                        // The first entry describes the main domain with Index "1". The
                        // domain-list entries that follow keep their own source Index values
                        // instead of being renumbered.
                        tmpServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        tmp_count = 2;
                        for (intIndex = 0; intIndex <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; intIndex++)
                        {
                            // Caps domain entries at 19, so together with the first entry the list
                            // holds at most 20 real entries. For example, 25 domains give 1 + 19 =
                            // 20 entries and tmp_count ends at 21.
                            if (intIndex < 19)
                            {
                                tmpServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intIndex]));
                                tmp_count++;
                            }
                        }
                        break;
                    case "Nds":
                        // For Nds the added entry has no Index, ServerType or ServerName set by
                        // ConvertList, yet it still occupies the first position.
                        tmpServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        tmp_count = 2;
                        break;
                    case "Ntlm":
                        tmpServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        tmp_count = 2;
                        break;
                }
            }
            // Pads the list with blank entries numbered tmp_count through 20, so it always ends
            // with 20 entries. For example, ActiveDirectory with 3 domains gives 4 real entries
            // and tmp_count 5, and blanks 5..20 add 16 more. Nds or Ntlm gives tmp_count 2 and
            // adds 19 blanks.
            if (tmp_count <= 20)
            {
                for (intIndex = tmp_count; intIndex <= 20; intIndex++)
                {
                    DestinationData.Parameter.CAuthenticationServerInfo tmpAuthenticationServerInfo = new DestinationData.Parameter.CAuthenticationServerInfo();
                    // Blank entries get their position as Index; apart from that they carry only
                    // the defaults of a new CAuthenticationServerInfo.
                    tmpAuthenticationServerInfo.Index = intIndex.ToString();
                    tmpServerSetting.AuthenticationServerInfoList.Add(tmpAuthenticationServerInfo);
                }
            }
            #endregion
            #endregion
            #region トラック毎の設定
            //トラックモード
            dest.TrackMode.TrackType = source.TrackMode.TrackType;
            #endregion
            #region パブリックユーザー設定
            // Public-user identity fields, including the password and its overwrite setting, are
            // copied verbatim with no conversion.
            DestinationData.Parameter.CAuthUserSetting tmpPublicUser = dest.PublicUserSetting;
            tmpPublicUser.AuthNo = source.PublicUserSetting.AuthNo;
            tmpPublicUser.UserType = source.PublicUserSetting.UserType;
            tmpPublicUser.Address = source.PublicUserSetting.Address;
            tmpPublicUser.UserName = source.PublicUserSetting.UserName;
            tmpPublicUser.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            tmpPublicUser.Password = source.PublicUserSetting.Password;
            tmpPublicUser.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            tmpPublicUser.TrackID = source.PublicUserSetting.TrackID;
            tmpPublicUser.TrackName = source.PublicUserSetting.TrackName;
            // Print quotas: limits are copied as-is, and on/off and permission flags go through
            // ChengeBoolean.
            DestinationData.Parameter.CTotalPrint tmpTotalPrint = tmpPublicUser.TotalPrint;
            tmpTotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            tmpTotalPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
            DestinationData.Parameter.CBwPrint tmpBwPrint = tmpPublicUser.BwPrint;
            tmpBwPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            tmpBwPrint.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            tmpBwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
            DestinationData.Parameter.CColorPrint tmpColorPrint = tmpPublicUser.ColorPrint;
            tmpColorPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            tmpColorPrint.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            tmpColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
            tmpPublicUser.ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
            // This is the public user's own function limit, separate from the server-side one
            // filled above, and it uses the same field layout.
            DestinationData.Parameter.CFunctionLimit tmpSeparateFunctionLimit = tmpPublicUser.FunctionLimit;
            tmpSeparateFunctionLimit.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            tmpSeparateFunctionLimit.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            tmpSeparateFunctionLimit.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            tmpSeparateFunctionLimit.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            tmpSeparateFunctionLimit.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            tmpSeparateFunctionLimit.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            tmpSeparateFunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
            tmpSeparateFunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

            // Print, print-send and copy follow the same rule. Disabled gives "Off". Enabled gives
            // "All" if colour printing is allowed, or "BlackOnly" if only black-and-white printing
            // is. If neither is allowed, the string field is not assigned and keeps whatever dest
            // already held.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    tmpSeparateFunctionLimit.EnablePrint2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    tmpSeparateFunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                tmpSeparateFunctionLimit.EnablePrint2 = "Off";
            }

            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    tmpSeparateFunctionLimit.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    tmpSeparateFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                tmpSeparateFunctionLimit.EnablePrintSend2 = "Off";
            }

            // Scan and fax-send decide colour from ColorSend.IsSend rather than the print
            // settings. When enabled, they always get either "All" or "BlackOnly", never an
            // unassigned value.
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    tmpSeparateFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    tmpSeparateFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                tmpSeparateFunctionLimit.EnableScan2 = "Off";
            }

            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    tmpSeparateFunctionLimit.EnableCopy2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    tmpSeparateFunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                tmpSeparateFunctionLimit.EnableCopy2 = "Off";
            }

            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    tmpSeparateFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    tmpSeparateFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                tmpSeparateFunctionLimit.EnableFaxSend2 = "Off";
            }
            #endregion

            // Returns the same instance that was written into the ref parameter, so callers can
            // use either.
            return dest;
        }

        /// <summary>
        /// CActiveDirectoryDomainInfoの変換処理
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DestinationData.Parameter.CActiveDirectoryDomainInfo ConvertList(SourceData.Parameter.CActiveDirectoryDomainInfo source, ref DestinationData.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // Same null handling as ConvertItem: a new object is created only when none is passed
            // in. Otherwise the given one is overwritten and also returned.
            if (dest == null) { dest = new DestinationData.Parameter.CActiveDirectoryDomainInfo(); }
            DestinationData.Parameter.CActiveDirectoryDomainInfo local = dest;
            // Index, Entry and the domain name are copied with their source types; unlike the
            // other single-argument overload, Entry is not converted to a boolean here.
            local.Index = source.Index;
            local.Entry = source.Entry;
            local.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }

        /// <summary>
        /// Builds the first authentication-server entry from the main server setting. Only
        /// ActiveDirectory and Ntlm get Index "1", an explicit ServerType and a ServerName taken
        /// from their domain field. Nds marks the entry as not registered and sets nothing else.
        /// Any other ServerType returns a blank new entry without touching its edit flag.
        /// </summary>
        public static DestinationData.Parameter.CAuthenticationServerInfo ConvertList(SourceData.Parameter.CServerSetting source)
        {
            DestinationData.Parameter.CAuthenticationServerInfo ConvertList = new DestinationData.Parameter.CAuthenticationServerInfo();
            DestinationData.Parameter.CAuthenticationServerInfo authServer = ConvertList;
            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    authServer.Index = "1";
                    authServer.IsEntryInfo = true;
                    authServer.ServerName = source.ActiveDirectoryDomain;
                    authServer.ServerType = "ActiveDirectory";
                    // Writes into the ActiveDirectoryInfo object the new entry already holds, so
                    // its constructor must have created one.
                    authServer.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    { var refEditFlag = authServer.EditFlag; SetEditFlag(ref refEditFlag); authServer.EditFlag = refEditFlag; }
                    break;
                case "Nds":
                    authServer.IsEntryInfo = false;
                    { var refEditFlag = authServer.EditFlag; SetEditFlag(ref refEditFlag); authServer.EditFlag = refEditFlag; }
                    break;
                case "Ntlm":
                    authServer.Index = "1";
                    authServer.IsEntryInfo = true;
                    authServer.ServerType = "Ntlm";
                    authServer.ServerName = source.NtlmDomain;
                    // Ntlm fills NtlmInfo instead of ActiveDirectoryInfo and uses the NTLM domain
                    // as the server name.
                    authServer.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    { var refEditFlag = authServer.EditFlag; SetEditFlag(ref refEditFlag); authServer.EditFlag = refEditFlag; }
                    break;
            }
            return ConvertList;
        }

        public static DestinationData.Parameter.CAuthenticationServerInfo ConvertList(SourceData.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Builds one authentication-server entry per additional Active Directory domain,
            // keeping the source Index and parsing Entry with Convert.ToBoolean.
            DestinationData.Parameter.CAuthenticationServerInfo ConvertList = new DestinationData.Parameter.CAuthenticationServerInfo
            {
                Index = source.Index,
                IsEntryInfo = Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo = { ActiveDirectoryDomain = source.ActiveDirectoryDomain },
            };
            { var refEditFlag = ConvertList.EditFlag; SetEditFlag(ref refEditFlag); ConvertList.EditFlag = refEditFlag; }

            return ConvertList;
        }

        /// <summary>
        /// Changes the flag only when it is Appended, setting it to Modified. Every other value,
        /// such as one already Modified, passes through unchanged, so calling it twice has the same
        /// effect as once.
        /// </summary>
        private static void SetEditFlag(
          ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            if (enmEditFlag != DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Appended)
              return;
            enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Modified;
        }
        #endregion
    }
}
