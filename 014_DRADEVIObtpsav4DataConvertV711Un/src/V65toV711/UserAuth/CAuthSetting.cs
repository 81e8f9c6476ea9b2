
/*
 * Turns a V65 user-authentication settings object into its V711 form, mostly by copying each field
 * one to one onto a destination that the caller either passes in or leaves null. ConvertItem walks
 * the access-limit, authentication, server, track and public-user sections in that order, and
 * calls ConvertList once per Active Directory domain entry to build the V711 domain list. Only a
 * few values are not plain copies: the auth type, five server function-limit booleans derived from
 * string fields, and the track type, which depends on the IsNeedTrack argument. Fields of an
 * existing dest that are not assigned here keep whatever value they held before the call.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V65toV711.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;

/// <summary>
/// Converts the V65 user-authentication settings into a V711 CAuthSetting, including access-limit
/// behaviour, server settings, track mode and the public-user limits.
/// </summary>
public class CAuthSetting
{

#region 9.Convert

#region 1.CAuthSetting
    /// <summary>
    /// ユーザ認証設定変換処理
    /// </summary>
    /// <param name="source">変換元</param>
    /// <param name="dest">変換先</param>
    /// <returns>変換後</returns>
    /// <remarks></remarks>
    public static DataObjectV711.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV65.Device.UserAuth.CAuthSetting source, ref DataObjectV711.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
    {

        // 変数宣言
        int i = 0; // カウンタ

        // nothingチェック
        if (dest == null)
        {
            // dest is ByRef, so a created instance reaches the caller through the parameter as
            // well as the return value.
            dest = new DataObjectV711.Device.UserAuth.CAuthSetting();

        }


            // アクセス制限時の動作
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                // No null check is made on any nested section, so source.CommonMode and
                // dest.CommonMode, like every sub-object used below, must already exist before
                // this line runs.
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

            // 認証設定

                // "DeviceAndServer" is never copied across. The source's DefaultAuthType is used
                // in its place, and any other AuthType is copied unchanged.
                if ((source.AuthMode.AuthType == "DeviceAndServer"))
                {
                    // Example: AuthType "DeviceAndServer" with DefaultAuthType "X" gives dest
                    // AuthType "X". DefaultAuthType itself is not copied to dest anywhere in this
                    // method.
                    dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                }
                else
                {
                    // The test above is exact and case-sensitive, so a value such as
                    // "deviceandserver" lands here and is copied as it stands.
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }

                // These AuthMode flags are copied the same way whichever branch set AuthType.
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                // サーバー設定情報
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    // Server details are copied whatever ServerType holds, so domain, tree and
                    // context values for a server type that is not in use travel across too.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    //規定アクティブディレクトリドメイン（7.で追加）
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                    //アクティブディレクトリドメイン情報（7.で追加）
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                    // The domain list is rebuilt from scratch on every call, keeping source order.
                    // The source list must not be Nothing, and an empty one leaves an empty list.
                    for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                    {
                        // With source entries at positions 0, 1 and 2, the destination receives
                        // three new objects in that same order. Each entry's Index is copied from
                        // the source, not renumbered from i.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                    }

                    // 機能制限
                        // For print, scan, print-send, copy and fax-send, the booleans copied here
                        // are overwritten below from the Enable*2 fields. Only the other flags
                        // keep their copied value.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        // IsEnableBox and the flags after it have no string counterpart tested
                        // below, so the values copied for them here are final.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                        //(v2.7)追加項目
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                        //(v7.2)追加項目
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                        // Like IsEnableUsbRead above, these three flags are plain copies with no
                        // conversion.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;

                        //2016/9/13 追加
                        //機能制限
                            //プリント
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // dest is named in full because the enclosing With now refers to
                                // the source FunctionLimit.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                // Any value other than exactly "Off" turns the function on,
                                // including an empty string, null, or "off" in another letter
                                // case. Example: EnablePrint2 "On" gives true, and "Off" gives
                                // false.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }
                            //プリント（プリントとともに送信）
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                            {
                                // Same rule as print: only the exact text "Off" disables
                                // print-and-send.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }
                            //コピー
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                            {
                                // Copy follows the same test, so IsEnableCopy ends up depending on
                                // EnableCopy2 alone.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }
                            //スキャン
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                            {
                                // The result ignores the IsEnableScan value copied earlier; for
                                // example, IsEnableScan true with EnableScan2 "Off" ends false.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }
                            //ファクスアドレス帳
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                // Fax send uses the same Off-only test, so whatever
                                // IsEnableFaxSend value was copied before this block does not
                                // survive it.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }





            // トラック設定
                dest.TrackMode.TrackType = source.TrackMode.TrackType;

                //追加要件
                //要件:2141 ユーザー選択になっている場合、[ユーザー管理認証を追加する]を取得してトラック設定を変換する
                if (dest.TrackMode.TrackType == "UserSelect")
                {

                    // Only "UserSelect" is rewritten; every other TrackType copied above is kept
                    // as is. IsNeedTrack true gives "OnWithUserAuthentication", and false gives
                    // "None", so "UserSelect" never reaches dest.
                    if ((IsNeedTrack))
                    {
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        // The test reads dest.TrackMode.TrackType, which was set from the source
                        // just above, so an earlier value in an existing dest cannot affect the
                        // outcome.
                        dest.TrackMode.TrackType = "None";
                    }

                }


            // (一律) ユーザー認証設定
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                // The public-user section is copied field by field with no value changes;
                // TargetTrackType is taken from the source as is and is not adjusted by the
                // TrackType rewrite above.
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                // The password is copied as stored, and OverWritePassword is carried alongside it
                // unchanged.
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                // TrackID and TrackName go across unchanged, and nothing here checks them against
                // the converted TrackType.
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                // トータルプリント設定(6.新たに追加)
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    // Limit and IsLimitOn are copied separately, so a limit value travels even
                    // when IsLimitOn is false.
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                // 白黒プリント制限(6.新たに追加)
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    // IsPrint, IsLimitOn and Limit are independent copies; none is derived from
                    // another.
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                // フルカラープリント制限(1.新たに追加)
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    // Colour print limits are carried over the same way as the black-and-white
                    // ones.
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                // カラー送信制限(6.新たに追加)
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                // 機能制限

                    dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                    // Unlike the server FunctionLimit above, these public-user Enable fields are
                    // assigned straight across with no "Off" test.
                    dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;

                    // 上記以外は、(一律)所有者デバイス機能制限設定から流用
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    // These flags are read only from source.PublicUserSetting.FunctionLimit, never
                    // from the server FunctionLimit converted earlier.
                    dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                    //(v2.7)追加項目
                    dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                    //(v7.2)追加項目
                    dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                    // The same three trailing flags as in the server section are copied here
                    // directly.
                    dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;




        //正常終了
        return dest;

    }

#endregion

#region 2.CActiveDirectoryDomainInfoList
    //追加項目(V2.12)
    /// <summary>
    /// アクティブディレクトリ リスト変換処理
    /// </summary>
    /// <param name="source">変換元</param>
    /// <returns>変換後</returns>
    /// <remarks></remarks>
    public static DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {

        // Each entry gets a new instance, so no V65 object is shared with the V711 list. Index,
        // Entry and domain are copied unchanged.
        DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
        dest.Index = source.Index;
        dest.Entry = source.Entry;
        dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

        // ConvertItem calls this once per source domain entry and adds the returned object to its
        // freshly built list.
        return dest;

    }

#endregion

#endregion
}
}
