/*
 * Converts V3.0 user-authentication settings into the V7.16 model. ConvertItem copies the common,
 * auth-mode, server, track and public-user settings field by field, turning V3.0 flags into
 * booleans through CCommon.ChengeBoolean and deriving the newer "All"/"BlackOnly"/"Off"
 * function-limit strings. It uses the three ConvertList overloads to copy Active Directory domains
 * and to fill an authentication-server list that always ends with 20 entries: a server entry,
 * domain entries, then blank padding. IsMonochrome decides whether public-user Print, PrintSend
 * and Copy can be "BlackOnly". SetEditFlag is applied to each generated server entry through a
 * copy-in, copy-out local.
 */
using System;
using System.Linq;
using v3_0 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using v716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth;
using v716_Param = DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.UserAuth
{
    // V3.0 → V7.16 コンバートクラス
    public class CAuthSetting
    {
        /// <summary>
        /// 型変換V30→716
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CAuthSetting dest,bool IsMonochrome)
        {
            // count is shared by the domain copy loop, the Active Directory slot loop and the
            // padding loop, and each loop resets it before use.
            int count = 0;
            // 生成
            if (dest == null)
            {
                // When the caller passes an existing object, it is filled in place and the same
                // reference is returned. Its nested members, such as CommonMode,
                // AuthMode.ServerSetting.FunctionLimit and PublicUserSetting, must already be
                // non-null, because they are written without being created here.
                dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CAuthSetting();
            }

            #region "共通"
            // EditFlag goes through CCommon.GetEditFlag rather than a direct copy, because the
            // V3.0 and V7.16 flag types differ.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.GetEditFlag(source.EditFlag);
    
            // 共通設定
            // 認証モード未使用時の動作
            dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
            // 認証モード未使用時の利用制限
            dest.CommonMode.IsNoAuthPrintOn = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);

            // 認証モード未使用時のPull Scan動作
            dest.CommonMode.IsNoAuthPullScanOn= DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

            // 認証モード設定
            // 認証モード
            dest.AuthMode.AuthType = source.AuthMode.AuthType;

            // 一覧入力認証の設定
            dest.AuthMode.IsListOn = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);

            // 割り当て認証ユーザー
            dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;

            // パブリックユーザーの設定
            dest.AuthMode.IsPublicUser = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);

            // Box管理者ユーザーの設定
            dest.AuthMode.IsBoxAdmin = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

            // サーバー設定
            #region サーバー設定
            // 機能制限
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            // ボックスアクセスによる機能制限
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);

            // 追加
            //Copy
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
            {
                // The server-side *2 strings are driven by the source's IsEnable* properties,
                // which are separate members from the Enable* values converted above. Server
                // limits only ever get "All" or "Off", never "BlackOnly".
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
            }
            // Scan
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
            }
            // PrintSend
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
            }
            // FaxSend
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
            }
            // Print
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
            {
                // This is the last server *2 field set; EnableBox has no string counterpart here.
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
            }
            #endregion

            // サーバー設定
            #region サーバー設定
            // サーバORタイプ
            dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;

            // ADのドメイン値
            dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;

            // NTLMのドメイン値
            dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;

            // NDSツリー値
            dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;

            // NDSコンテキスト値
            dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;

            // ADユーザー認証のデフォルトドメイン
            dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

            // AD認証セット
            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new v716_Param.CActiveDirectoryDomainInfoList();
            v716_Param.CActiveDirectoryDomainInfo temp = null;
            // The loop visits every V3.0 domain, so an empty list yields an empty V7.16 list; a
            // null list would throw on Count. This copy keeps all domains, while the server list
            // below caps them at 19.
            for (count = 0; count <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; count++)
            {
                // temp is reset each pass so that ConvertList allocates a fresh object. Otherwise
                // every Add would receive the same instance, overwritten by the last domain.
                temp = null;
                dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[count], ref temp));
            }
            #endregion

            // 認証可能サーバーのセット
            int idx = 1;
            // The list always ends with 20 entries. For example, Active Directory with 3 domains
            // gives 1 server entry, then 3 domain entries (idx 5), then padding for slots 5 to 20
            // (16 entries). Any other AuthType leaves idx at 1, which gives 20 blank entries
            // numbered 1 to 20.
            dest.AuthMode.ServerSetting.AuthenticationServerInfoList = new v716_Param.CAuthenticationServerInfoList();
            // The comparisons are exact, case-sensitive string matches. An AuthType other than
            // "Server", or a ServerType outside the three cases, adds no server entry and leaves
            // idx at 1.
            if (source.AuthMode.AuthType == "Server") 
            {
                switch (source.AuthMode.ServerSetting.ServerType)
                {
                    case "Ntlm":
                        dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        idx = 2;
                        break;
                    // The Nds entry built by ConvertList has IsEntryInfo false and no Index, yet
                    // it still takes slot 1 and pushes padding to start at 2.
                    case "Nds":
                        // NDSの場合はエントリー情報にセットしない
                        dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        idx = 2;
                        break;
                    // Slot 1 holds the primary domain from ServerSetting.ActiveDirectoryDomain;
                    // the domain list then fills the following slots.
                    case "ActiveDirectory":
                        dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        idx = 2;
                        // Domain entries fill slots 2 through 20. With 25 domains, only the first
                        // 19 are added, and idx reaches 21.
                        for (count = 0; count <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; count++)
                        {
                            // Domains past the 19th are still iterated but add nothing and do not
                            // advance idx.
                            if (count < 19)
                            {
                                // エントリー情報に認証サーバーをセット
                                dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[count]));
                                // idx only counts the slots used. Each added domain entry keeps
                                // the Index from its V3.0 source, not idx.
                                idx += 1;
                            }
                        }
                        break;
                }
            }

            // When idx is already 21 this skips padding; otherwise, for example with idx 2, the
            // loop adds slots 2 through 20.
            if (idx <= 20)
            {
                for (count = idx; count <= 20; count++)
                {
                    // エントリー情報に認証サーバーをセット
                    DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo infoServer = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                    // Padding entries carry their slot number as a string Index, for example "7".
                    // All their other fields keep the constructor defaults.
                    infoServer.Index = count.ToString();
                    dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(infoServer);
                }
            }
            #endregion

            #region トラック設定
            // トラック設定
            // トラック使用設定
            dest.TrackMode.TrackType = source.TrackMode.TrackType;
            #endregion

            #region パブリックユーザー設定
            // パブリックユーザー設定
            // 認証No.
            dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;

            // ユーザータイプ
            dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;

            // Mail Address
            dest.PublicUserSetting.Address = source.PublicUserSetting.Address;

            // ユーザー名
            dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;

            // 上書可能フラグ
            dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;

            // ユーザー認証パスワード
            dest.PublicUserSetting.Password = source.PublicUserSetting.Password;

            // 対象トラックタイプ
            dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;

            // トラックID
            dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;

            // トラック名
            dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;

            // 機能制限
            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            // As with the server limits, these ChengeBoolean results come from the Enable*
            // members, while the *2 strings below read the separate IsEnable* members.
            dest.PublicUserSetting.FunctionLimit.IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            dest.PublicUserSetting.FunctionLimit.IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);

            // FaxSend
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
            {
                // FaxSend2 and Scan2 choose between "All" and "BlackOnly" using the source's
                // ColorSend.IsSend. The destination ColorSend is only set at the end of the
                // method, so it does not influence this choice.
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

            // Scan
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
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
            // Print/Copy/PrintSend
            if (!IsMonochrome)
            {
                //Print
                if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
                {
                    // On colour models, colour permission wins over black-and-white. If the
                    // function is enabled but neither ColorPrint.IsPrint nor BwPrint.IsPrint is
                    // true, EnablePrint2 is not assigned and keeps its prior value, which is the
                    // constructor default or the value already in a reused dest. PrintSend2 and
                    // Copy2 below follow the same rule.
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
                // PrintSend
                if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
                {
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
                // Copy
                if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
                {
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
            }
            else
            {
                //Copy
                if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
                {
                    // On monochrome models the colour and black-and-white permissions are ignored,
                    // and Copy, Print and PrintSend map only to "All" or "Off".
                    dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                }
                else
                {
                    dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
                }
                //Print
                if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                }
                else
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
                }
                //PrintSend
                if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
                }
            }

            // プリント枚数制限の制限ON時の最大プリント枚数
            dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;

            // プリント枚数制限
            dest.PublicUserSetting.TotalPrint.IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

            // モノクロ印刷権限
            dest.PublicUserSetting.BwPrint.IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            // The numeric Limit values are copied unchanged, while the on/off flags go through
            // ChengeBoolean.
            dest.PublicUserSetting.BwPrint.IsPrint = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

            //  カラー印刷権限
            dest.PublicUserSetting.ColorPrint.IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            dest.PublicUserSetting.ColorPrint.IsPrint = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

            // カラー送信権限
            dest.PublicUserSetting.ColorSend.IsSend = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
            #endregion
            // This is the same reference that the ref parameter now holds, so callers may use
            // either.
            return dest;
        }

        /// <summary>
        /// 型変換V30→716 AD認証セットのラッパー
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        { 
            // 生成
            if (dest == null)
            {
                // A supplied dest is overwritten in place, which is why ConvertItem resets its
                // temp to null before every call.
                dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }
            // 表示順序
            dest.Index = source.Index;

            // エントリー設定値
            dest.Entry = source.Entry;
            // AD設定値
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            // Entry is copied as is here, unlike the server-list overload, which converts it to a
            // boolean.
            return dest;
        }

        /// <summary>
        /// 型変換V30→716 サーバー設定から認証サーバー情報を作成する
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(v3_0.Parameter.CServerSetting source)
        {
            // Only the three ServerType values are handled; any other value returns a default
            // entry with no Index, name or type set.
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo();

            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    // Index "1" pins the primary server to slot 1, which is why ConvertItem
                    // continues numbering and padding from 2.
                    dest.Index = "1";
                    dest.IsEntryInfo = true;
                    dest.ServerName = source.ActiveDirectoryDomain;
                    dest.ServerType = "ActiveDirectory";
                    dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
                    break;
                case "Nds":
                    // For Nds only IsEntryInfo and EditFlag are set, so the tree and context
                    // values are not carried into this entry.
                    dest.IsEntryInfo = false;
                    { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
                    break;
                case "Ntlm":
                    dest.Index = "1";
                    dest.IsEntryInfo = true;
                    dest.ServerType = "Ntlm";
                    // ServerName and NtlmInfo.NtlmDomain both take the NTLM domain, just as the
                    // Active Directory case stores its domain in both places.
                    dest.ServerName = source.NtlmDomain;
                    dest.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
                    break;
            }
            return dest;
        }

        /// <summary>
        /// 型変換V30→716 AD認証セットのラッパー
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(v3_0.Parameter.CActiveDirectoryDomainInfo source)
        {
            // The nested ActiveDirectoryInfo = { ... } sets the property on the instance the
            // constructor already created rather than allocating a new one, so that member must be
            // non-null after construction. IsEntryInfo is obtained with System.Convert.ToBoolean
            // on the V3.0 Entry value.
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            {
                Index = source.Index,
                IsEntryInfo = System.Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo = 
                {
                    ActiveDirectoryDomain = source.ActiveDirectoryDomain
                }
            };
            { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
            
            return dest;
        }



        // ここまで V30 -> V716 

        // EEditFlagのNotModfiedは1で代用可能なので1前提で以下処理を実施
        private static void SetEditFlag(ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            // The flag comes back equal to what was passed in, because only a Registered value is
            // reassigned, and it is reassigned to Registered.
            if (enmEditFlag == DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Registered)
            {
                enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Registered;
            }
        }
    }
}
