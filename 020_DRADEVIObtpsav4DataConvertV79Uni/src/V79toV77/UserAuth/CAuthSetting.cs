/*
 * Converts a version-79 authentication setting into a version-77 one by writing into the nested
 * objects the destination already holds. ConvertItem creates the destination only when the caller
 * passes null. It copies common mode, auth mode, server setting, function limits, track mode and
 * public-user settings value by value, rewriting a few values that V77 expresses differently.
 * ConvertList builds one V77 Active Directory domain entry from a V79 one and is called for each
 * item of the domain list.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV77.UserAuth
{
    /// <summary>
    /// class役割：認証データの変換作業です。
    /// </summary>
    public class CAuthSetting
    {
        #region 

        /// <summary>
        /// ConvertItem V79-> V77
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <param name="IsNeedTrack"></param>
        /// <returns></returns>
        static public bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting ConvertItem(bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting source, ref bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting dest,bool IsNeedTrack)
        {
            // _i is used only as the index of the Active Directory domain list loop.
            int _i = 0;


            //初期化
            if (dest == null)
            {
                // The code below writes into the objects reached through dest without creating any
                // of them, so dest, whether new or passed in, must already hold CommonMode,
                // AuthMode, ServerSetting, FunctionLimit, TrackMode and PublicUserSetting.
                dest = new bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting();
            }

            //データを代入
            bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting _dest = dest;
            {
                //Define CommonMode
                bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CCommonMode _CommonMode = _dest.CommonMode;
                // There are no null checks on source, so a null source or a missing nested part
                // throws NullReferenceException out of ConvertItem.
                _CommonMode.LimitAction = source.CommonMode.LimitAction;
                _CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                _CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                //Define AuthMode
                bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthMode _AuthMode = _dest.AuthMode;

                // DeviceAndExtServer is the only auth type rewritten, to Device; DeviceAndServer
                // and every other value are copied unchanged.
                if(source.AuthMode.AuthType== "DeviceAndServer")
                {
                    _AuthMode.AuthType = source.AuthMode.AuthType;
                }
                else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                {
                    _AuthMode.AuthType = "Device";
                }
                else
                {
                    _AuthMode.AuthType = source.AuthMode.AuthType;
                }

                _AuthMode.IsListOn = source.AuthMode.IsListOn;
                _AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                _AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                _AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                //Define ServerSetting
                bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CServerSetting _ServerSetting = _AuthMode.ServerSetting;
                _ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                _ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                _ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                _ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                _ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                _ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                _ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                //V79->V77
                _ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                // With <= Count - 1 the loop covers indexes 0 to Count - 1; an empty source list
                // gives no iterations and leaves the new list empty.
                for (_i = 0; _i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; _i++)
                {
                    _ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[_i]));
                }


                //Set FunctorLimit
                bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CFunctionLimit _FunctionLimit = _ServerSetting.FunctionLimit;
                // The print, scan, print-send, copy and fax-send flags copied here are overwritten
                // just below from the V79 Enable2 strings; the other flags keep these copied
                // values.
                _FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                _FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                _FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                _FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                _FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                _FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                _FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                _FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                _FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                _FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                _FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                _FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                _FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                _FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;

                //V79のEnable2の値をV77にセットする。
                bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CFunctionLimit _FunctionLimit2 = source.AuthMode.ServerSetting.FunctionLimit;

                // Only the exact string Off turns a flag off. For example, EnablePrint2 of "On" or
                // null gives IsEnablePrint true, and "Off" gives false, whatever was copied into
                // it above.
                if (_FunctionLimit2.EnablePrint2 == "Off")
                {
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                }
                else
                {
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                }
                if (_FunctionLimit2.EnablePrintSend2 == "Off")
                {
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                }
                else
                {
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                }
                if (_FunctionLimit2.EnableCopy2 == "Off")
                {
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                }
                else
                {
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                }
                if (_FunctionLimit2.EnableScan2 == "Off")
                {
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                }
                else
                {
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                }
                if (_FunctionLimit2.EnableFaxSend2 == "Off")
                {
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                }
                else
                {
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                }

                //Define TrackMode
                bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTrackMode _TrackMode = _dest.TrackMode;
                // The V79 track type is copied first, and then only UserSelect is remapped; every
                // other value stays as copied.
                _TrackMode.TrackType = source.TrackMode.TrackType;
              

                //ユーザー選択です。
                if (_TrackMode.TrackType == "UserSelect")
                {
                    //[V77]認証・ユーザーとトラック系の一括紐づけがある
                    //※V79ではユーザー選択の代わりに「両方あり」「両方なし」の2つがあるとのこと
                    if (IsNeedTrack)
                    {
                        // IsNeedTrack true maps UserSelect to OnWithUserAuthentication and false
                        // maps it to None. For example, BulkFunctionConvertUserSelect true in
                        // CConvertDevice yields OnWithUserAuthentication.
                        _TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        _TrackMode.TrackType = "None";
                    }
                }

                //Define PublicUserSetting
                bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthUserSetting _PublicUserSetting = _dest.PublicUserSetting;
                // Public-user values, including Password and OverWritePassword, are copied
                // verbatim with no conversion or check.
                _PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                _PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                _PublicUserSetting.Address = source.PublicUserSetting.Address;
                _PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                _PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                _PublicUserSetting.Password = source.PublicUserSetting.Password;
                _PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                _PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                _PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                _PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                //Set TotalPrint
                bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTotalPrint _TotalPrint = _PublicUserSetting.TotalPrint;
                // The total, black-and-white and colour print limits and the colour-send flag are
                // copied one to one into the public user's nested objects.
                _TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                _TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                //Set BwPrint
                bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CBwPrint _BwPrint = _PublicUserSetting.BwPrint;
                _BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                _BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                _BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                //Set ColorPrint
                bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CColorPrint _ColorPrint = _PublicUserSetting.ColorPrint;
                _ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                _ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                _ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                //Set ColorSend
                bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CColorSend _ColorSend = _PublicUserSetting.ColorSend;
                _ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                //Set FunctionLimit
                bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CFunctionLimit _PublicFunctionLimit = _PublicUserSetting.FunctionLimit;
                // The public user's print, scan, print-send, copy and fax-send values are read
                // from the source's server-setting function limit. The remaining public-user flags
                // come from the source public user's own function limit.
                _PublicFunctionLimit.EnablePrint = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint;
                _PublicFunctionLimit.EnableScan = source.AuthMode.ServerSetting.FunctionLimit.EnableScan;
                _PublicFunctionLimit.EnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend;
                _PublicFunctionLimit.EnableCopy = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy;
                _PublicFunctionLimit.EnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend;
                _PublicFunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                _PublicFunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                _PublicFunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                _PublicFunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                _PublicFunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                _PublicFunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                _PublicFunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                _PublicFunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                _PublicFunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;
            }
            // The same object that dest refers to is returned, so the caller's ref variable and
            // the return value both hold the converted setting.
            return dest;
        }

        /// <summary>
        /// ActiveDirectoryドメイン情報 V79-> V77
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        static public bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // source must be non-null; Index, Entry and ActiveDirectoryDomain are copied as they
            // are into a new V77 entry.
            return new bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            {
                Index = source.Index,
                Entry = source.Entry,
                ActiveDirectoryDomain = source.ActiveDirectoryDomain
            };
        }
        #endregion

    }
}
