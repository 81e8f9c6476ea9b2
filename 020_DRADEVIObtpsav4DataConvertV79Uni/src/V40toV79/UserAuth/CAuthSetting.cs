/*
 * Converts a V40 user-authentication setting object into its V79 counterpart. ConvertItem copies
 * the common mode, authentication mode, server setting, tracking mode and public-user settings
 * field by field, turning V40 switches into V79 booleans through CCommon and deriving the newer
 * All/BlackOnly/Off string limits from the V40 boolean flags. It rebuilds the V79 Active Directory
 * domain list and a 20-row authentication server list: it calls the ConvertList overloads for rows
 * taken from the source and pads the rest with placeholder rows. The server-row overloads pass
 * each new row's EditFlag through SetEditFlag, which turns Appended into Registered.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V40toV79.UserAuth
{
    using Device = DRADEVIO.bt.psa.v4.DataObjectV79.Device;

    /// <summary>
    /// データ変換クラス(CAuthSettingオブジェクト)
    /// </summary>
    public class CAuthSetting
    {
        #region メソッド

        /// <summary>
        /// V79オブジェクトに値を格納します
        /// </summary>
        /// <param name="source">V40オブジェクト</param>
        /// <param name="dest">[Out]V79オブジェクト</param>
        /// <returns>格納したV79オブジェクト</returns>
        public static Device.UserAuth.CAuthSetting ConvertItem(
            DataObjectV40.Device.UserAuth.CAuthSetting source,
            ref Device.UserAuth.CAuthSetting dest)
        {
            // Holds the V40 authentication type so the server-list branch further down can test it
            // for "Server".
            string strAuthType;

            //パラメータ用のProperty
            Device.UserAuth.Parameter.CCommonMode paramcommonMode;
            Device.UserAuth.Parameter.CAuthMode paramauthMode;
            Device.UserAuth.Parameter.CServerSetting paramserverSetting;
            Device.UserAuth.Parameter.CActiveDirectoryDomainInfo paramactiveDirectoryInfo;
            Device.UserAuth.Parameter.CFunctionLimit paramfunctionLimit;
            //20用Property
            Device.UserAuth.Parameter.CTrackMode paramtrackMode;
            Device.UserAuth.Parameter.CAuthUserSetting paramauthUserSetting;
            Device.UserAuth.Parameter.CFunctionLimit paramfuncLimit;
            Device.UserAuth.Parameter.CTotalPrint paramtotalPrint;
            Device.UserAuth.Parameter.CBwPrint parambwPrint;
            Device.UserAuth.Parameter.CColorPrint paramcolorPrint;
            Device.UserAuth.Parameter.CColorSend paramcolorSend;

            //V79オブジェクトを生成する
            if (dest == null)
            {
                // A null dest gets a new V79 object, which is handed back through the ref
                // parameter as well as the return value. A non-null dest is filled in place, so
                // any field this method does not assign keeps its earlier value.
                dest = new Device.UserAuth.CAuthSetting();
            }

            //フィールド用のProperty
            Device.UserAuth.CAuthSetting tmpdest = dest;

            tmpdest.EditFlag = V40toV79.Common.CCommon.GetEditFlag(source.EditFlag);

            //パラメータ用のProperty
            //CommonMode
            paramcommonMode = tmpdest.CommonMode;
            paramcommonMode.LimitAction = source.CommonMode.LimitAction;
            // These V40 switches are turned into bool by ChengeBoolean, while LimitAction is
            // copied unchanged.
            paramcommonMode.IsNoAuthPrintOn = V40toV79.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            paramcommonMode.IsNoAuthPullScanOn = V40toV79.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

            //AuthMode
            strAuthType = source.AuthMode.AuthType;
            paramauthMode = tmpdest.AuthMode;

            paramauthMode.AuthType = source.AuthMode.AuthType;
            paramauthMode.IsListOn = V40toV79.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
            paramauthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            paramauthMode.IsPublicUser = V40toV79.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            paramauthMode.IsBoxAdmin = V40toV79.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

            paramserverSetting = paramauthMode.ServerSetting;
            paramfunctionLimit = paramserverSetting.FunctionLimit;
            // The V40 server function-limit switches become the V79 Is* booleans. ScanToUsb and
            // AddressManualInput are copied directly without ChengeBoolean.
            paramfunctionLimit.IsEnablePrint = V40toV79.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            paramfunctionLimit.IsEnableScan = V40toV79.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            paramfunctionLimit.IsEnableFaxSend = V40toV79.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            paramfunctionLimit.IsEnableCopy = V40toV79.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            paramfunctionLimit.IsEnablePrintSend = V40toV79.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            paramfunctionLimit.IsEnableBox = V40toV79.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            paramfunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
            paramfunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;

            // 複写機能制限設定
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
            {
                // In server mode each V79 string limit is set only to All or Off, taken from the
                // V40 IsEnable* flag. For example, IsEnableCopy false gives EnableCopy2 "Off".
                paramfunctionLimit.EnableCopy2 = "All";
            }
            else
            {
                paramfunctionLimit.EnableCopy2 = "Off";
            }

            // PC保存機能制限
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
            {
                paramfunctionLimit.EnableScan2 = "All";
            }
            else
            {
                paramfunctionLimit.EnableScan2 = "Off";
            }

            // プリンター機能制限
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
            {
                paramfunctionLimit.EnablePrintSend2 = "All";
            }
            else
            {
                paramfunctionLimit.EnablePrintSend2 = "Off";
            }

            // ファックス機能制限
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
            {
                paramfunctionLimit.EnableFaxSend2 = "All";
            }
            else
            {
                paramfunctionLimit.EnableFaxSend2 = "Off";
            }

            // プリント機能制限
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
            {
                paramfunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                paramfunctionLimit.EnablePrint2 = "Off";
            }

            paramactiveDirectoryInfo = null;
            paramserverSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            paramserverSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            paramserverSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            paramserverSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            paramserverSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            paramserverSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            paramserverSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

            // The domain list is replaced with a fresh list rather than merged, so a reused dest
            // drops rows from an earlier conversion. Every source row is copied here, with no
            // 20-row cap as in the server list further down.
            paramserverSetting.ActiveDirectoryDomainInfoList = new Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
            for (int i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; ++i)
            {
                // Resetting the ref variable before each call makes ConvertList create a new
                // object. Otherwise it would refill the object from the previous pass and add it
                // again, leaving every list slot pointing at the same, last-written row.
                paramactiveDirectoryInfo = null;
                paramserverSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref paramactiveDirectoryInfo));
            }

            // linecount is the next row number to fill, and the padding loop starts from it. A
            // value of 1 means no real row was added.
            int linecount = 1; //行数カウント用カウンター（1行追加済みであるコントロールなので、初期値は1

            // The finished list always holds 20 rows, with real rows first and placeholders after.
            // For example, Nds gives one real row plus placeholders 2 to 20, and a non-Server auth
            // type gives placeholders 1 to 20.
            paramserverSetting.AuthenticationServerInfoList = new Device.UserAuth.Parameter.CAuthenticationServerInfoList();

            // Only an exact, case-sensitive "Server" match adds real rows. Any other auth type, or
            // a server type not listed in the switch, leaves linecount at 1.
            if (strAuthType == "Server")
            {
                switch (source.AuthMode.ServerSetting.ServerType)
                {
                    case "ActiveDirectory":
                        // Row 1 is the primary domain built from the server setting itself, with
                        // Index fixed at "1".
                        paramserverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        linecount = 2;

                        // At most 19 domain rows follow row 1, which keeps the total at 20. These
                        // rows keep their V40 Index, and linecount only counts them. For example,
                        // 3 domains give linecount 5 and placeholders 5 to 20, while 25 domains
                        // add rows for i 0 to 18, reach linecount 21 and get no padding.
                        for (int i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; ++i)
                        {
                            // 最大行数は20
                            if (i >= 19)
                            {
                                break;
                            }

                            // 行数が20行になったら追加しない
                            paramserverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                            ++linecount;
                        }

                        break;

                    case "Nds":
                        // Nds and Ntlm each contribute a single row built from the server setting.
                        paramserverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        linecount = 2;
                        break;

                    case "Ntlm":
                        paramserverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        linecount = 2;
                        break;
                }
            }

            // 余っている行分ダミーのために追加しておく
            if (linecount <= 20)
            {
                // Each placeholder gets only an Index equal to its row number as text. Every other
                // field keeps whatever CAuthenticationServerInfo's constructor set.
                for (int i = linecount; i <= 20; ++i)
                {
                    var tmpauthenticationServerInfo = new Device.UserAuth.Parameter.CAuthenticationServerInfo();

                    tmpauthenticationServerInfo.Index = i.ToString();
                    paramserverSetting.AuthenticationServerInfoList.Add(tmpauthenticationServerInfo);
                }
            }

            //20用Property
            paramtrackMode = tmpdest.TrackMode;
            paramtrackMode.TrackType = source.TrackMode.TrackType;

            // The public user's account fields, including Password, are copied straight across
            // without conversion.
            paramauthUserSetting = tmpdest.PublicUserSetting;
            paramauthUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            paramauthUserSetting.UserType = source.PublicUserSetting.UserType;
            paramauthUserSetting.Address = source.PublicUserSetting.Address;
            paramauthUserSetting.UserName = source.PublicUserSetting.UserName;
            paramauthUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            paramauthUserSetting.Password = source.PublicUserSetting.Password;
            paramauthUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            paramauthUserSetting.TrackID = source.PublicUserSetting.TrackID;
            paramauthUserSetting.TrackName = source.PublicUserSetting.TrackName;
            paramauthUserSetting.IconID = source.PublicUserSetting.IconID;

            paramfuncLimit = paramauthUserSetting.FunctionLimit;
            // Public-user limits go through ChengeBoolean just as the server limits above do.
            paramfuncLimit.IsEnablePrint = V40toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            paramfuncLimit.IsEnableScan = V40toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            paramfuncLimit.IsEnablePrintSend = V40toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            paramfuncLimit.IsEnableCopy = V40toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            paramfuncLimit.IsEnableFaxSend = V40toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            paramfuncLimit.IsEnableBox = V40toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            paramfuncLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
            paramfuncLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;

            // プリント機能制限
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
            {
                // With printing enabled, the V40 IsPrint flags pick the level: colour allowed
                // gives All, otherwise black-and-white allowed gives BlackOnly. If neither is
                // true, EnablePrint2 is not assigned and keeps the value dest already had.
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    paramfuncLimit.EnablePrint2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    paramfuncLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                paramfuncLimit.EnablePrint2 = "Off";
            }

            // プリンター機能制限
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
            {
                // フル機能
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    // This follows the same choice as printing: colour print wins over
                    // black-and-white, and if neither is allowed the field is left unchanged.
                    paramfuncLimit.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    // 白黒のみ
                    paramfuncLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                paramfuncLimit.EnablePrintSend2 = "Off";
            }

            // PC保存機能制限
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
                // Scan is driven by colour send rather than colour print. It falls back to
                // BlackOnly with no further test, so an enabled scan always gets a value.
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    paramfuncLimit.EnableScan2 = "All";
                }
                else
                {
                    paramfuncLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                paramfuncLimit.EnableScan2 = "Off";
            }

            // コピー機能制限
            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
            {
                // Copy follows the print rule, including leaving EnableCopy2 untouched when
                // neither colour nor black-and-white print is allowed.
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    paramfuncLimit.EnableCopy2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    paramfuncLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                paramfuncLimit.EnableCopy2 = "Off";
            }

            // FAX送信機能制限
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
            {
                // Fax send mirrors scan: colour send gives All, otherwise BlackOnly.
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    paramfuncLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    paramfuncLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                paramfuncLimit.EnableFaxSend2 = "Off";
            }

            // Counter limits are copied as they are, while their on/off switches pass through
            // ChengeBoolean.
            paramtotalPrint = paramauthUserSetting.TotalPrint;
            paramtotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            paramtotalPrint.IsLimitOn = V40toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

            parambwPrint = paramauthUserSetting.BwPrint;
            parambwPrint.IsLimitOn = V40toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            parambwPrint.IsPrint = V40toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            parambwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

            paramcolorPrint = paramauthUserSetting.ColorPrint;
            paramcolorPrint.IsLimitOn = V40toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            paramcolorPrint.IsPrint = V40toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            paramcolorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

            paramcolorSend = paramauthUserSetting.ColorSend;
            paramcolorSend.IsSend = V40toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);

            // The object returned is the one placed in dest, so a caller may use either.
            return dest;
        }

        /// <summary>
        /// ActiveDirectoryドメイン設定リストを格納
        /// </summary>
        /// <param name="paramsource">対象のV40オブジェクト</param>
        /// <param name="parambackupdest">バックアップ用dest</param>
        /// <returns>格納したV79オブジェクト</returns>
        public static Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(
            DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo paramsource,
            ref Device.UserAuth.Parameter.CActiveDirectoryDomainInfo parambackupdest)
        {
            Device.UserAuth.Parameter.CActiveDirectoryDomainInfo paramdest; //[Out]The CActiveDirectoryDomainInfo Object

            //Instantiate the V79 Object if it Is Nothing After being Passed to this Method.
            if (parambackupdest == null)
            {
                // A new object is created only for a null argument and written back through the
                // ref. A non-null one is overwritten in place, which is why ConvertItem sets its
                // variable to null before every call.
                parambackupdest = new Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }

            paramdest = parambackupdest;

            // Only Index, Entry and the domain name are copied. Entry keeps its V40 form here,
            // whereas the server-row overload for domains passes it through Convert.ToBoolean.
            paramdest.Index = paramsource.Index;
            paramdest.Entry = paramsource.Entry;
            paramdest.ActiveDirectoryDomain = paramsource.ActiveDirectoryDomain;

            return paramdest;
        }

        /// <summary>
        /// ユーザー認証設定リストを格納
        /// </summary>
        /// <param name="source">対象のV40オブジェクト</param>
        /// <returns>格納したV79オブジェクト</returns>
        public static Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(
            DataObjectV40.Device.UserAuth.Parameter.CServerSetting source)
        {
            Device.UserAuth.Parameter.CAuthenticationServerInfo dest;   //[Out]The CAuthenticationServerInfo Object

            // A new row is created on every call, so the result never shares an object with
            // earlier rows.
            dest = new Device.UserAuth.Parameter.CAuthenticationServerInfo();
            var tmpdest = dest;

            // For a server type not listed here, the new row is returned with no fields set, and
            // its EditFlag does not pass through SetEditFlag.
            switch (source.ServerType)
            {
                case "ActiveDirectory":

                    tmpdest.Index = "1";    //Indexの概念はないが、以前のバージョンのプリンターは固定で1を出力
                    tmpdest.IsEntryInfo = true;
                    tmpdest.ServerName = source.ActiveDirectoryDomain;
                    tmpdest.ServerType = "ActiveDirectory";
                    // After the fields are set, the block below copies EditFlag into a local and
                    // writes it back, because C# cannot pass a property as a ref argument.
                    // SetEditFlag then turns Appended into Registered.
                    tmpdest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

                    { var refEditFlag = tmpdest.EditFlag; SetEditFlag(ref refEditFlag); tmpdest.EditFlag = refEditFlag; }
                    break;

                case "Nds":
                    // The Nds row sets only IsEntryInfo to false. Index, ServerName and ServerType
                    // are not assigned, so they keep the constructor's values.
                    tmpdest.IsEntryInfo = false;

                    { var refEditFlag = tmpdest.EditFlag; SetEditFlag(ref refEditFlag); tmpdest.EditFlag = refEditFlag; }
                    break;

                case "Ntlm":
                    tmpdest.Index = "1";    //Indexの概念はないが、以前のバージョンのプリンターは固定で1を出力
                    tmpdest.IsEntryInfo = true;
                    tmpdest.ServerType = "Ntlm";
                    tmpdest.ServerName = source.NtlmDomain;
                    // Ntlm mirrors ActiveDirectory, putting the NTLM domain both in ServerName and
                    // in NtlmInfo.
                    tmpdest.NtlmInfo.NtlmDomain = source.NtlmDomain;

                    { var refEditFlag = tmpdest.EditFlag; SetEditFlag(ref refEditFlag); tmpdest.EditFlag = refEditFlag; }
                    break;
            }

            return dest;
        }

        /// <summary>
        /// ユーザー認証設定リストを格納
        /// </summary>
        /// <param name="source">対象のV40オブジェクト</param>
        /// <returns>格納したV79オブジェクト</returns>
        public static Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(
            DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            Device.UserAuth.Parameter.CAuthenticationServerInfo dest;   //[Out]The CAuthenticationServerInfo Object

            // Each domain row keeps its V40 Index and puts the domain both in ServerName and
            // inside ActiveDirectoryInfo. The nested ActiveDirectoryInfo = { ... } initializer
            // sets a property on the object the row already holds; it does not create a new one.
            dest = new Device.UserAuth.Parameter.CAuthenticationServerInfo()
            {
                Index = source.Index,
                IsEntryInfo = Convert.ToBoolean(source.Entry),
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
        /// 編集状態フラグが新規の時は未変更に変更する
        /// </summary>
        /// <param name="enmEditFlag">編集状態フラグ</param>
        private static void SetEditFlag(ref Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            // Only Appended changes, to Registered, and every other flag is left as it is. So a
            // row whose constructor set Appended ends up Registered after conversion.
            if (enmEditFlag == Device.Common.CEnumDefine.EEditFlag.Appended)
            {
                enmEditFlag = Device.Common.CEnumDefine.EEditFlag.Registered;
            }
        }

        #endregion メソッド
    }
}
