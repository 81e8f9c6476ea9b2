
/*
 * Converts V55 authentication settings into a V79 CAuthSetting by copying field by field into the
 * caller's object, or into a new one. ConvertItem works through the common mode, then the auth
 * mode with its server setting and function limits, then the track mode, and last the public-user
 * settings. It hands each Active Directory domain entry to ConvertList, which builds a new V79
 * entry. Most values pass straight through, but the auth type, the server function-limit flags and
 * the track type are remapped, and the track type's new value depends on the IsNeedTrack argument.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V55toV79.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;

    /// <summary>
    /// Holds only static conversion methods and keeps no state between calls.
    /// </summary>
    public class CAuthSetting
    {

#region 変換関連処理
        /// <summary>
        /// 認証共通設定データ変換処理
        /// </summary>
        /// <param name="source">変換元認証共通設定データ</param>
        /// <param name="dest">変換先認証共通設定データ</param>
        /// <returns>認証共通設定データ変換処理の変換結果</returns>
        /// <remarks>認証共通設定データ変換処理を行います。</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {

            // count is used only as the loop index for copying the Active Directory domain
            // entries.
            int count = 0;

            //' コンストラクタ生成
            if (dest == null)
            {
                // A null dest is replaced with a new object, and because dest is passed by ref,
                // the caller's variable then points at it as well. Every later step writes into
                // nested objects such as dest.CommonMode and dest.AuthMode.ServerSetting without
                // creating them, so those must already be non-null or a NullReferenceException is
                // thrown.
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting();
            }


                // ---------------------------
                //　Common
                // ---------------------------

                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                // ---------------------------
                //　認証方式
                // ---------------------------


                    if ((source.AuthMode.AuthType == "DeviceAndServer"))
                    {
                        // A source AuthType of exactly "DeviceAndServer" is not carried over, and
                        // the source's DefaultAuthType is used in its place. For example, AuthType
                        // "DeviceAndServer" with DefaultAuthType "Server" yields "Server", while
                        // any other AuthType, null included, is copied unchanged.
                        dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                    }
                    else
                    {
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }

                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    // The remaining auth mode fields are copied as they are, whatever value
                    // AuthType received above.
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                    //' サーバー設定
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        //' Active Directory追加領域
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // The destination list was just replaced with a new empty list, so any
                        // entries dest already had are dropped. The result holds exactly one
                        // converted entry per source entry, in source order. An empty source list
                        // leaves it empty, and a null source list throws when Count is read.
                        for (count = 0; count <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; count++)
                        {
                            // ConvertList builds a new V79 entry for each element instead of
                            // sharing the V55 object.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[count]));
                        }
                        //' 機能制限
                            //'新規項目(PS名称：ADA Enableの修正)
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            // Of the server function limits, only Box, ScanToUsb,
                            // EnableAddressManualInput, AuthDevice, MobilePrint, UsbRead and
                            // WebBrowser keep the value copied from the source. Print, PrintSend,
                            // Copy, Scan and FaxSend are decided by the string flags below.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            //'新規項目追加 AddcUサポート
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            //'新規項目追加
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;

                            // The five flags below overwrite the IsEnable values copied above for
                            // Print, PrintSend, Copy, Scan and FaxSend. Only the exact string
                            // "Off" disables a function, and any other value, Nothing included,
                            // enables it.
                                // For example, EnablePrint2 = "Off" gives IsEnablePrint = False
                                // even when the source IsEnablePrint was True.
                                if ((source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off"))
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                                }

                                // The string == used here is an ordinal, case-sensitive
                                // comparison, so a value such as "off" or "OFF" enables the
                                // function just as any other value does.
                                if ((source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off"))
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                                }

                                if ((source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off"))
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                                }

                                if ((source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off"))
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                                }

                                // FaxSend is the last of the five checks. After this block each of
                                // IsEnablePrint, IsEnablePrintSend, IsEnableCopy, IsEnableScan and
                                // IsEnableFaxSend is true unless its matching string was exactly
                                // "Off".
                                if ((source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off"))
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                                }



                // ---------------------------
                //　トラック方式
                // ---------------------------

                    //TrackTypeの値の場合分けを行う
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    //TrackTypeの値がUserSelectの場合
                    if ((dest.TrackMode.TrackType == "UserSelect"))
                    {
                        // Only the exact value "UserSelect" is remapped: it becomes
                        // "OnWithUserAuthentication" when IsNeedTrack is true and "None" when it
                        // is false. Any other track type, for example "None", stays as copied
                        // whatever IsNeedTrack is, so the flag has no effect on it.
                        if (IsNeedTrack == true)
                        {
                            //IsNeedTrackがTrueの場合は置換する
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            //IsNeedTrackがFalseの場合は置換する
                            dest.TrackMode.TrackType = "None";
                        }
                    }


                // ---------------------------
                //　権限者設定データ
                // ---------------------------


                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // The public user's identity, password, track binding and icon are copied
                    // without change. Password is copied whatever OverWritePassword holds, since
                    // that flag is just another copied value here.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                        // The TotalPrint, BwPrint and ColorPrint limits are copied member by
                        // member into the nested objects dest already holds, so those nested
                        // objects are kept rather than replaced.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                    // Only IsSend is carried over for ColorSend.
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                    //' 機能制限
                        //'ASIロール
                        dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                        // Unlike the server function limits above, the public user's EnablePrint,
                        // EnableScan, EnablePrintSend, EnableCopy and EnableFaxSend are copied
                        // directly with no "Off" mapping, and no string flags are read here.
                        dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                        dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                        dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
                        //'新規項目(PS名称：ADA Enableの修正)
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        //'新規項目追加 AddcUサポート
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        //'新規項目追加
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;

            // This returns the same object that the ref parameter now refers to, so a caller may
            // use either one.
            return dest;
        }

        /// <summary>
        /// 認証サーバー設定データのリスト変換処理
        /// </summary>
        /// <param name="source">変換元Active Directoryドメイン設定データリスト</param>
        /// <returns>Active Directoryドメイン設定データリスト変換処理の結果</returns>
        /// <remarks>Active Directoryドメイン設定データリスト変換処理を行います。</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Each call creates a new V79 entry, so the converted list never shares entries with
            // the source. A null source throws when its fields are read.
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();

                // Index, Entry and ActiveDirectoryDomain are the only fields copied. Any other
                // field of the new entry keeps its freshly constructed value.
                dest.Index = source.Index;
                dest.Entry = source.Entry;
                dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return dest;

        }
#endregion

    }
}
