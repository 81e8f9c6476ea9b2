/*
 * Converts a V30 user-authentication setting into the V50 object model. ConvertItem copies each
 * section field by field into the destination's existing nested objects, and turns the V30 string
 * flags into booleans through the shared CCommon helpers. It builds the Active Directory domain
 * list with the ref overload of ConvertList. It builds the authentication server list with the two
 * single-argument overloads, then pads that list with blank entries so it always holds 20. The
 * string "*2" permission levels ("All", "BlackOnly", "Off") are derived from the V30 enable,
 * colour and mono flags.
 */
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V30toV50.UserAuth
{
    /// <summary>
    /// UsereAuth-Settingのメンバーを変換
    /// </summary>
    public class CAuthSetting
    {
        #region Setting 変換メソッド
        /// <summary>
        /// オブジェクトをV50の形式に変換し、渡されたオブジェクトの参照に結果を入れて返す。
        /// sourceの参照が変わらない変換を行う。
        /// </summary>
        /// <param name="source">変換元オブジェクトの参照</param>
        /// <param name="dest">変換先オブジェクトの参照。nullの場合、new して始める。</param>
        /// <returns>変換先オブジェクト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting dest)
        {
            int i = 0;
            // The ref parameter lets the caller receive the new instance when it passed null. When
            // dest is not null, its sub-objects such as CommonMode, AuthMode and PublicUserSetting
            // are overwritten in place. The two server-setting lists are replaced with new lists
            // further down, so earlier entries on dest are discarded.
            if (dest == null) dest = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting();
            string strAuthType;
            //--<<UserAuth-Setting>>--
            //編集フラグ
            dest.EditFlag = V30toV50.Common.CCommon.GetEditFlag(source.EditFlag);
            //<<Common-Mode>>
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CCommonMode objCommonMode = dest.CommonMode;
            //ログイン必須アクション
            objCommonMode.LimitAction = source.CommonMode.LimitAction;
            //認証しないでプリント
            objCommonMode.IsNoAuthPrintOn = V30toV50.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            //認証しないでPULLスキャン
            objCommonMode.IsNoAuthPullScanOn = V30toV50.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
            //<<認証モード>>
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthMode objAuthMode = dest.AuthMode;
            // The authentication type is kept here because it later decides whether any real
            // server entries are added. The later test uses C# string equality, which is ordinal
            // and case-sensitive, so only the exact text "Server" triggers it.
            strAuthType = source.AuthMode.AuthType;
            //認証タイプ
            objAuthMode.AuthType = source.AuthMode.AuthType;
            //一時ユーザー
            objAuthMode.IsListOn = V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
            //デフォルトログインユーザー
            objAuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            //パブリックユーザー認証OnOff
            objAuthMode.IsPublicUser = V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            //BOX管理者
            objAuthMode.IsBoxAdmin = V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);
            //<<サーバー設定>>
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CServerSetting objServerSetting = objAuthMode.ServerSetting;
            //<<サーバー機能許可>>
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CFunctionLimit objServerFll = objServerSetting.FunctionLimit;
            
            
            //プリント
            objServerFll.IsEnablePrint = V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            //スキャン
            objServerFll.IsEnableScan = V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            //ファックス送信
            objServerFll.IsEnableFaxSend = V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            //コピー
            objServerFll.IsEnableCopy = V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            //プリントセント
            objServerFll.IsEnablePrintSend = V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            //ボックス
            objServerFll.IsEnableBox = V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            

            // The "*2" strings are read from the V30 IsEnable* properties, not from the booleans
            // converted just above. At server level they only take "All" or "Off", never
            // "BlackOnly". Box has no string counterpart.
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) objServerFll.EnableCopy2 = "All";
            else objServerFll.EnableCopy2 = "Off";
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) objServerFll.EnableScan2 = "All";
            else objServerFll.EnableScan2 = "Off";
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) objServerFll.EnablePrintSend2 = "All";
            else objServerFll.EnablePrintSend2 = "Off";
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) objServerFll.EnableFaxSend2 = "All";
            else objServerFll.EnableFaxSend2 = "Off";
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) objServerFll.EnablePrint2 = "All";
            else objServerFll.EnablePrint2 = "Off";

            //<<アクティブディレクトリ登録情報リスト>>
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo objADDomainInfo = null;
            //使用するサーバーの種類
            objServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            //アクティブディレクトリドメイン
            objServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            //NTLMドメイン
            objServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            //NDSツリー
            objServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            //NDSコンテキスト
            objServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            //パスワード入力による認証
            objServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            //デフォルトドメイン
            objServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // A fresh list is created on every call, so repeated conversions into the same dest do
            // not append duplicates.
            objServerSetting.ActiveDirectoryDomainInfoList = new v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
            for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
            {
                // objADDomainInfo is reset to null on every pass, so ConvertList creates a new
                // instance for each entry.
                objADDomainInfo = null;
                objServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref objADDomainInfo));
            }
            //<<認証サーバー情報リスト>>
            int iIndex = 1;
            // This list ends up with exactly 20 entries in every case: the real entries added
            // inside the switch, followed by blank padding entries up to index 20.
            objServerSetting.AuthenticationServerInfoList = new v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList();
            if (strAuthType == "Server")
            {
                // There is no default branch. Any other server type adds no real entry and leaves
                // DefaultServer untouched, so iIndex stays 1 and the list becomes 20 blank
                // entries.
                switch (source.AuthMode.ServerSetting.ServerType)
                {
                    case "ActiveDirectory":
                        // For Active Directory, the default server is the default domain name. The
                        // NDS and NTLM branches instead use "1", the same string ConvertList gives
                        // as Index to the single entry they add.
                        objServerSetting.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The first entry comes from the server setting itself, with Index "1".
                        // The domain entries follow it.
                        objServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        iIndex = 2;
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            // Only the first 19 domains are taken, so together with the primary
                            // entry the list holds at most 20. For example, 25 domains give the
                            // primary entry plus domains 0 to 18, with iIndex ending at 21.
                            if (i < 19)
                            {
                                objServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                                // iIndex counts the entries added, not their Index values, because
                                // each domain entry keeps the Index copied from its V30 source.
                                // With 3 domains, iIndex ends at 5 and the padding uses indices
                                // "5" to "20", for a total of 20 entries.
                                iIndex += 1;
                            }
                            else { break; }
                        }
                        break;
                    case "Nds":
                        objServerSetting.DefaultServer = "1";
                        objServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        iIndex = 2;
                        break;
                    case "Ntlm":
                        objServerSetting.DefaultServer = "1";
                        objServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        iIndex = 2;
                        break;
                }
            }

            // iIndex ranges from 1 to 21 here. At 21 the list is already full and no padding is
            // added.
            if (iIndex <= 20)
            {
                for (i = iIndex; i <= 20; i++)
                {
                    // Each padding slot gets its own new object, whose only field set here is its
                    // sequential Index.
                    DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo objAuthenticationServerInfo = new v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                    objAuthenticationServerInfo.Index = i.ToString();
                    objServerSetting.AuthenticationServerInfoList.Add(objAuthenticationServerInfo);
                }
            }
            
            //<<追跡モード設定>>
            dest.TrackMode.TrackType = source.TrackMode.TrackType;
            //<<パブリックユーザー設定>>
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting objAuthUserSetting = dest.PublicUserSetting;
            //管理番号
            objAuthUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            //パブリックユーザー区分
            objAuthUserSetting.UserType = source.PublicUserSetting.UserType;
            //Eメールアドレス、FTPパス名、Box URL
            objAuthUserSetting.Address = source.PublicUserSetting.Address;
            //ユーザー名
            objAuthUserSetting.UserName = source.PublicUserSetting.UserName;
            //パスワードの上書き
            objAuthUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            //パスワード
            objAuthUserSetting.Password = source.PublicUserSetting.Password;
            //追跡タイプ
            objAuthUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            //追跡ID
            objAuthUserSetting.TrackID = source.PublicUserSetting.TrackID;
            //追跡名
            objAuthUserSetting.TrackName = source.PublicUserSetting.TrackName;
            //<<機能許可>>
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CFunctionLimit ClocalObjFunctionLimit = objAuthUserSetting.FunctionLimit;
            //プリント
            ClocalObjFunctionLimit.IsEnablePrint = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            //スキャン
            ClocalObjFunctionLimit.IsEnableScan = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            //プリントセント
            ClocalObjFunctionLimit.IsEnablePrintSend = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            //コピー
            ClocalObjFunctionLimit.IsEnableCopy = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            //ファックス送信
            ClocalObjFunctionLimit.IsEnableFaxSend = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            //ボックス
            ClocalObjFunctionLimit.IsEnableBox = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);


            // Public-user permissions, unlike the server-level ones, separate colour from mono.
            // When print is enabled, ColorPrint.IsPrint gives "All". Otherwise BwPrint.IsPrint
            // gives "BlackOnly". For example, enabled with colour off and mono on yields
            // "BlackOnly".
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
            {
                // If print is enabled but neither ColorPrint nor BwPrint has IsPrint set, no
                // branch assigns EnablePrint2. It then keeps whatever value the destination object
                // already held.
                if (source.PublicUserSetting.ColorPrint.IsPrint)                
                    ClocalObjFunctionLimit.EnablePrint2 = "All";
                else if (source.PublicUserSetting.BwPrint.IsPrint) 
                    ClocalObjFunctionLimit.EnablePrint2 = "BlackOnly";
            }
            else ClocalObjFunctionLimit.EnablePrint2 = "Off";
            // Print-send follows the same rule as print, using the V30 print colour and mono
            // flags. It is likewise left unassigned when print is enabled but neither flag is set.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)                
                    ClocalObjFunctionLimit.EnablePrintSend2 = "All";
                else if (source.PublicUserSetting.BwPrint.IsPrint) 
                    ClocalObjFunctionLimit.EnablePrintSend2 = "BlackOnly";
            }
            else ClocalObjFunctionLimit.EnablePrintSend2 = "Off";
            // Scan only looks at colour sending. Whenever scan is enabled and colour sending is
            // off, the result is "BlackOnly", so every path assigns a value.
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
                if (source.PublicUserSetting.ColorSend.IsSend) ClocalObjFunctionLimit.EnableScan2 = "All";
                else ClocalObjFunctionLimit.EnableScan2 = "BlackOnly";
            }
            else ClocalObjFunctionLimit.EnableScan2 = "Off";
            // Copy is decided by the print flags, not the send flags. When copy is enabled and
            // neither colour nor mono printing is on, EnablePrint2's rule applies here too and
            // EnableCopy2 is not assigned.
            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint) 
                        ClocalObjFunctionLimit.EnableCopy2 = "All";
                else if (source.PublicUserSetting.BwPrint.IsPrint) 
                    ClocalObjFunctionLimit.EnableCopy2 = "BlackOnly";
            }
            else ClocalObjFunctionLimit.EnableCopy2 = "Off";
            // Fax send uses the same colour-send test as scan. Enabled gives "All" or "BlackOnly",
            // and disabled gives "Off".
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
            {
                if (source.PublicUserSetting.ColorSend.IsSend) ClocalObjFunctionLimit.EnableFaxSend2 = "All";
                else ClocalObjFunctionLimit.EnableFaxSend2 = "BlackOnly";
            }
            else ClocalObjFunctionLimit.EnableFaxSend2 = "Off";

            //<<トータルページ>>
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTotalPrint objTotalPrint = objAuthUserSetting.TotalPrint;
            //使用制限
            objTotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            //使用制限を有効にする/しない
            objTotalPrint.IsLimitOn = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
            //<<モノクロページ>>
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CBwPrint objBwPrint = objAuthUserSetting.BwPrint;
            //使用制限を有効にする/しない
            objBwPrint.IsLimitOn = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            //モノクロプリントを有効にする/しない
            objBwPrint.IsPrint = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            //使用制限
            objBwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
            //<<フルカラーページ>>
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CColorPrint objColorPrint = objAuthUserSetting.ColorPrint;
            //使用制限を有効にする/しない
            objColorPrint.IsLimitOn = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            //プリントを有効にする/しない
            objColorPrint.IsPrint = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            //使用制限
            objColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
            //<<フルカラー送信>>
            //送信を有効にする/しない
            objAuthUserSetting.ColorSend.IsSend =V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);

            // The object returned is the same one left in the ref argument, so callers can use
            // either.
            return dest;
        }

        /// <summary>
        /// アクティブディレクトリドメイン情報リストを変換
        /// </summary>
        /// <param name="source">変換元オブジェクトの参照</param>
        /// <param name="dest">変換先オブジェクトの参照。nullの場合、new して始める。</param>
        /// <returns>変換先オブジェクトの参照</returns>
        public static v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // A null dest gets a new instance. Otherwise the caller's object is overwritten in
            // place, which is why ConvertItem resets its variable to null before each call.
            if (dest == null) dest = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo objTemp = dest;

            // Only Index, Entry and the domain name are copied. Entry keeps its V30 form here,
            // while the server-info overload converts it to a boolean.
            objTemp.Index = source.Index;
            objTemp.Entry = source.Entry;
            objTemp.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return dest;
        }

        /// <summary>
        /// 認証サーバー情報リストを変換
        /// </summary>
        public static v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting source)
        {
            // A new entry is built on each call. For the three known server types it is the
            // primary entry with Index "1" and IsEntryInfo true. Any other type returns the entry
            // with only its constructor defaults.
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo objTemp = new v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo();
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag enmEditFlag;
            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    objTemp.Index = "1";
                    objTemp.IsEntryInfo = true;
                    // For Active Directory, the domain is stored both as the server name and in
                    // ActiveDirectoryInfo. The NDS branch does the same with the tree, and the
                    // NTLM branch with the NTLM domain.
                    objTemp.ServerName = source.ActiveDirectoryDomain;
                    objTemp.ServerType = "ActiveDirectory";
                    objTemp.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    enmEditFlag = objTemp.EditFlag;
                    SetEditFlag(ref enmEditFlag);
                    break;
                case "Nds":
                    objTemp.Index = "1";
                    objTemp.IsEntryInfo = true;
                    objTemp.ServerType = "Nds";
                    objTemp.ServerName = source.NdsTree;
                    // NDS is the only type that also carries a second value, the context, besides
                    // the name used as ServerName.
                    objTemp.NdsInfo.NdsTree = source.NdsTree;
                    objTemp.NdsInfo.NdsContext = source.NdsContext;
                    enmEditFlag = objTemp.EditFlag;
                    SetEditFlag(ref enmEditFlag);
                    break;
                case "Ntlm":
                    objTemp.Index = "1";
                    objTemp.IsEntryInfo = true;
                    objTemp.ServerType = "Ntlm";
                    objTemp.ServerName = source.NtlmDomain;
                    objTemp.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    enmEditFlag = objTemp.EditFlag;
                    SetEditFlag(ref enmEditFlag);
                    break;
            }
            return objTemp;
        }

        /// <summary>
        /// 認証サーバー情報リストを変換
        /// </summary>
        public static v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Index is taken from the V30 domain entry rather than numbered here.
            // System.Convert.ToBoolean turns Entry into IsEntryInfo and can throw if Entry holds a
            // value it cannot convert. The nested ActiveDirectoryInfo initializer sets the domain
            // on the object the constructor already created instead of assigning a new one.
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo objTemp = new v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            {
                Index = source.Index,
                IsEntryInfo =System.Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo = { ActiveDirectoryDomain = source.ActiveDirectoryDomain }
            };
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag enmEditFlag = objTemp.EditFlag;
            SetEditFlag(ref enmEditFlag);
            return objTemp;
        }
        #endregion

        #region プライベートメソッド(独自)
        /// <summary>
        /// Oss対応
        /// 1:削除 2:上書き 3:ディフォルト 4:オムションの値は変換先オブジェクトにセットできないので 1 に変換する
        /// </summary>
        /// <param name="enmEditFlag"></param>
        private static void SetEditFlag(ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            // Only Registered is changed, to Deleted, and every other value passes through
            // unchanged. Because the parameter is ref, the change lands in the caller's variable.
            if (enmEditFlag == DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered)
            {
                enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted;
            }
        }
        #endregion
    }
}
