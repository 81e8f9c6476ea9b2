/*
 * Copies V401 authentication settings onto a V719 authentication settings object field by field,
 * and derives the V719 string-valued function limits (All, BlackOnly or Off) from V401 boolean
 * flags. ConvertItem fills the destination it is passed by reference, creating it when null. It
 * writes into the nested setting objects that destination already holds instead of replacing them.
 * Only the Active Directory domain list is rebuilt, one entry at a time through ConvertList.
 * Server-side limits map each flag straight to All or Off, while the no-admin user's limits also
 * weigh its colour and black-and-white print permissions and its colour send permission.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter;
using NDataObj = DRADEVIO.bt.psa.v4.DataObjectV719;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V401toV719.UserAuth
{
    /// <summary>
    /// 認証設定情報変換コンバータクラス
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// 認証設定情報のデータ変換を実行します＜認証設定情報＞
        /// </summary>
        /// <param name="source">変換前のデータ</param>
        /// <param name="dest">変換後のデータ</param>
        /// <returns>変換後のデータ</returns>
        public static NDataObj.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting source, ref NDataObj.Device.UserAuth.CAuthSetting dest)
        {
            int intI = 0;
            // A null dest is replaced through ref, so afterwards the caller's variable and the
            // return value refer to the same instance.
            if (dest == null)
            {
                dest = new NDataObj.Device.UserAuth.CAuthSetting();
            }
            NDataObj.Device.UserAuth.CAuthSetting nDest = dest;

            //共通設定コード
            NDataObj.Device.UserAuth.Parameter.CCommonMode nDestCommonMode = nDest.CommonMode;
            // The nested CommonMode, AuthMode, ServerSetting, FunctionLimit and PublicUserSetting
            // objects are taken from dest and never created here, so dest must already hold them.
            // Every source sub-object is also read without a null check.
            nDestCommonMode.LimitAction = source.CommonMode.LimitAction;
            nDestCommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
            nDestCommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

            //認証モードコード
            NDataObj.Device.UserAuth.Parameter.CAuthMode nDestAuthMode = nDest.AuthMode;
            nDestAuthMode.AuthType = source.AuthMode.AuthType;
            nDestAuthMode.IsListOn = source.AuthMode.IsListOn;
            nDestAuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            nDestAuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
            nDestAuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

            //サーバー設定
            NDataObj.Device.UserAuth.Parameter.CServerSetting nDestAuthServerSetting = nDestAuthMode.ServerSetting;
            nDestAuthServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            nDestAuthServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            nDestAuthServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            nDestAuthServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            nDestAuthServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            nDestAuthServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            nDestAuthServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // The domain list is replaced rather than appended to, so entries held by a reused
            // dest are dropped; an empty source list leaves an empty list.
            nDestAuthServerSetting.ActiveDirectoryDomainInfoList = new NDataObj.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
            // With the bound Count - 1 the loop runs Count times, and not at all for an empty
            // list, keeping source order in the new list.
            for (intI = 0; intI <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; intI++)
            {
                nDestAuthServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intI]));
            }
            //機能制限
            NDataObj.Device.UserAuth.Parameter.CFunctionLimit nDestAuthFuncLimit = nDestAuthServerSetting.FunctionLimit;
            // These booleans are copied as they are, and the string values below are derived again
            // from five of them. IsEnableBox, IsEnableScanToUsb and IsEnableAddressManualInput get
            // no string counterpart.
            nDestAuthFuncLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
            nDestAuthFuncLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
            nDestAuthFuncLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
            nDestAuthFuncLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
            nDestAuthFuncLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
            nDestAuthFuncLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
            nDestAuthFuncLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
            nDestAuthFuncLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
            //新シーケンスの値をセットする
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
            {
                // At the server level there is no BlackOnly case. Each of the five flags maps true
                // to All and false to Off; for example, IsEnableCopy true gives EnableCopy2 All.
                nDestAuthFuncLimit.EnableCopy2 = "All";
            }
            else
            {
                nDestAuthFuncLimit.EnableCopy2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
            {
                nDestAuthFuncLimit.EnableScan2 = "All";
            }
            else
            {
                nDestAuthFuncLimit.EnableScan2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
            {
                nDestAuthFuncLimit.EnablePrintSend2 = "All";
            }
            else
            {
                nDestAuthFuncLimit.EnablePrintSend2 = "Off";
            }
            //機能制限-> FAX送信-> All|Off  
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
            {
                nDestAuthFuncLimit.EnableFaxSend2 = "All";
            }
            else
            {
                nDestAuthFuncLimit.EnableFaxSend2 = "Off";
            }
            //機能制限->印刷->All|Off
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
            {
                nDestAuthFuncLimit.EnablePrint2 = "All";
            }
            else
            {
                nDestAuthFuncLimit.EnablePrint2 = "Off";
            }          

            //部門管理モードコード
            nDest.TrackMode.TrackType = source.TrackMode.TrackType;

            //管理者なしユーザー設定
            NDataObj.Device.UserAuth.Parameter.CAuthUserSetting nDestPS = nDest.PublicUserSetting;
            // The public-user fields, including the password and its overwrite flag, are copied
            // unchanged.
            nDestPS.AuthNo = source.PublicUserSetting.AuthNo;
            nDestPS.UserType = source.PublicUserSetting.UserType;
            nDestPS.Address = source.PublicUserSetting.Address;
            nDestPS.UserName = source.PublicUserSetting.UserName;
            nDestPS.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            nDestPS.Password = source.PublicUserSetting.Password;
            nDestPS.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            nDestPS.TrackID = source.PublicUserSetting.TrackID;
            nDestPS.TrackName = source.PublicUserSetting.TrackName;
            nDestPS.IconID = source.PublicUserSetting.IconID;
            //ジョブ制限
            NDataObj.Device.UserAuth.Parameter.CTotalPrint nDestPsPrint = nDestPS.TotalPrint;
            // Limit values and their on flags are copied as they are; no range check is made.
            nDestPsPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            nDestPsPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
            //白黒印刷制限
            NDataObj.Device.UserAuth.Parameter.CBwPrint nDestPsBwPrint = nDestPS.BwPrint;
            nDestPsBwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
            nDestPsBwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
            nDestPsBwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
            //カラー印刷制限
            NDataObj.Device.UserAuth.Parameter.CColorPrint nDestPsColorPrint = nDestPS.ColorPrint;
            nDestPsColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
            nDestPsColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
            nDestPsColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
            //カラー送信制限
            NDataObj.Device.UserAuth.Parameter.CColorSend nDestPsColorSend = nDestPS.ColorSend;
            // Only IsSend is carried for colour send, and it later decides between All and
            // BlackOnly for scan and fax send.
            nDestPsColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

            //機能制限
            NDataObj.Device.UserAuth.Parameter.CFunctionLimit nDestPSFuncLimit = nDestPS.FunctionLimit;
            // The booleans are copied first; the string values below use them together with the
            // print and send permissions copied above.
            nDestPSFuncLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
            nDestPSFuncLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
            nDestPSFuncLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
            nDestPSFuncLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
            nDestPSFuncLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
            nDestPSFuncLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
            nDestPSFuncLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
            nDestPSFuncLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
            //新シーケンスの値をセットする
            //機能制限->プリント-> All|BlackOnly|Off
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
            {
                // For print, print send and copy, an enabled function becomes All when colour
                // printing is allowed, and BlackOnly when only black-and-white is allowed. If
                // neither print permission is set, the string is not assigned and keeps whatever
                // dest already held. Example: IsEnablePrint true, ColorPrint.IsPrint false and
                // BwPrint.IsPrint true give BlackOnly; IsEnablePrint false gives Off whatever the
                // permissions are.
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    nDestPSFuncLimit.EnablePrint2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    nDestPSFuncLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                nDestPSFuncLimit.EnablePrint2 = "Off";
            }

            //機能制限->プリント送信-> All|BlackOnly|Off
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
            {
                // The colour permission is tested first, so when both print permissions are set
                // the result is All, not BlackOnly.
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    nDestPSFuncLimit.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    nDestPSFuncLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                nDestPSFuncLimit.EnablePrintSend2 = "Off";
            }
            //機能制限->スキャン-> All|BlackOnly|Off
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
                // Scan uses ColorSend instead of the print permissions and always assigns a value.
                // Enabled with IsSend true gives All; enabled with IsSend false gives BlackOnly.
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    nDestPSFuncLimit.EnableScan2 = "All";
                }
                else
                {
                    nDestPSFuncLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                nDestPSFuncLimit.EnableScan2 = "Off";
            }
            //機能制限->コピー-> All|BlackOnly|Off
            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
            {
                // Copy is decided by the print permissions, not by ColorSend, in the same way as
                // print and print send.
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    nDestPSFuncLimit.EnableCopy2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    nDestPSFuncLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                nDestPSFuncLimit.EnableCopy2 = "Off";
            }

            //機能制限-> FAX送信-> All|BlackOnly|Off
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
            {
                // Fax send, like scan, depends only on ColorSend once the function is enabled, so
                // it is never left unassigned.
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    nDestPSFuncLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    nDestPSFuncLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                nDestPSFuncLimit.EnableFaxSend2 = "Off";
            }
 
            // The object returned is the one passed in or created through ref, now filled in
            // place.
            return dest;
        }

        /// <summary>
        /// サーバードメイン情報を変更します。
        /// </summary>
        /// <param name="source">変換前のデータ</param>
        /// <returns>変換後のデータ</returns>
        public static NDataObj.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(CActiveDirectoryDomainInfo source)
        {
            // Builds a new domain entry that copies Index, Entry and the domain name. The source
            // entry must not be null, because its members are read directly.
            return new NDataObj.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            {
                Index = source.Index,
                Entry = source.Entry,
                ActiveDirectoryDomain = source.ActiveDirectoryDomain
            };
        }
    }
}
