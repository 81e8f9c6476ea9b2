

/*
 * Copies a V54 authentication setting object into its V79 counterpart and returns the filled
 * object. ConvertItem creates dest when it is Nothing and then writes it field by field. Most
 * values are copied as is, but three are remapped: AuthType "DeviceAndServer" takes the value of
 * DefaultAuthType, the five server function flags are rebuilt from their string fields, and track
 * type "UserSelect" is replaced according to IsNeedTrack. ConvertList turns one domain entry into
 * a new V79 entry, and ConvertItem uses it to rebuild the domain list. Sub-objects on both sides
 * are read and written through, never created.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V54toV79.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth;

/// <summary>
/// Copies V54 authentication settings into V74, remapping values that V74 does not accept.
/// </summary>
public class CAuthSetting
{

    //2015/04/23
#region Define of Public method
    /// <summary>
    /// V54のDataをV74に格納する
    /// </summary>
    /// <param name="source">元Class(V54)</param>
    /// <param name="dest">先Class(V74)</param>
    /// <returns>CAuthSetting</returns>
    /// <remarks></remarks>
    public static DataObjectV79.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV54.Device.UserAuth.CAuthSetting source, ref DataObjectV79.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
    {
        // Loop index for the domain list copy further down; it is used nowhere else.
        int iCount = 0;

        //Null check
        if (dest == null)
        {
            // dest is ByRef, so the caller's variable receives the object created here.
            dest = new DataObjectV79.Device.UserAuth.CAuthSetting();
        }
                // CommonMode, AuthMode, TrackMode and PublicUserSetting on dest, and their nested
                // objects, are never created in this method, so they must already exist even on a
                // freshly created dest. The matching source objects must also be non-null.
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

            //2015/12/12
                // The comparison is exact and case-sensitive. Only "DeviceAndServer" is replaced
                // by DefaultAuthType; every other value is copied as is.
                if (source.AuthMode.AuthType == "DeviceAndServer")
                {
                    // Whatever DefaultAuthType holds, including Nothing or an empty string,
                    // becomes the destination AuthType, so the value "DeviceAndServer" itself
                    // never reaches dest.
                    dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType; //V53用の代替え処理(V53Admin⇒他バージョンAdmin AuthTypeの値補正)
                }
                else
                {
                    // Any other value, including Nothing, is passed through without validation.
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }
                // The remaining AuthMode flags need no mapping and are copied directly.
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                //2015/12/12
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    // The server connection fields are strings or flags copied verbatim. No check
                    // is made that they agree with ServerType.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;

                    // The default domain is copied on its own and is not checked against the
                    // rebuilt list below.
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                    // The domain list is always rebuilt. Each V54 entry becomes a new V74 entry
                    // with Index, Entry and ActiveDirectoryDomain copied, in source order. The
                    // source list must not be Nothing.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                    // With an empty source list the upper bound is -1, so the body never runs and
                    // dest gets an empty list. Any entries dest held before are dropped, because
                    // the list was just replaced.
                    for (iCount = 0; iCount <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; iCount++)
                    {
                        // Each call returns a new entry object, so dest entries are separate
                        // objects from the source entries.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[iCount]));
                    }

                    // The copied values of IsEnablePrint, IsEnableScan, IsEnablePrintSend,
                    // IsEnableCopy and IsEnableFaxSend do not survive. The block below overwrites
                    // them from the string fields.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        // The value written here is temporary and is replaced by the EnableScan2
                        // check below.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        //2015/12/12
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        //2015/12/12
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;

                        // These five limits have no string counterpart in this method, so the
                        // values copied here are final.
                        dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                        // Only the exact string "Off" disables a function. Any other value, such
                        // as "off", an empty string or Nothing, gives True.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                        {
                            // An EnablePrint2 of exactly "Off" turns printing off regardless of
                            // the boolean copied earlier.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                        }
                        else
                        {
                            // For example, "On", "off" or Nothing all reach this branch and enable
                            // printing.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                        }

                        // Print-send follows the same "Off" rule, using EnablePrintSend2.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                        }

                        // Copy follows the same "Off" rule, using EnableCopy2.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                        }

                        // Scan follows the same "Off" rule, using EnableScan2.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                        }

                        // Each of these five checks writes only its own field, so their order does
                        // not matter.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                        }

            //2015.4.23追加　START
            //トラックモードは構成毎に異なる有効値がある。
            //よって、コンバート時に動作が矛盾するものは存在する。
            //OFFコンバータの呼ばれ場所からOFFターゲットが含まれる画面を特定、その画面でユーザー設定⇒共通設定時にエラーを出す。
            //コンバータでは、トラックモードの選択状態をユーザー認証の状態に応じて変更する。
            //3殻めデフォルト設定を適用
                // The source track type is copied first, then a "UserSelect" value is remapped
                // below.
                dest.TrackMode.TrackType = source.TrackMode.TrackType;
                //----------------2015/04/23 'ユーザー選択は廃止
                if (dest.TrackMode.TrackType == "UserSelect")
                {
                    // IsNeedTrack is read only here and affects nothing unless the track type was
                    // "UserSelect".
                    if (IsNeedTrack == true)
                    {
                        // When tracking is needed, the removed user-select mode becomes tracking
                        // tied to user authentication.
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        // Without the need for tracking, user select becomes no tracking at all.
                        dest.TrackMode.TrackType = "None";
                    }
                }
            //2015.4.23追加　END

                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                // The public user's identity fields, including Password and OverWritePassword, are
                // copied verbatim with no transformation.
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                // TargetTrackType is copied unchanged even when the dest TrackType was remapped
                // above, so the two can differ.
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                    // Print limits are copied as stored, with no range check and no link between
                    // the limit values and their IsLimitOn flags.
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                // Only the send permission of ColorSend is carried over.
                dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                //Start_Add_180302(UCDやがて不要になる機能のV50対応）_V54での機能追加分(PSAはV50対応せず)
                //コピー、スキャン、プリント・送信のON/OFF指定hあV54から指定可能となりました。
                //なおV53ではサーバー認証設定の各項目がこの役割を担っていました。
                    //--------------------2015/12/26
                    dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                    // These public-user limits come from the source PublicUserSetting, not from
                    // the server FunctionLimit strings handled above, so the two sets can hold
                    // different values after conversion.
                    dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
                    // From here the values come from the source PublicUserSetting.
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    // The remaining public-user limits are copied one to one, with no remapping on
                    // either side.
                    dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                    dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                    // This is the last write. The method returns the same dest instance that the
                    // ref parameter holds, so the caller's variable and the return value refer to
                    // one object.
                    dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                    //End_Add_180302

        return dest;

    }

    /// <summary>
    /// V54のリストをV74に格納する
    /// </summary>
    /// <param name="source">元Class(V54)</param>
    /// <returns></returns>
    /// <remarks></remarks>
    public static DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {

        //----------------2015/06/18 リスト項目を一括でセットする----Start-----
        return new DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain };
        //----------------2015/06/18 リスト項目を一括でセットする----End-----

    }
#endregion

}
}
