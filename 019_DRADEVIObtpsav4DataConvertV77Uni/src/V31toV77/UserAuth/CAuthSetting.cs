/*
 * Converts authentication settings from the V31 data model into the V77 model, copying the common,
 * auth, tracking and public-user sections field by field. ConvertItem is the entry point. It fills
 * a destination object, either the caller's or a new one, and uses the ConvertList overloads to
 * build the Active Directory domain list and the authentication server list. Old flag members go
 * through CCommon.ChengeBoolean to become booleans. The newer string limits ("All", "BlackOnly",
 * "Off") are derived from the old enable flags and, for the public user, from the color and
 * black-and-white print and color-send flags. Every entry built by the server-list overloads has
 * its edit flag passed through SetEditFlag.
 */
#region Using Directives

using System;
using OLDDATA = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth;
using CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter;
using NEWDATA = DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V31toV77.Common;
using COMMON = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V31toV77.Common;

#endregion

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V31toV77.UserAuth
{
    /// <summary>
    /// COMMON-認証設定情報
    /// </summary>
    public class CAuthSetting
    {
        #region Public 関数

        /// <summary>
        /// 部品オブジェクト変換。
        /// </summary>
        /// <param name="source">変換元アイテムデータ(Ver.3.1以上)</param>
        /// <param name="dest">変換したデータ</param>
        /// <returns>変換アイテムデータ(Ver.4.0以上)</returns>
        public static NEWDATA.CAuthSetting ConvertItem(
            OLDDATA.CAuthSetting source, ref NEWDATA.CAuthSetting dest)
        {
            // intCount is the index for the domain copy loop, the server-list domain loop and the
            // padding loop; each loop assigns it before use.
            int intCount = 0;

            // インスタンス確認処理　必要
            if (dest == null)
            {
                // When dest is null, a fresh object is created and the caller sees it through the
                // ref parameter; the same instance is also returned. All later steps write into
                // dest's existing sub-objects (CommonMode, AuthMode, ServerSetting, FunctionLimit,
                // PublicUserSetting and its parts) instead of replacing them, so these must be
                // non-null on any object passed in.
                dest = new NEWDATA.CAuthSetting();
            }

            // Holds the source auth type so the server-list step further down can test for
            // "Server".
            string strAuthType;

            // The edit flag is mapped through CCommon.GetEditFlag rather than assigned directly.
            dest.EditFlag = COMMON.CCommon.GetEditFlag(source.EditFlag);
            // CommonMode
            dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
            dest.CommonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            dest.CommonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

            // AuthMode
            strAuthType = source.AuthMode.AuthType;
            dest.AuthMode.AuthType = source.AuthMode.AuthType;
            dest.AuthMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
            dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            dest.AuthMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            dest.AuthMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

            // AuthModeのServerSetting
            NEWDATA.Parameter.CServerSetting destServerSetting = dest.AuthMode.ServerSetting;
            // FunctionLimit
            NEWDATA.Parameter.CFunctionLimit objFunctionLimit = destServerSetting.FunctionLimit;

            // The boolean IsEnable* values come from the old Enable* members through
            // ChengeBoolean. The *2 string limits below are read from the old IsEnable* members
            // instead, so the two groups depend on different source fields.
            objFunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(
                source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);    // FunctionLimitの変更点(V5000の仕様より)
            objFunctionLimit.IsEnableScan = CCommon.ChengeBoolean(
                source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            objFunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(
                source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            objFunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(
                source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            objFunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(
                source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            objFunctionLimit.IsEnableBox = CCommon.ChengeBoolean(
                source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            // On the server side each *2 limit is only ever "All" or "Off", never "BlackOnly",
            // unlike the public-user limits set later.
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
            {
                objFunctionLimit.EnableCopy2 = "All";
            }
            else
            {
                objFunctionLimit.EnableCopy2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
            {
                objFunctionLimit.EnableScan2 = "All";
            }
            else
            {
                objFunctionLimit.EnableScan2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
            {
                objFunctionLimit.EnablePrintSend2 = "All";
            }
            else
            {
                objFunctionLimit.EnablePrintSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
            {
                objFunctionLimit.EnableFaxSend2 = "All";
            }
            else
            {
                objFunctionLimit.EnableFaxSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
            {
                objFunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                objFunctionLimit.EnablePrint2 = "Off";
            }

            // destParameter is set back to null before each ConvertList call in the loop below, so
            // every call creates a new CActiveDirectoryDomainInfo. Without the reset, the ref
            // overload would refill the same instance and add it again.
            NEWDATA.Parameter.CActiveDirectoryDomainInfo destParameter = null;

            destServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            destServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            destServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            destServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            destServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            destServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            destServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

            // The list is replaced rather than appended to, so converting into a reused dest does
            // not duplicate entries; an empty source list leaves it empty.
            destServerSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();
            // CActiveDirectoryDomainInfoList
            for (intCount = 0; intCount <= (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1); intCount++)
            {
                destParameter = null;
                destServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intCount], ref destParameter));
            }

            // Next authentication-server slot to fill, counting from 1; padding starts from this
            // value.
            int intAuthenticationServerInfoCount = 1;

            // The rebuilt list always ends with exactly 20 entries. Example: ActiveDirectory with
            // 3 domains adds the primary entry, then 3 domain entries, leaving the counter at 5;
            // padding then adds blanks indexed "5" to "20". If AuthType is not "Server" or
            // ServerType matches no case, the counter stays at 1 and all 20 entries are blanks
            // indexed "1" to "20".
            destServerSetting.AuthenticationServerInfoList = new CAuthenticationServerInfoList();
            // CAuthenticationServerInfoList
            if (strAuthType == "Server")
            {

                string strServerType = source.AuthMode.ServerSetting.ServerType;
                switch (strServerType)
                {
                    case "ActiveDirectory":
                        // 最初にActiveDirectoryDomainを入力
                        destServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));

                        intAuthenticationServerInfoCount = 2;

                        // 2～20番目にActiveDomainListを入力
                        for (intCount = 0; (intCount <= (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)); intCount++)
                        {
                            // Only the first 19 domains fit after the primary entry, so later
                            // domains are skipped even though the loop still runs over the whole
                            // list. Each added entry keeps the domain's own Index, not its
                            // position in the list.
                            if (intCount < 19)
                            {
                                destServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intCount]));

                                intAuthenticationServerInfoCount += 1;
                            }
                        }
                        break;
                    // Nds also adds one entry first, built by ConvertList, so padding starts at 2.
                    case "Nds":
                        destServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));

                        intAuthenticationServerInfoCount = 2;
                        break;
                    case "Ntlm":
                        // 最初にNtlmDomainを入力
                        destServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));

                        intAuthenticationServerInfoCount = 2;
                        break;
                }
            }

            // 残りを空白で埋める
            if (intAuthenticationServerInfoCount <= 20)
            {
                // Blank entries get only an Index; all their other fields keep the values of a
                // newly constructed CAuthenticationServerInfo.
                for (intCount = intAuthenticationServerInfoCount; intCount <= 20; intCount++)
                {
                    NEWDATA.Parameter.CAuthenticationServerInfo objInfo = new NEWDATA.Parameter.CAuthenticationServerInfo();
                 
                    objInfo.Index = intCount.ToString();
                    destServerSetting.AuthenticationServerInfoList.Add(objInfo);
                }
            }

            // TrackMode
            dest.TrackMode.TrackType = source.TrackMode.TrackType;

            // PublicUserSetting
            CAuthUserSetting destPublicUserSetting = dest.PublicUserSetting;
            
            // The public user's identity, password and tracking fields are copied without
            // conversion.
            destPublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            destPublicUserSetting.UserType = source.PublicUserSetting.UserType;
            destPublicUserSetting.Address = source.PublicUserSetting.Address;
            destPublicUserSetting.UserName = source.PublicUserSetting.UserName;
            destPublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            destPublicUserSetting.Password = source.PublicUserSetting.Password;
            destPublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            destPublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
            destPublicUserSetting.TrackName = source.PublicUserSetting.TrackName;

            // The boolean limits use the same ChengeBoolean mapping as the server-side ones. The
            // *2 strings below, however, also depend on the color and black-and-white flags.
            NEWDATA.Parameter.CFunctionLimit publicFunctionLimit = destPublicUserSetting.FunctionLimit;

            publicFunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(
                source.PublicUserSetting.FunctionLimit.EnablePrint);
            publicFunctionLimit.IsEnableScan = CCommon.ChengeBoolean(
                source.PublicUserSetting.FunctionLimit.EnableScan);
            publicFunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(
                source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            publicFunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(
                source.PublicUserSetting.FunctionLimit.EnableCopy);
            publicFunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(
                source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            publicFunctionLimit.IsEnableBox = CCommon.ChengeBoolean(
                source.PublicUserSetting.FunctionLimit.EnableBox);
            // Print時の制御
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    publicFunctionLimit.EnablePrint2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    publicFunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                publicFunctionLimit.EnablePrint2 = "Off";
            }
            // PrintSend時の制御
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    publicFunctionLimit.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    publicFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                publicFunctionLimit.EnablePrintSend2 = "Off";
            }
            // Scan時の制御
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    publicFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    publicFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                publicFunctionLimit.EnableScan2 = "Off";
            }
            // Copy時の制御
            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    publicFunctionLimit.EnableCopy2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    publicFunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                publicFunctionLimit.EnableCopy2 = "Off";
            }
            // FaxSend時の制御
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    publicFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    publicFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                publicFunctionLimit.EnableFaxSend2 = "Off";
            }

            // TotalPrint
            NEWDATA.Parameter.CTotalPrint publicTotalPrint = destPublicUserSetting.TotalPrint;

            // Limit values are copied unchanged; only the LimitOn, Print and Send flags go through
            // ChengeBoolean.
            publicTotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            publicTotalPrint.IsLimitOn = CCommon.ChengeBoolean(
                source.PublicUserSetting.TotalPrint.LimitOn);
            // BwPrint
            NEWDATA.Parameter.CBwPrint publicBwPrint = destPublicUserSetting.BwPrint;

            publicBwPrint.IsLimitOn = CCommon.ChengeBoolean(
                source.PublicUserSetting.BwPrint.LimitOn);
            publicBwPrint.IsPrint = CCommon.ChengeBoolean(
                source.PublicUserSetting.BwPrint.Print);
            publicBwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
            // ColorPrint
            NEWDATA.Parameter.CColorPrint publicColorPrint = destPublicUserSetting.ColorPrint;

            publicColorPrint.IsLimitOn = CCommon.ChengeBoolean(
                source.PublicUserSetting.ColorPrint.LimitOn);
            publicColorPrint.IsPrint = CCommon.ChengeBoolean(
                source.PublicUserSetting.ColorPrint.Print);
            publicColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
            // ColorSend
            destPublicUserSetting.ColorSend.IsSend = CCommon.ChengeBoolean(
                source.PublicUserSetting.ColorSend.Send);

            return dest;
        }

        /// <summary>
        /// List作成
        /// CActiveDirectoryDomainInfo
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        public static NEWDATA.Parameter.CActiveDirectoryDomainInfo ConvertList(OLDDATA.Parameter.CActiveDirectoryDomainInfo source, ref NEWDATA.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // インスタンス確認処理　必要
            if (dest == null)
            {
                // A null dest is created here; otherwise the caller's object is overwritten and
                // returned. This is why the ConvertItem loop passes null on each call, so that
                // list entries stay separate.
                dest = new NEWDATA.Parameter.CActiveDirectoryDomainInfo();
            }

            // Entry is copied as it is here, whereas the CAuthenticationServerInfo overload
            // converts it with Convert.ToBoolean.
            dest.Index = source.Index;
            dest.Entry = source.Entry;
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }

        /// <summary>
        /// List作成
        /// CAuthenticationServerInfo
        /// （CPublicSetting）
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static NEWDATA.Parameter.CAuthenticationServerInfo ConvertList(OLDDATA.Parameter.CServerSetting source)
        {
            // Builds the first server-list entry from the server setting itself, with ServerType
            // choosing which domain becomes ServerName. If ServerType matches no case, the new
            // object is returned unmodified. In each case the edit flag is copied to a local,
            // passed by ref to SetEditFlag and written back, because C# cannot pass a property by
            // ref.
            NEWDATA.Parameter.CAuthenticationServerInfo dest = new NEWDATA.Parameter.CAuthenticationServerInfo();

            switch ((source.ServerType))
            {
                case "ActiveDirectory":
                    // Index is fixed at "1" because ConvertItem adds this entry before any other.
                    dest.Index = "1";
                    dest.IsEntryInfo = true;
                    dest.ServerName = source.ActiveDirectoryDomain;
                    dest.ServerType = "ActiveDirectory";
                    dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
                    break;
                // The Nds entry is marked as not in use and gets no Index, ServerName, ServerType
                // or domain here.
                case "Nds": // NDSはV5000で使わないので"false"で入れておく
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
        /// List作成
        /// CAuthenticationServerInfo
        /// （CActiveDirectoryDomain）
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static NEWDATA.Parameter.CAuthenticationServerInfo ConvertList(OLDDATA.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Builds an entry from one Active Directory domain. Index comes from the domain, Entry
            // is converted with Convert.ToBoolean, and both ServerName and the nested
            // ActiveDirectoryInfo take the domain name; the edit flag then goes through
            // SetEditFlag.
            NEWDATA.Parameter.CAuthenticationServerInfo dest = new NEWDATA.Parameter.CAuthenticationServerInfo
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
        /// 編集フラグの仕様更新
        /// EEditFlag.ProhibitChange を EEditFlag.NONE へ変換
        /// </summary>
        /// <param name="enmEditFlag"></param>
        private static void SetEditFlag(ref CEnumDefine.EEditFlag enmEditFlag)
        {
            // Only Modified is changed, and it becomes Registered; every other flag is left as it
            // is.
            if (enmEditFlag == CEnumDefine.EEditFlag.Modified)
            {
                enmEditFlag = CEnumDefine.EEditFlag.Registered;
            }
        }

        #endregion
    }
}
