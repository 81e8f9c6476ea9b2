/*
 * Converts a V30 authentication setting into the V722 form, filling either a destination the
 * caller supplies or one created on the spot. ConvertItem copies the edit flag, common mode, auth
 * mode, server setting, track mode and public user settings field by field. CCommon turns V30
 * flags into booleans, and the code derives the V722 string modes All, BlackOnly or Off. For the
 * server setting it rebuilds two lists through the ConvertList overloads: a domain list that
 * mirrors the source, and an authentication server list that entries and blank pads bring to
 * twenty items. The two overloads that build server info run each handled entry's edit flag
 * through SetEditFlag, so Deleted comes out as Modified.
 */
using System;

using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.Common;

using DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth
{
    /// <summary>
    /// 認証設定登録のデータ変換を行うクラスを定義
    /// </summary>
    public class CAuthSetting
    {
        ///
        /// <summary>
        /// V4.x用データオブジェクトのデータを変換して設定します
        /// </summary>
        /// <param name="source">設定用データオブジェクト</param>
        /// <param name="dest">設定先用データオブジェクト</param>
        /// <param name="IsMonochrome">モノクロ機判定</param>
        /// <returns>変換後設定先用データオブジェクト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CAuthSetting dest, bool IsMonochrome)
        {
            // i is shared by the domain copy loop, the Active Directory loop and the padding loop,
            // and each for statement resets it before use.
            int i = 0;
            // The source auth type is kept so that server entries are built only when it equals
            // "Server" exactly, compared with case-sensitive string equality.
            string tAuthType;

            //引数のチェック
            if (dest == null)
                dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CAuthSetting();


            {
                // Every write below goes into the nested objects dest already holds. The two
                // server lists are the exception, being replaced with new ones, so a reused dest
                // keeps any other field this method does not set.
                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CAuthSetting withBlock = dest;
                // 編集フラグ
                withBlock.EditFlag = CCommon.GetEditFlag(source.EditFlag);

                // 【共通認証設定情報】

                //共通認証情報
                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CCommonMode tCommon = withBlock.CommonMode;
                // The limit action is copied as it stands, while the two no-auth switches become
                // booleans through CCommon.
                tCommon.LimitAction = source.CommonMode.LimitAction;
                tCommon.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
                tCommon.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

                // 【認証情報】

                //認証設定情報
                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthMode tAuthMode = withBlock.AuthMode;
                tAuthType = source.AuthMode.AuthType;
                tAuthMode.AuthType = source.AuthMode.AuthType;
                tAuthMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
                tAuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                tAuthMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
                tAuthMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

                //サーバ設定情報
                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CServerSetting tServerSetting = tAuthMode.ServerSetting;
                // The V722 function limit carries both boolean Is* switches and string *2 modes.
                // The booleans come from the V30 flags through CCommon, and the strings below come
                // from the source's own Is* booleans.
                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CFunctionLimit tServerFunctionLimit = tServerSetting.FunctionLimit;
                tServerFunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
                tServerFunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
                tServerFunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
                tServerFunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
                tServerFunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
                tServerFunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);

                // For the server user each string mode is only ever All or Off. BlackOnly is
                // produced only in the public user block further down.
                if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
                {
                    //コピー：カラーユーザー用モードかどうか
                    tServerFunctionLimit.EnableCopy2 = "All";
                }
                else
                {
                    tServerFunctionLimit.EnableCopy2 = "Off";
                }

                if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
                {
                    //ファイリング：送信先「カラー＆モノクロ」「モノクロのみ」
                    tServerFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    tServerFunctionLimit.EnableScan2 = "Off";
                }
                if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
                {
                    //プリント送信：カラー＆モノクロ(カラープルスキャン)とモノクロのみ(モノクロプルスキャン)
                    tServerFunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    tServerFunctionLimit.EnablePrintSend2 = "Off";
                }
                if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
                {
                    //ファックス送信：送信先「カラー＆モノクロ」「モノクロのみ」
                    tServerFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    tServerFunctionLimit.EnableFaxSend2 = "Off";
                }
                if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
                {
                    //プリント送信：カラー＆モノクロ(カラープルスキャン)とモノクロのみ(モノクロプルスキャン)
                    tServerFunctionLimit.EnablePrint2 = "All";
                }
                else
                {
                    tServerFunctionLimit.EnablePrint2 = "Off";
                }

                // This local serves only as the ref slot for the domain copy loop.
                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo tActiveDirectoryDomainInfo = null;
                tServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                tServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                tServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                tServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                tServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                tServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                tServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                //リストを設定する。
                tServerSetting.ActiveDirectoryDomainInfoList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                // Count - 1 is the last index, so an empty source list gives -1 and the loop adds
                // nothing. The new list then holds exactly as many entries as the source, in the
                // same order.
                int tLoopCount = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;

                for (i = 0; i <= tLoopCount; i++)
                {
                    // A null ref is passed for every entry, so each entry is freshly allocated and
                    // added as its own object.
                    tActiveDirectoryDomainInfo = null;
                    // The ref overload of ConvertList copies Index, Entry and the domain name into
                    // a CActiveDirectoryDomainInfo.
                    tServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref tActiveDirectoryDomainInfo));
                }

                //認証情報でもメンバーはこの情報のみで、V722の内容に合わせる必要がある。
                int tLoopCount2 = 1;
                // Whatever branch runs, this list ends with exactly 20 entries. For example, 3
                // domains give the main entry, 3 domain entries and pads for indices 5 to 20 (16),
                // so 1 + 3 + 16 = 20. Nds or Ntlm give 1 entry plus pads for 2 to 20, which is 19.
                tServerSetting.AuthenticationServerInfoList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfoList();

                // An auth type other than "Server", or a server type none of the cases match,
                // leaves tLoopCount2 at 1, so the list consists only of pads indexed 1 to 20.
                if (tAuthType == "Server")
                {
                    switch (source.AuthMode.ServerSetting.ServerType)
                    {
                        case "ActiveDirectory":
                            {
                                // The overload taking the whole server setting builds the main
                                // entry from the fields of the matching server type.
                                tServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                                // tLoopCount2 is the index the first pad will take. It starts just
                                // past the main entry and rises by one for each domain entry
                                // added.
                                tLoopCount2 = 2;

                                int tLoopCount3 = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
                                // Only domains at positions 0 to 18 get a server entry, at most
                                // 19, so together with the main entry the list reaches 20 at most.
                                // Later domains still appear in the domain list built above.
                                for (i = 0; i <= tLoopCount3; i++)
                                {
                                    //マクロレンジエラー回避
                                    if (i < 19)
                                    {
                                        // The overload without ref builds an ActiveDirectory
                                        // server entry. That entry keeps the domain's source
                                        // Index, not the pad numbering.
                                        tServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                                        tLoopCount2 += 1;
                                    }
                                }
                                break;
                            }
                        case "Nds":
                            {
                                // Nds gets one entry. That overload sets only IsEntryInfo false
                                // and the edit flag, so its index, type and names stay at their
                                // defaults.
                                tServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                                tLoopCount2 = 2;
                                break;
                            }
                        case "Ntlm":
                            {
                                // Ntlm gets one entry with index 1, named after the NTLM domain.
                                tServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                                tLoopCount2 = 2;
                                break;
                            }
                    }
                }

                // Blank entries fill the remaining indices up to 20 inclusive. With no server this
                // gives indices 1 to 20, which is 20 entries. After the main entry plus 19 domains
                // tLoopCount2 is 21, so nothing is added. When tLoopCount2 is exactly 20 a single
                // pad is added for index 20.
                if (tLoopCount2 <= 20)
                {
                    for (i = tLoopCount2; i <= 20; i++)
                    {
                        // Pads set only Index, so every other field stays at the default of a new
                        // CAuthenticationServerInfo.
                        CAuthenticationServerInfo temp = new CAuthenticationServerInfo();
                        temp.Index = System.Convert.ToString(i);
                        tServerSetting.AuthenticationServerInfoList.Add(temp);
                    }
                }

                // 【集計情報】

                //集計モード設定情報
                withBlock.TrackMode.TrackType = source.TrackMode.TrackType;

                //パブリックユーザー設定情報
                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting tPublicUserSetting = withBlock.PublicUserSetting;
                // The public user's identity, password and track fields are copied as they stand,
                // with no conversion.
                tPublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                tPublicUserSetting.UserType = source.PublicUserSetting.UserType;
                tPublicUserSetting.Address = source.PublicUserSetting.Address;
                tPublicUserSetting.UserName = source.PublicUserSetting.UserName;
                tPublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                tPublicUserSetting.Password = source.PublicUserSetting.Password;
                tPublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                tPublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                tPublicUserSetting.TrackName = source.PublicUserSetting.TrackName;

                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CFunctionLimit tPublicUserFunctionLimit = tPublicUserSetting.FunctionLimit;
                tPublicUserFunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
                tPublicUserFunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
                tPublicUserFunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
                tPublicUserFunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
                tPublicUserFunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
                tPublicUserFunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);

                // The fax and scan modes read ColorSend.IsSend from the source, not the value
                // written at the end of this block. Sending on gives All and sending off gives
                // BlackOnly.
                if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
                {
                    if (source.PublicUserSetting.ColorSend.IsSend)
                    {
                        //ファックス送信：カラー・モノクロの設定
                        tPublicUserFunctionLimit.EnableFaxSend2 = "All";
                    }
                    else
                    {
                        //ファックス送信：モノクロのみの設定
                        tPublicUserFunctionLimit.EnableFaxSend2 = "BlackOnly";
                    }
                }
                else
                {
                    tPublicUserFunctionLimit.EnableFaxSend2 = "Off";
                }

                if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
                {
                    if (source.PublicUserSetting.ColorSend.IsSend)
                    {
                        //ファイリング：送信先：カラー・モノクロの設定
                        tPublicUserFunctionLimit.EnableScan2 = "All";
                    }
                    else
                    {
                        //ファイリング：送信先：モノクロのみの設定
                        tPublicUserFunctionLimit.EnableScan2 = "BlackOnly";
                    }
                }
                else
                {
                    tPublicUserFunctionLimit.EnableScan2 = "Off";
                }

                // モノクロ以外の場合
                if (IsMonochrome == false)
                {
                    //カラー＆モノクロを表示させる
                    if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
                    {
                        // If the function is enabled but neither print flag is on, no branch
                        // assigns a mode, so EnablePrint2 keeps the value dest already held. The
                        // same holds for print send and copy below.
                        if (source.PublicUserSetting.ColorPrint.IsPrint)
                        {
                            //プリント送信：カラー(カラープルスキャン)の設定
                            tPublicUserFunctionLimit.EnablePrint2 = "All";
                        }
                        else if (source.PublicUserSetting.BwPrint.IsPrint)
                        {
                            //プリント送信：モノクロ(モノクロプルスキャン)の設定
                            tPublicUserFunctionLimit.EnablePrint2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        tPublicUserFunctionLimit.EnablePrint2 = "Off";
                    }

                    if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
                    {
                        if (source.PublicUserSetting.ColorPrint.IsPrint)
                        {
                            //プリント送信：カラー(カラースキャン)の設定
                            tPublicUserFunctionLimit.EnablePrintSend2 = "All";
                        }
                        else if (source.PublicUserSetting.BwPrint.IsPrint)
                        {
                            //プリント送信：モノクロ(モノクロプルスキャン)の設定
                            tPublicUserFunctionLimit.EnablePrintSend2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        tPublicUserFunctionLimit.EnablePrintSend2 = "Off";
                    }

                    if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
                    {
                        if (source.PublicUserSetting.ColorPrint.IsPrint)
                        {
                            //カラーユーザー用モードかどうか
                            tPublicUserFunctionLimit.EnableCopy2 = "All";
                        }
                        else if (source.PublicUserSetting.BwPrint.IsPrint)
                        {
                            //モノクロのみのコピー
                            tPublicUserFunctionLimit.EnableCopy2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        tPublicUserFunctionLimit.EnableCopy2 = "Off";
                    }
                }
                else
                {
                    //カラー＆モノクロのみの表示なし
                    if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
                    {
                        // Monochrome devices ignore the print colour flags and map each enabled
                        // function straight to All.
                        tPublicUserFunctionLimit.EnableCopy2 = "All";
                    }
                    else
                    {
                        tPublicUserFunctionLimit.EnableCopy2 = "Off";
                    }

                    if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
                    {
                        tPublicUserFunctionLimit.EnablePrint2 = "All";
                    }
                    else
                    {
                        tPublicUserFunctionLimit.EnablePrint2 = "Off";
                    }

                    if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
                    {
                        tPublicUserFunctionLimit.EnablePrintSend2 = "All";
                    }
                    else
                    {
                        tPublicUserFunctionLimit.EnablePrintSend2 = "Off";
                    }
                }

                // Limits are copied as they stand, and only the on/off switches pass through
                // CCommon.
                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTotalPrint tPublicUserTotalPrint = tPublicUserSetting.TotalPrint;
                tPublicUserTotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                tPublicUserTotalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CBwPrint tPublicUserBwPrint = tPublicUserSetting.BwPrint;
                tPublicUserBwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
                tPublicUserBwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
                tPublicUserBwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CColorPrint tPublicUserColorPrint = tPublicUserSetting.ColorPrint;
                tPublicUserColorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
                tPublicUserColorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
                tPublicUserColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                // ColorSend is converted last, after the fax and scan modes above have already
                // read the source value.
                tPublicUserSetting.ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
            }

            // dest is both assigned through ref and returned, so a caller passing null gets the
            // new object either way.
            return dest;
        }

        /// <summary>
        /// V4.x用データの変換処理
        /// (※ V30→V722のActive Directoryドメイン情報へ変換)
        /// </summary>
        /// <param name="source">変換対象</param>
        /// <param name="dest">変換結果</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            //引数のチェック
            if (dest == null)
                dest = new CActiveDirectoryDomainInfo();

            {
                // Only Index, Entry and the domain name are written, and any other field of a
                // reused dest is left as it was.
                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo withBlock = dest;
                withBlock.Index = source.Index;
                withBlock.Entry = source.Entry;
                withBlock.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            }
            return dest;
        }

        /// <summary>
        /// V4.x用データの変換処理
        /// (※ V30のサーバ設定情報から認証サーバ情報へ変換)
        /// </summary>
        /// <param name="source">変換対象</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting source)
        {
            // Each call returns a new entry, and the server type decides which source fields fill
            // it. An unmatched server type returns an entry holding only its default field values.
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new CAuthenticationServerInfo();
            {
                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo withBlock = dest;

                switch (source.ServerType)
                {

                    // Every handled case ends by copying the entry's EditFlag into a local,
                    // passing it through SetEditFlag and writing it back.
                    case "ActiveDirectory":
                        {
                            // The main entry always takes index 1, ahead of the pads, which start
                            // at 2 or later in this case.
                            withBlock.Index = "1";
                            withBlock.IsEntryInfo = true;
                            withBlock.ServerName = source.ActiveDirectoryDomain;
                            withBlock.ServerType = "ActiveDirectory";
                            // The domain name is stored twice: once as the server name and once
                            // inside the nested ActiveDirectoryInfo.
                            withBlock.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                            { var refEditFlag = withBlock.EditFlag; SetEditFlag(ref refEditFlag); withBlock.EditFlag = refEditFlag; }
                            break;
                        }
                    case "Nds":
                        {
                            // An Nds entry carries no index, type or name, only IsEntryInfo set to
                            // false.
                            withBlock.IsEntryInfo = false;
                            { var refEditFlag = withBlock.EditFlag; SetEditFlag(ref refEditFlag); withBlock.EditFlag = refEditFlag; }
                            break;
                        }
                    case "Ntlm":
                        {
                            withBlock.Index = "1";
                            withBlock.IsEntryInfo = true;
                            withBlock.ServerType = "Ntlm";
                            // As with Active Directory, the NTLM domain is stored both as the
                            // server name and in NtlmInfo.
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
        /// V4.x用データの変換処理(Active Directoryのドメイン情報)
		/// (※ V30のサーバ情報 - ActiveDirectory情報へ変換)
        /// </summary>
        /// <param name="source">変換対象</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {

            // The nested ActiveDirectoryInfo = { ... } initializer sets a member on the object the
            // property already holds rather than creating one. Entry is turned into IsEntryInfo
            // through Convert.ToBoolean.
            CAuthenticationServerInfo dest = new CAuthenticationServerInfo()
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

		/// <summary>
		/// 編集フラグが削除の場合は、変更として認識させるように処理
		/// </summary>
		/// <param name="enmEditFlag">編集フラグ</param>
		private static void SetEditFlag(ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
		{
			// A Deleted flag is turned into Modified, and every other flag value is left as is.
			if (enmEditFlag == DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Deleted)
			{
				enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Modified;
			}
		}
	}
}
