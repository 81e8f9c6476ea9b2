/*
 * Converts a V322 user-authentication setting object into its V77 counterpart. ConvertItem is the
 * entry point. It writes into the parts the V77 object already holds: the common mode, the auth
 * mode with its server setting and function limits, the track mode and the public user setting. It
 * calls the ConvertList overloads to copy the Active Directory domain list and to build the
 * authentication server list. That list is then padded with blank entries up to Index 20.
 * SetEditFlag turns a Modified edit flag into Appended on each server entry built from source
 * data, but not on the blank padding entries.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V322toV77.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V322toV77.UserAuth
{
    /// <summary>
    /// CAuthSettingの変換を行うクラス
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// CAuthSettingの変換を行います。
        /// </summary>
        /// <param name="source">変換するオブジェクト</param>
        /// <param name="dest">変換後のオブジェクト</param>
        /// <returns>変換後のオブジェクト</returns>
        public static DataObjectV77.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV322.Device.UserAuth.CAuthSetting source, ref DataObjectV77.Device.UserAuth.CAuthSetting dest)
        {
            // When dest is null a new object is created, and because dest is passed by ref the
            // caller's variable receives it. Every later step reads nested parts such as
            // dest.CommonMode and writes into them, so it relies on those nested objects already
            // existing on dest.
            if (dest == null)
            {
                dest = new DataObjectV77.Device.UserAuth.CAuthSetting();
            }

            // 編集結果フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // エミュレーション固有
            // ・コモン設定
            DataObjectV77.Device.UserAuth.Parameter.CCommonMode commonMode = dest.CommonMode;
            // エミュレーションでは仕様変更で適用サービスが増減するが、どちらのOSも全部ONでOKという仕様なのでチェックしない
            commonMode.LimitAction = source.CommonMode.LimitAction;
            // The V322 flags pass through CCommon.ChengeBoolean to become the V77 Is* values,
            // while LimitAction above is copied unchanged.
            commonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            commonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

            // ・認証モード
            DataObjectV77.Device.UserAuth.Parameter.CAuthMode authMode = dest.AuthMode;
            // The auth type is kept in a local because the switch that builds the authentication
            // server list reads it much later.
            string strAuthType = source.AuthMode.AuthType; // 後で参照するので代入しておく
            authMode.AuthType = source.AuthMode.AuthType;
            authMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
            authMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            authMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            authMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

            // ・サーバー設定
            DataObjectV77.Device.UserAuth.Parameter.CServerSetting serverSetting = authMode.ServerSetting;

            // ・ ・機能制限
            DataObjectV77.Device.UserAuth.Parameter.CFunctionLimit funcLimit = serverSetting.FunctionLimit;
            // Six of the function limits go through ChengeBoolean, but IsEnableScanToUsb and
            // IsEnableAddressManualInput are copied directly, since the source already exposes
            // them under the V77 names.
            funcLimit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            funcLimit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            funcLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            funcLimit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            funcLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            funcLimit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            funcLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
            funcLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;

            // ・ ・機能制限（詳細）
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
            {
                // The detailed values read the source's IsEnable* members, not the Enable* members
                // converted above. Each becomes "All" when true and "Off" when false. At server
                // level there is no "BlackOnly" case, unlike the public user block further down.
                funcLimit.EnableCopy2 = "All"; // 値はエミュレーションと同じ
            }
            else
            {
                funcLimit.EnableCopy2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
            {
                funcLimit.EnableScan2 = "All"; // 値はエミュレーションと同じ
            }
            else
            {
                funcLimit.EnableScan2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
            {
                funcLimit.EnablePrintSend2 = "All"; // 値はエミュレーションと同じ
            }
            else
            {
                funcLimit.EnablePrintSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
            {
                funcLimit.EnableFaxSend2 = "All"; // 値はエミュレーションと同じ
            }
            else
            {
                funcLimit.EnableFaxSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
            {
                funcLimit.EnablePrint2 = "All"; // 値はエミュレーションと同じ
            }
            else
            {
                funcLimit.EnablePrint2 = "Off";
            }

            // ・ アクティブディレクトリ サーバー情報（Index別）
            DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo adSvrInfo = null;

            // 通常設定
            serverSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            // The server type, domain names, NDS tree/context and password flag are copied one to
            // one without any mapping.
            serverSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            serverSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            serverSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            serverSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            serverSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            serverSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // A fresh list replaces whatever list dest held, so converting into an existing dest
            // never keeps its old domain entries.
            serverSetting.ActiveDirectoryDomainInfoList = new DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();

            // ・ ・アクティブディレクトリ サーバー情報（Index別）
            for (int index = 0, loopTo = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; index <= loopTo; index++)
            {
                // Reset on every pass so that ConvertList creates a new object for each domain.
                adSvrInfo = null;
                // Each source domain becomes one dest entry in the same order. An empty source
                // list leaves the new list empty and the loop body never runs.
                serverSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[index],
                                                                            ref adSvrInfo));
            }

            // 認証サーバー設定（Index別）
            int num = 1;
            // num is the next Index position still to be filled. The switch below advances it past
            // the entries it adds, and the padding loop starts from it.
            serverSetting.AuthenticationServerInfoList = new DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfoList();
            // A null auth type is matched as "", which fits no case, so it behaves like
            // "LocalDevice": no server entry is added and num stays 1.
            switch (strAuthType ?? "")
            {
                case "LocalDevice":
                    {
                        break;
                    }

                case "Server":
                    {
                        // A null or unrecognised server type also adds nothing, leaving num at 1
                        // so that padding supplies all twenty slots.
                        switch (source.AuthMode.ServerSetting.ServerType ?? "")
                        {
                            case "ActiveDirectory":
                                {
                                    // The first entry is built from the server setting itself and
                                    // carries Index "1". The domain entries then follow from
                                    // position 2.
                                    serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                                    // index 2 = AD側 Index 1が初期状態。Indexは1から始まる
                                    num = 2;
                                    // At most 19 domains are added, so together with the first
                                    // entry the list holds at most 20 before padding. num ends at
                                    // 2 + min(count, 19); for example, 3 domains give num = 5.
                                    for (int index = 0, loopTo1 = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; index <= loopTo1; index++)
                                    {
                                        // Domains beyond the nineteenth (index 19 and above) are
                                        // skipped without error; num stops growing at 21.
                                        if (index < 19)
                                        {
                                            // These entries take their Index from the source
                                            // domain's own Index value, not from num.
                                            serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[index]));
                                            num += 1;
                                        }
                                    }
                                    break;
                                }

                            case "Nds":
                                {
                                    // For NDS, ConvertList sets only IsEntryInfo = false, so this
                                    // entry keeps the default Index of a new
                                    // CAuthenticationServerInfo. num still moves to 2, as if slot
                                    // 1 were taken.
                                    serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                                    num = 2;
                                    break;
                                }

                            case "Ntlm":
                                {
                                    // For NTLM, the single entry carries Index "1" and the NTLM
                                    // domain as its server name; the remaining slots 2–20 come
                                    // from padding.
                                    serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                                    num = 2;
                                    break;
                                }
                        }
                        break;
                    }
            }

            // The padding fills the list up to Index 20. With num = 5 it adds 16 entries, Index
            // "5" to "20". LocalDevice leaves num = 1 and gets 20 blank entries, "1" to "20". With
            // 19 or more domains num is 21, so nothing is added.
            if (num <= 20)
            {
                // 不足している部分に補充
                for (int index = num; index <= 20; index++)
                {
                    // Padding entries are default objects with only Index set. SetEditFlag is not
                    // applied to them.
                    var svrInfo = new DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                    svrInfo.Index = index.ToString();
                    serverSetting.AuthenticationServerInfoList.Add(svrInfo);
                }
            }

            // 部門管理設定
            DataObjectV77.Device.UserAuth.Parameter.CTrackMode trackMode = dest.TrackMode;
            // Only the track type is carried over into the existing track mode object.
            trackMode.TrackType = source.TrackMode.TrackType;

            // PublicUserSetting(前回認証ユーザー設定情報)
            DataObjectV77.Device.UserAuth.Parameter.CAuthUserSetting authUserSetting = dest.PublicUserSetting;
            // The public user's identity fields, including Password and OverWritePassword, are
            // copied one to one without conversion.
            authUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            authUserSetting.UserType = source.PublicUserSetting.UserType;
            authUserSetting.Address = source.PublicUserSetting.Address;
            authUserSetting.UserName = source.PublicUserSetting.UserName;
            authUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            authUserSetting.Password = source.PublicUserSetting.Password;
            authUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            authUserSetting.TrackID = source.PublicUserSetting.TrackID;
            authUserSetting.TrackName = source.PublicUserSetting.TrackName;
            // Each print counter copies its Limit unchanged and converts its on/off values with
            // ChengeBoolean.
            DataObjectV77.Device.UserAuth.Parameter.CTotalPrint totalPrint = authUserSetting.TotalPrint;
            totalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            totalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
            DataObjectV77.Device.UserAuth.Parameter.CBwPrint bwPrint = authUserSetting.BwPrint;
            bwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            bwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            bwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
            DataObjectV77.Device.UserAuth.Parameter.CColorPrint colorPrint = authUserSetting.ColorPrint;
            colorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            colorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            colorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
            // The colour-send flag converted here has a V322 counterpart, ColorSend.IsSend, which
            // later decides scan and fax between "All" and "BlackOnly".
            authUserSetting.ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
            DataObjectV77.Device.UserAuth.Parameter.CFunctionLimit funcLimitPub = authUserSetting.FunctionLimit;
            funcLimitPub.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            funcLimitPub.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            funcLimitPub.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            funcLimitPub.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            funcLimitPub.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            funcLimitPub.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            // As at server level, these two limits are copied directly rather than converted.
            funcLimitPub.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
            funcLimitPub.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

            // ・ ・機能制限（詳細）はカラー設定に応じて値の変換が必要
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
            {
                // When print is enabled, colour print gives "All" and black-and-white print gives
                // "BlackOnly". If neither IsPrint is true, EnablePrint2 is not assigned and keeps
                // whatever value dest already held.
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    funcLimitPub.EnablePrint2 = "All"; // 値はエミュレーションと同じ
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    funcLimitPub.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                funcLimitPub.EnablePrint2 = "Off";
            }
            // Print-send follows the same colour/black-and-white rule as print, including leaving
            // the value untouched when neither print flag is set.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    funcLimitPub.EnablePrintSend2 = "All"; // 値はエミュレーションと同じ
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    funcLimitPub.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                funcLimitPub.EnablePrintSend2 = "Off";
            }
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
                // Scan depends on ColorSend.IsSend instead of the print flags. An enabled scan is
                // therefore always assigned either "All" or "BlackOnly".
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    funcLimitPub.EnableScan2 = "All"; // 値はエミュレーションと同じ
                }
                else
                {
                    funcLimitPub.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                funcLimitPub.EnableScan2 = "Off";
            }
            // Copy uses the print colour flags, so an enabled copy with neither IsPrint set also
            // leaves EnablePrint2's sibling EnableCopy2 unassigned.
            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    funcLimitPub.EnableCopy2 = "All"; // 値はエミュレーションと同じ
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    funcLimitPub.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                funcLimitPub.EnableCopy2 = "Off";
            }
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
            {
                // Fax send follows ColorSend.IsSend like scan, so it never stays unassigned when
                // enabled.
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    funcLimitPub.EnableFaxSend2 = "All"; // 値はエミュレーションと同じ
                }
                else
                {
                    funcLimitPub.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                funcLimitPub.EnableFaxSend2 = "Off";
            }

            // The returned object is the same instance left in dest.
            return dest;
        }

        /// <summary>
        /// CAuthSetting.ADSvrSettingList[i]の変換を行います。
        /// </summary>
        /// <param name="source">変換するオブジェクト</param>
        /// <param name="dest">変換後のオブジェクト</param>
        /// <returns>変換後のオブジェクト</returns>
        public static DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // A null dest is replaced by a new object. ConvertItem resets its variable to null
            // before every call, so each domain gets its own instance.
            if (dest == null)
            {
                dest = new DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }

            // destobj is only another reference to dest, so the returned object and the caller's
            // ref variable are the same instance.
            DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo destobj = dest;
            destobj.Index = source.Index;
            destobj.Entry = source.Entry;
            destobj.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return destobj;
        }

        /// <summary>
        /// CServerSettingから認証サーバー情報への変換を行います。
        /// </summary>
        /// <param name="source">変換するオブジェクト</param>
        /// <returns>変換後のオブジェクト</returns>
        public static DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DataObjectV322.Device.UserAuth.Parameter.CServerSetting source)
        {
            // A new object is created on every call; nothing from earlier calls is reused.
            var svrInfo = new DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo();

            // A null server type is treated as "". Any type other than the three listed returns
            // the new object untouched, without SetEditFlag.
            switch (source.ServerType ?? "")
            {
                case "ActiveDirectory":
                    {
                        // ADのみ非常に特別な処理がされている。index1に登録されているAD設定を特別にindex2に入れ、index1はactivedirectory&リストの初期値という奇妙な結果になっている。
                        svrInfo.Index = "1";
                        // The AD entry is marked as registered and uses the default domain both as
                        // ServerName and inside ActiveDirectoryInfo.
                        svrInfo.IsEntryInfo = true;
                        svrInfo.ServerName = source.ActiveDirectoryDomain;
                        svrInfo.ServerType = "ActiveDirectory";
                        svrInfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                        { var refEditFlag = svrInfo.EditFlag; SetEditFlag(ref refEditFlag); svrInfo.EditFlag = refEditFlag; }
                        break;
                    }

                case "Nds":
                    {
                        // Only IsEntryInfo is set for NDS. Index, ServerName and ServerType keep
                        // the defaults of a new object.
                        svrInfo.IsEntryInfo = false;
                        { var refEditFlag = svrInfo.EditFlag; SetEditFlag(ref refEditFlag); svrInfo.EditFlag = refEditFlag; }
                        break;
                    }

                case "Ntlm":
                    {
                        // The NTLM entry takes slot "1" and uses the NTLM domain for both the
                        // server name and NtlmInfo.
                        svrInfo.Index = "1";
                        svrInfo.IsEntryInfo = true;
                        svrInfo.ServerType = "Ntlm";
                        svrInfo.ServerName = source.NtlmDomain;
                        svrInfo.NtlmInfo.NtlmDomain = source.NtlmDomain;
                        { var refEditFlag = svrInfo.EditFlag; SetEditFlag(ref refEditFlag); svrInfo.EditFlag = refEditFlag; }
                        break;
                    }
            }

            return svrInfo;
        }

        public static DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Index is copied from the source domain, so an entry's position number depends on the
            // source's numbering rather than its place in the list. Convert.ToBoolean turns the
            // source's Entry value into the registered flag.
            var svrInfo = new DataObjectV77.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            {
                Index = source.Index,
                IsEntryInfo = Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain
            };
            // The domain is stored twice, as ServerName above and in ActiveDirectoryInfo, matching
            // the AD case built from the server setting.
            svrInfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            { var refEditFlag = svrInfo.EditFlag; SetEditFlag(ref refEditFlag); svrInfo.EditFlag = refEditFlag; }

            return svrInfo;
        }

        /// <summary>
        /// Modified is changed to Appended and every other value is left as it is. Callers copy
        /// EditFlag into a local, pass it by ref and write it back, because C# cannot pass a
        /// property by ref.
        /// </summary>
        private static void SetEditFlag(ref CEnumDefine.EEditFlag enmEditFlag)
        {
            if (enmEditFlag == CEnumDefine.EEditFlag.Modified)
            {
                enmEditFlag = CEnumDefine.EEditFlag.Appended;
            }
        }
    }
}
