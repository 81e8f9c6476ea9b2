/*
 * Converts one V79 authentication settings object into its V612 counterpart, section by section:
 * common mode, authentication mode with its server and function limit settings, tracking mode,
 * then the public user. The caller supplies the V612 object through a ref argument or lets
 * ConvertItem create it, and ConvertItem fills it and returns the same reference. ConvertList is
 * the per-entry helper that ConvertItem calls while rebuilding the Active Directory domain list.
 * Most values are copied straight across, with four exceptions. The authentication type is
 * remapped. A "UserSelect" tracking type is resolved using IsNeedTrack. Five server-side function
 * permissions are turned from strings into booleans. The domain list is rebuilt with new entry
 * objects.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV612.UserAuth
{
    using DataObjectV612 = DRADEVIO.bt.psa.v4.DataObjectV612;
    using DataObjectV79 = DRADEVIO.bt.psa.v4.DataObjectV79;

    /// <summary>
    /// Converts user authentication, tracking and public user settings from the V74 model to V612.
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// When dest is Nothing a new object is created and handed back through the ByRef argument.
        /// IsNeedTrack only matters when the tracking type is "UserSelect".
        /// </summary>
        public static DataObjectV612.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV79.Device.UserAuth.CAuthSetting source, ref DataObjectV612.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            //カウンタ
            int index = 0;
            // When an existing dest is passed in, it is updated in place, so any of its members
            // this method does not assign keep their earlier values. The code reads and writes
            // through the nested objects of both source and dest without null checks, so each of
            // those nested objects must already exist.
            if (dest == null) { dest = new DataObjectV612.Device.UserAuth.CAuthSetting(); }
                //共通設定
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    // The two no-authentication permissions are plain copies with no remapping.
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                //認証モード
                    // Only "DeviceAndExtServer" changes, falling back to "Device". Every other
                    // type, "DeviceAndServer" included, is copied as is.
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                    {
                        // The comparisons use the string == operator, which is ordinal and
                        // case-sensitive. A value such as "deviceandextserver" therefore reaches
                        // the else branch and is copied unchanged rather than becoming "Device".
                        dest.AuthMode.AuthType = "Device";
                    }
                    else
                    {
                        // For example, "Device" stays "Device" and an empty string stays empty.
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }

                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    //利用ユーザー設定
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    //公開ユーザー設定
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                    //サーバー連携設定
                        //使用サーバー設定
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        //認証ドメイン
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        // Both the Active Directory domain and the NTLM domain are copied whatever
                        // ServerType holds, so values for server types that are not in use carry
                        // over too.
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        //認証コンテキスト情報
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        // The NDS tree and context are likewise copied regardless of the server
                        // type.
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        //パスワード付認証を行う
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        //デフォルト認証ドメイン設定時の初期値を追加
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        //Activeディレクトリ ドメイン一覧情報（最新レコード群反映）
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // The domain list is rebuilt on every call, so entries already in dest are
                        // dropped. Source order and Index values are kept.
                        for (index = 0; index <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; index++)
                        {
                            // The loop runs from 0 up to Count - 1. An empty source list gives no
                            // iterations, since 0 <= -1 is false, and leaves dest with a new empty
                            // list. A list of three entries converts indexes 0, 1 and 2. The
                            // source list itself must not be null. Each entry goes through
                            // ConvertList, so the dest list holds new objects and not the source's
                            // entries.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[index]));
                        }
                        //機能制限設定
                            // These flags are copied first. Print, scan, print send, copy and fax
                            // send are then overwritten below from the string settings, so the
                            // copies of those five do not last.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            // From IsEnableBox onward the flags have no string counterpart, so
                            // these copies are the final values in dest.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;
                                // This must run after the flag copies above. Only the exact string
                                // "Off" disables; any other value, Nothing included, enables. For
                                // example, EnableCopy2 = "BlackOnly" gives IsEnableCopy = True.
                                if ("Off".Equals(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2)) { dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false; } else { dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true; }
                                // For example, a null EnablePrintSend2 makes "Off".Equals(null)
                                // return false, so IsEnablePrintSend becomes true.
                                if ("Off".Equals(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2)) { dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false; } else { dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true; }
                                if ("Off".Equals(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2)) { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false; } else { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true; }
                                if ("Off".Equals(source.AuthMode.ServerSetting.FunctionLimit.EnableScan2)) { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false; } else { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true; }
                                // Only these five permissions are derived from strings on the
                                // server side. The public user's string permissions further down
                                // are copied as strings instead.
                                if ("Off".Equals(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2)) { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false; } else { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true; }

                //トラッキング設定
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // "UserSelect" is resolved to a fixed type here. Every other tracking type
                    // passes through unchanged.
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        // IsNeedTrack is read nowhere else, so for any other tracking type it has
                        // no effect.
                        if (IsNeedTrack)
                        {
                            // For example, a source TrackType of "UserSelect" with IsNeedTrack
                            // true ends up as "OnWithUserAuthentication".
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            // With IsNeedTrack false, the same "UserSelect" source ends up as
                            // "None".
                            dest.TrackMode.TrackType = "None";
                        }
                    }


                //公開ユーザー設定
                    //認証情報個別サーバー一覧順位
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // The public user section is copied member by member with no remapping, so V79
                    // values must already be valid in V612.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    //アドレス
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    // The overwrite flag and the password are copied together, so the
                    // password-overwrite behavior carries over unchanged.
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    // The password is copied unchanged.
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // The target tracking type is copied as is. The "UserSelect" resolution above
                    // applies only to TrackMode.TrackType and not to this field.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                    //トータルプリント
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        // Limits and their on/off flags are copied without range checks, so a
                        // limit keeps its value even when IsLimitOn is false.
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                    //モノクロプリント
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        // Black-and-white and color printing each carry their own IsPrint,
                        // IsLimitOn and Limit, and both are copied independently.
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    //カラープリント
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    //カラー送信
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                    //機能制限設定
                        //プリント
                        dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                        // Unlike the server-side function limits, these string permissions are
                        // kept as strings. A value such as "BlackOnly" stays "BlackOnly" rather
                        // than collapsing into a boolean.
                        dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                        dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                        dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;


                        // The remaining public user permissions are boolean-to-boolean copies with
                        // the same names on both sides.
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

                        // 認証デバイス使用
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        // mobile print
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        // usb 読込み
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        // web browser
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                        // File upload
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                        // File download
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;
            // The return value is the same reference that now sits in dest, so the caller can use
            // either one.
            return dest;
        }

        /// <summary>
        /// ADドメイン一覧をコンバート
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <returns>変換先オブジェクト</returns>
        /// <remarks></remarks>
        public static DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A new object is built per entry with only Index, Entry and the domain name.
            DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo oInfo = new DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            // Index is copied rather than recomputed from the entry's position in the list, so any
            // gaps or repeats in the source indexes carry over.
            oInfo.Index = source.Index;
            oInfo.Entry = source.Entry;
            oInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            // Each call returns a fresh object and does not modify source.
            return oInfo;
        }

    }
}
