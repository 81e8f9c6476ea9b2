/*
 * Maps version-3.0 user authentication settings onto V727 objects. ConvertItem fills an existing
 * or newly created setting in this order: common mode, auth mode with its server setting, track
 * mode, then public user. It turns source flags into Is* members through CCommon and derives the
 * EnableXxx2 strings from the older boolean limits. The ConvertList overloads copy Active
 * Directory domain entries and build the entries of an authentication server list that always ends
 * with twenty slots, each entry passing through SetEditFlag. IsMonochrome decides which print
 * strings the public user can receive.
 */
using System;


namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V30toV727.UserAuth
{
    /// <summary>
    /// 認証情報変換クラス
    /// </summary>
    public class CAuthSetting
    {
        #region キャストから
        /// <summary>
        /// Fills dest in place and returns it; when the caller passes null, a new object is created
        /// and also stored in the caller's variable. Counter is reused by every loop below. Nested
        /// members such as dest.CommonMode and oAuthMode.ServerSetting are read, not created, so
        /// the o-prefixed locals write straight into the objects held by dest.
        /// </summary>
        public static v4.DataObjectV727.Device.UserAuth.CAuthSetting ConvertItem(v3.DataObjectV30.Device.UserAuth.CAuthSetting source, ref v4.DataObjectV727.Device.UserAuth.CAuthSetting dest, bool IsMonochrome)
        {
            System.Int32 Counter = 0;

            if (dest == null)
            {
                dest = new v4.DataObjectV727.Device.UserAuth.CAuthSetting();
            }

            dest.EditFlag = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.GetEditFlag(source.EditFlag);

            //認証共通設定
            v4.DataObjectV727.Device.UserAuth.Parameter.CCommonMode oCommonMode = dest.CommonMode;
            oCommonMode.LimitAction = source.CommonMode.LimitAction;
            oCommonMode.IsNoAuthPrintOn = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            oCommonMode.IsNoAuthPullScanOn = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

            //認証モード
            v4.DataObjectV727.Device.UserAuth.Parameter.CAuthMode oAuthMode = dest.AuthMode;
            // Kept for the switch further down that decides how the authentication server list is
            // built.
            string stAuthType = source.AuthMode.AuthType;
            oAuthMode.AuthType = source.AuthMode.AuthType;
            oAuthMode.IsListOn = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
            oAuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            oAuthMode.IsPublicUser = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            oAuthMode.IsBoxAdmin = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

            //サーバー認証設定
            v4.DataObjectV727.Device.UserAuth.Parameter.CServerSetting oServerSetting = oAuthMode.ServerSetting;

            v4.DataObjectV727.Device.UserAuth.Parameter.CFunctionLimit oFLimit = oServerSetting.FunctionLimit;
            oFLimit.IsEnablePrint = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            oFLimit.IsEnableScan = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            oFLimit.IsEnableFaxSend = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            oFLimit.IsEnableCopy = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            oFLimit.IsEnablePrintSend = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            oFLimit.IsEnableBox = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            // The server-level EnableXxx2 strings take only All or Off, read from the source's
            // IsEnableXxx booleans rather than the EnableXxx values converted above; Box gets no
            // such string here.
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
                oFLimit.EnableCopy2 = "All";
            else
                oFLimit.EnableCopy2 = "Off";
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
                oFLimit.EnableScan2 = "All";
            else
                oFLimit.EnableScan2 = "Off";
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
                oFLimit.EnablePrintSend2 = "All";
            else
                oFLimit.EnablePrintSend2 = "Off";
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
                oFLimit.EnableFaxSend2 = "All";
            else
                oFLimit.EnableFaxSend2 = "Off";
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
                oFLimit.EnablePrint2 = "All";
            else
                oFLimit.EnablePrint2 = "Off";


            // Reset for every element of the loop below, so each entry of
            // ActiveDirectoryDomainInfoList is a separate object holding its own domain's values.
            v4.DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo oADomainInfo = null;

            oServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            oServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            oServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            oServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            oServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            oServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            oServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            oServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
            // Copies every domain with no upper limit. An empty source list leaves
            // ActiveDirectoryDomainInfoList empty but still non-null.
            for (Counter = 0; Counter <= (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1); Counter++)
            {
                oADomainInfo = null;
                oServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[Counter], ref oADomainInfo));
            }
            // oIndex is the first slot number still to be filled with blank entries below. It
            // stays 1 when no entry is added, for example when the auth type is not Server or the
            // server type is none of the three handled.
            Int32 oIndex = 1;
            oServerSetting.AuthenticationServerInfoList = new DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfoList();
            switch (stAuthType)
            {
                case "Server":
                    switch (source.AuthMode.ServerSetting.ServerType)
                    {
                        case "ActiveDirectory":
                            // Slot 1 holds the main domain, then up to 19 extra domains follow,
                            // with oIndex advancing once per domain. Example: 3 domains leave
                            // oIndex at 5, so blanks fill slots 5 to 20.
                            oServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                            oIndex = 2;
                            for (Counter = 0; Counter <= (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1); Counter++)
                            {
                                // Stops after 19 extra domains so that, with the main entry, the
                                // list never exceeds 20. In that case oIndex ends at 21 and no
                                // padding is added.
                                if (Counter >= 19) break;
                                oServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[Counter]));
                                oIndex++;
                            }
                            break;
                        // Nds and Ntlm add one main entry only, so the padding below supplies
                        // slots 2 to 20 as blanks.
                        case "Nds":
                            oServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                            oIndex = 2;
                            break;
                        case "Ntlm":
                            oServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                            oIndex = 2;
                            break;
                    }
                    break;
                default:
                    break;
            }
            // Pads the list to exactly 20 entries, each blank carrying only its slot number as
            // Index. Example: an auth type other than Server yields 20 blanks numbered 1 to 20.
            if (oIndex <= 20)
            {
                for (Counter = oIndex; Counter <= 20; Counter++)
                {
                    v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo oSubADomain = new v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                    oSubADomain.Index = Counter.ToString();
                    oServerSetting.AuthenticationServerInfoList.Add(oSubADomain);
                }
            }
            //トラッキングモード
            v4.DataObjectV727.Device.UserAuth.Parameter.CTrackMode oTrackMode = dest.TrackMode;
            oTrackMode.TrackType = source.TrackMode.TrackType;

            //パブリックユーザー情報
            v4.DataObjectV727.Device.UserAuth.Parameter.CAuthUserSetting oPUser = dest.PublicUserSetting;
            oPUser.AuthNo = source.PublicUserSetting.AuthNo;
            oPUser.UserType = source.PublicUserSetting.UserType;
            oPUser.Address = source.PublicUserSetting.Address;
            oPUser.UserName = source.PublicUserSetting.UserName;
            oPUser.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            oPUser.Password = source.PublicUserSetting.Password;
            oPUser.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            oPUser.TrackID = source.PublicUserSetting.TrackID;
            oPUser.TrackName = source.PublicUserSetting.TrackName;

            //機能別制限
            v4.DataObjectV727.Device.UserAuth.Parameter.CFunctionLimit oPFLimit = oPUser.FunctionLimit;
            oPFLimit.IsEnablePrint = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            oPFLimit.IsEnableScan = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            oPFLimit.IsEnablePrintSend = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            oPFLimit.IsEnableCopy = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            oPFLimit.IsEnableFaxSend = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            oPFLimit.IsEnableBox = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            // Public-user fax and scan strings are three-valued. They are All when enabled with
            // colour sending allowed, BlackOnly when enabled without it, and Off when disabled.
            // Both colour and monochrome devices set them the same way.
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                    oPFLimit.EnableFaxSend2 = "All";
                else
                    oPFLimit.EnableFaxSend2 = "BlackOnly";
            }
            else
                oPFLimit.EnableFaxSend2 = "Off";


            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                    oPFLimit.EnableScan2 = "All";
                else
                    oPFLimit.EnableScan2 = "BlackOnly";
            }
            else
                oPFLimit.EnableScan2 = "Off";
            //モノクロ、カラー複合機の場合の処理追加
            if (IsMonochrome == false)
            {
                if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
                {
                    if (source.PublicUserSetting.ColorPrint.IsPrint)
                        oPFLimit.EnablePrint2 = "All";
                    else if (source.PublicUserSetting.BwPrint.IsPrint)
                        oPFLimit.EnablePrint2 = "BlackOnly";
                }
                else
                    oPFLimit.EnablePrint2 = "Off";//Form0500pの[全て印刷不可]の設定はV27、V2のみ。それ以外なら'OFF'

                if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
                {
                    if (source.PublicUserSetting.ColorPrint.IsPrint)
                        oPFLimit.EnablePrintSend2 = "All";
                    else if (source.PublicUserSetting.BwPrint.IsPrint)
                        oPFLimit.EnablePrintSend2 = "BlackOnly";
                }
                else
                    oPFLimit.EnablePrintSend2 = "Off";

                if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
                {
                    if (source.PublicUserSetting.ColorPrint.IsPrint)
                        oPFLimit.EnableCopy2 = "All";
                    else if (source.PublicUserSetting.BwPrint.IsPrint)
                        oPFLimit.EnableCopy2 = "BlackOnly";
                }
                else
                    oPFLimit.EnableCopy2 = "Off";
            }
            else
            {
                // Monochrome devices get only All or Off for copy, print and print-send, ignoring
                // the colour and black-and-white print flags.
                if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
                    oPFLimit.EnableCopy2 = "All";
                else
                    oPFLimit.EnableCopy2 = "Off";

                if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
                    oPFLimit.EnablePrint2 = "All";
                else
                    oPFLimit.EnablePrint2 = "Off";//Form0500pの[全て印刷不可]の設定はV27、V2のみ。それ以外なら'OFF'

                if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
                    oPFLimit.EnablePrintSend2 = "All";
                else
                    oPFLimit.EnablePrintSend2 = "Off";
            }
            //トータル枚数制限
            v4.DataObjectV727.Device.UserAuth.Parameter.CTotalPrint oTotalPrint = oPUser.TotalPrint;
            oTotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            oTotalPrint.IsLimitOn = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

            ////モノクロプリント権限
            v4.DataObjectV727.Device.UserAuth.Parameter.CBwPrint oBwPrint = oPUser.BwPrint;
            oBwPrint.IsLimitOn = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            oBwPrint.IsPrint = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            oBwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

            //カラープリント権限
            v4.DataObjectV727.Device.UserAuth.Parameter.CColorPrint oColorPrint = oPUser.ColorPrint;
            oColorPrint.IsLimitOn = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            oColorPrint.IsPrint = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            oColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

            //カラー送信権限
            v4.DataObjectV727.Device.UserAuth.Parameter.CColorSend oColorSend = oPUser.ColorSend;
            oColorSend.IsSend = v4.DataConvertV727.UnityToUnity.V30toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);

            return dest;
        }

        /// <summary>
        /// Copies one domain entry's Index, Entry and domain name into dest, creating dest first
        /// when it is null. The ref argument then refers to the same object that is returned.
        /// </summary>
        public static DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest) {
            if (dest == null)
            {
                dest = new DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }
            DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo local = dest;
            local.Index = source.Index;
            local.Entry = source.Entry;
            local.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }

        /// <summary>
        /// Builds slot 1 of the server list from the main server setting. Active Directory and Ntlm
        /// entries get Index 1, a true entry flag and the domain as ServerName. An Nds entry only
        /// gets its entry flag cleared, so its Index and name stay at their defaults. Any other
        /// type returns the new entry untouched, with no edit flag change.
        /// </summary>
        public static DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting source)
        {
            DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo();
            DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo local = dest;
            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    local.Index = "1";
                    local.IsEntryInfo = true;
                    local.ServerName = source.ActiveDirectoryDomain;
                    local.ServerType = "ActiveDirectory";
                    // ActiveDirectoryInfo is written into, not assigned, so the entry must already
                    // hold that object.
                    local.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    { var refEditFlag = local.EditFlag; SetEditFlag(ref refEditFlag); local.EditFlag = refEditFlag; }
                    break;
                case "Nds":
                    local.IsEntryInfo = false;
                    { var refEditFlag = local.EditFlag; SetEditFlag(ref refEditFlag); local.EditFlag = refEditFlag; }
                    break;
                case "Ntlm":
                    local.Index = "1";
                    local.IsEntryInfo = true;
                    local.ServerType = "Ntlm";
                    local.ServerName = source.NtlmDomain;
                    local.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    { var refEditFlag = local.EditFlag; SetEditFlag(ref refEditFlag); local.EditFlag = refEditFlag; }
                    break;
                default:
                    break;
            }
            return dest;
        }
        /// <summary>
        /// Turns one extra Active Directory domain into a server list entry. The entry takes the
        /// source's own Index, so its slot number comes from the source rather than from the loop
        /// position.
        /// </summary>
        public static DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // The ActiveDirectoryInfo = { ... } form sets a member on the object the property
            // already holds instead of assigning a new one. Convert here is System.Convert; if
            // Entry is a string, it must read True or False, ignoring case, or a FormatException
            // is thrown.
            DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            {
                Index = source.Index,
                IsEntryInfo = Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo = { ActiveDirectoryDomain = source.ActiveDirectoryDomain }
            };
            { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
            return dest;
        }

        /// <summary>
        /// Turns Registered into Deleted and leaves any other value as it is. Callers first copy
        /// EditFlag into a local, because C# cannot pass a property by ref, and then write the
        /// result back.
        /// </summary>
        private static void SetEditFlag(ref DataObjectV727.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            //Form0700pから'クローン後書き込む'ボタン押下時に、認証情報を全てクローンし端末に送信する場合、EditFlagが立っていないので'DeleteAndAdd'に書き換える
            if (enmEditFlag == DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Registered)
                enmEditFlag = DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted;
        }
        #endregion


    }
}
