
/*
 * Copies a V66s authentication setting into a V79 one. ConvertItem works through the nested parts
 * in order: common mode, authentication mode and its server setting, track mode, then the
 * public-user setting. Most values are copied unchanged, but three kinds are rewritten: a
 * "DeviceAndServer" authentication type, the server function switches that "Off" strings decide,
 * and a "UserSelect" track type, which the caller's IsNeedTrack flag resolves. The Active
 * Directory domain list is rebuilt through ConvertList, with one new V79 entry for each V66s
 * entry.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V66stoV79.UserAuth
{
    using CV66s = DRADEVIO.bt.psa.v4.DataObjectV66s;
    using CV79 = DRADEVIO.bt.psa.v4.DataObjectV79;

/// <summary>
/// Holds only static conversion methods. It shares its name with the V66s and V79 types it converts
/// between, and the CV66s and CV79 aliases tell those types apart.
/// </summary>
public class CAuthSetting
{

    /// <summary>
    /// Fills dest from source and returns dest. Because dest is passed by ref, a null dest is
    /// replaced by a new object that the caller's variable also receives. A non-null dest is
    /// updated in place, and any field not written here keeps its earlier value. The nested objects
    /// of both source and dest are read without null checks, so they must already exist.
    /// IsNeedTrack is read only to resolve a "UserSelect" track type.
    /// </summary>
    public static CV79.Device.UserAuth.CAuthSetting ConvertItem(CV66s.Device.UserAuth.CAuthSetting source, ref CV79.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
    {
        int CntI = 0;

        if (dest == null)
        {
            dest = new CV79.Device.UserAuth.CAuthSetting();
        }


                // ・登録OFF時の制限動作
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                // ・過酷環境のため強制ONで動作
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                // ・過酷環境のため強制ONで動作
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;



                // ・認証モード:認証形式
                if ((source.AuthMode.AuthType == "DeviceAndServer"))
                {
                    // An exact, case-sensitive match on "DeviceAndServer" is replaced by whatever
                    // source's DefaultAuthType holds.
                    dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                }
                else
                {
                    // Any other value is copied as is, including null or a value that differs from
                    // "DeviceAndServer" only in letter case.
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }
                // ・認証モード:認証形式 - 登録ユーザーリスト表示有無
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                // ・認証モード:認証形式 - ログインユーザー名で印刷 - 印刷先
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                // ・認証モード:認証形式 - かんたん機能パスワード入力画面 - 表示する
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                // ・認証モード:管理者
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                //サーバー名はここ
                    // ・認証モード:サーバー選択
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    // ・認証モード:ADドメイン名
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    // ・認証モード:NTLMドメイン名
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    // ・認証モード:NDSツリー
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    // ・認証モード:NDSコンテキスト
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    //--------------------------------------------------
                    // ・認証モード:ログイン名とパスワードで認証
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    // ・認証モード:新規で追加したドメイン名
                    // ・認証モード:優先応答でサーバへ問い合わせるドメイン名
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                    // ・認証モード:ADドメイン名リスト
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new CV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();

                    // The V79 list assigned just above is new, so entries already in an existing
                    // dest are dropped, not merged. An empty source list leaves it empty, because
                    // the loop bound Count - 1 is then -1.
                    for (CntI = 0; CntI <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; CntI++)
                    {
                        // ConvertList builds a separate V79 entry for each item, so the two lists
                        // share no entry objects.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[CntI]));
                    }


                        // The copies of IsEnablePrint, IsEnableScan, IsEnablePrintSend,
                        // IsEnableCopy and IsEnableFaxSend made here are overwritten by the string
                        // checks that follow, so their V66s boolean values never reach the result.
                        // The other switches in this block keep their copied values.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;

                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;

                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;

                    // Only the exact string "Off" disables a function; any other value, including
                    // an empty string or Nothing, enables it. This block must stay after the plain
                    // copy above so the string fields take effect.
                        //Printのイネーブル判定 Add Start 20120117
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                        {
                            // For example, EnablePrint2 = "Off" gives false, while "On", "off" or
                            // null falls to the else branch and gives true.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                        }

                        if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                        {
                            // Print-send, copy, scan and fax-send follow the same rule, each
                            // reading its own string field.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                        }

                        if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                        }

                        if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                        }

                        if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                        }
                        //Printのイネーブル判定 Add End 20120117


                dest.TrackMode.TrackType = source.TrackMode.TrackType;
                //トラック無しはOnWithUserAuthenticationに変更。
                if ((dest.TrackMode.TrackType == "UserSelect"))
                {
                    // The test reads dest after the copy, which at this point equals the source
                    // value. Only "UserSelect" is rewritten, and every other track type passes
                    // through unchanged.
                    if ((IsNeedTrack == true))
                    {
                        // When IsNeedTrack is true, "UserSelect" becomes
                        // "OnWithUserAuthentication".
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        // When IsNeedTrack is false, "UserSelect" becomes "None".
                        dest.TrackMode.TrackType = "None";
                    }
                }



                //2011.09.14 分岐の移植　---End
                // ・カウンタNo.
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                // ・ユーザー種別
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                // ・アドレス帳 - 宛先
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                // ・ユーザー名
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                // ・上書き
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                // ・パスワード
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                // ・dummy:ユーザー 識別種別
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                // ・dummy:ユーザー 識別ID
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                // ・dummy:ユーザー 識別名
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                // ・dummy:プログラムキーNo.
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                    // ・TotalPrint (制限値) [0000000-9999999,-----]
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    // ・TotalPrint (制限ON/OFF) [On/Off]
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                // ・黒色印刷の制限値設定:最大印刷枚数(Value) [0000000-9999999,-----]
                // ・黒色印刷の制限値設定:制限ON/OFF(Flag) [On/Off]
                // ・黒色印刷の制限値設定:最大印刷枚数(Value) [0000000-9999999,-----]
                    // Black-and-white and colour printing each carry a limit switch, a print
                    // permission and a limit value; colour send carries only its permission.
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                // ・カラー印刷の制限値設定:最大印刷枚数(Value) [0000000-9999999,-----]
                // ・カラー印刷の制限値設定:制限ON/OFF(Flag) [On/Off]
                // ・カラー印刷の制限値設定:最大印刷枚数(Value) [0000000-9999999,-----]
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                // ・カラー送信の制限値設定:制限ON/OFF(Flag) [On/Off]
                dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                // ・かんたん機能パスワード入力画面 - 制限する機能(Print) [Off/On]
                // ・かんたん機能パスワード入力画面 - 制限する機能(ScanToMe) [Off/On]
                // ・かんたん機能パスワード入力画面 - 制限する機能(SendToMe) [Off/On]
                // ・かんたん機能パスワード入力画面 - 制限する機能(Copy) [Off/On]
                // ・かんたん機能パスワード入力画面 - 制限する機能(FaxToMe) [Off/On]
                    dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                    // The public-user function switches are all copied unchanged. Unlike the
                    // server-side switches above, no "Off" string is checked to override them.
                    dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                    dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                    //2011.02.04 USB関連を追加　---Start
                    dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                    //2011.02.04 USB関連を追加　---End
                    dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;



        // The returned object is the same instance the caller's dest now refers to, so callers can
        // use either the return value or the ref argument.
        return dest;
    }

    /// <summary>
    /// Creates a new V79 domain entry and copies Index, Entry and ActiveDirectoryDomain from the
    /// V66s entry. A null source throws NullReferenceException when its properties are read.
    /// </summary>
    public static CV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(CV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {

        return new CV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain };

    }

}
}
