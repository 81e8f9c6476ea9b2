/*
 * Converts a V34 user-authentication setting into its V719 form by copying it field by field into
 * the nested objects that the destination already holds. ConvertItem does the whole conversion. It
 * maps common mode, authentication mode with its server settings, track mode and the public-user
 * setting, and it derives the V719 per-function mode values from the V34 permission flags. The
 * ConvertList overloads turn the server setting and each Active Directory domain entry into V719
 * list entries, and SetEditFlag adjusts the edit flag of each authentication server entry built
 * from them. The authentication server list that ConvertItem builds always ends up with twenty
 * entries, with blank numbered slots filling whatever the server entries do not.
 */
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V34toV719.Common;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using System;
using DevUserAuth34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth;
using DevUserAuth719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using Dev = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V34toV719.UserAuth
{
    /// <summary>
    /// ユーザー認証設定情報コンバートクラス
    /// </summary>
    public class CAuthSetting
    {
        #region パブリックメソッド

        /// <summary>
        /// CAuthSetting:要素のみのコンバート
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>コンバートEditFlg</returns>
        public static DevUserAuth719.CAuthSetting ConvertItem(DevUserAuth34.CAuthSetting source, ref DevUserAuth719.CAuthSetting dest)
        {

            // A null dest is replaced by a new object. Because dest is passed by ref, the caller's
            // variable receives that object too, and the same object is returned at the end. The
            // nested objects such as CommonMode, AuthMode, ServerSetting and PublicUserSetting are
            // never created here; the code writes into the instances the destination already
            // holds.
            if (dest == null)
                dest = new DevUserAuth719.CAuthSetting();

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            {
                Dev.CCommonMode objDest2 = dest.CommonMode;
                objDest2.LimitAction = source.CommonMode.LimitAction;
                // The V34 on/off values are turned into booleans through CCommon.ChengeBoolean,
                // and the same helper is used for every such flag further down.
                objDest2.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
                objDest2.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
            }
            {
                Dev.CAuthMode objDest3 = dest.AuthMode;
                // The authentication type is kept in strAuthType so that the server list step
                // below can check whether server authentication is in use.
                string strAuthType = source.AuthMode.AuthType;
                objDest3.AuthType = source.AuthMode.AuthType;
                objDest3.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
                objDest3.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                objDest3.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
                objDest3.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);
                {
                    Dev.CServerSetting objDest4 = objDest3.ServerSetting;
                    {
                        Dev.CFunctionLimit objDest5 = objDest4.FunctionLimit;
                        objDest5.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
                        objDest5.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
                        objDest5.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
                        objDest5.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
                        objDest5.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
                        objDest5.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
                        // These two flags are already booleans in the source, so they are copied
                        // without conversion.
                        objDest5.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
                        objDest5.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        // The mode fields are driven by the source's IsEnable flags, not by the
                        // IsEnable fields converted just above. In the server setting each mode
                        // can only be FUNC_ENABLE_ALL or FUNC_COMMON_OFF; unlike the public-user
                        // block there is no monochrome-only result.
                        if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true)// Copy
                            objDest5.EnableCopy2 = Dev.CFunctionLimit.FUNC_ENABLE_ALL;
                        else
                            objDest5.EnableCopy2 = Dev.CFunctionLimit.FUNC_COMMON_OFF;
                        if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true)//Scan
                            objDest5.EnableScan2 = Dev.CFunctionLimit.FUNC_ENABLE_ALL;
                        else
                            objDest5.EnableScan2 = Dev.CFunctionLimit.FUNC_COMMON_OFF;
                        if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true)//Print Send
                            objDest5.EnablePrintSend2 = Dev.CFunctionLimit.FUNC_ENABLE_ALL;
                        else
                            objDest5.EnablePrintSend2 = Dev.CFunctionLimit.FUNC_COMMON_OFF;
                        if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true)//Fax Send
                            objDest5.EnableFaxSend2 = Dev.CFunctionLimit.FUNC_ENABLE_ALL;
                        else
                            objDest5.EnableFaxSend2 = Dev.CFunctionLimit.FUNC_COMMON_OFF;
                        if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true)//Print
                            objDest5.EnablePrint2 = Dev.CFunctionLimit.FUNC_ENABLE_ALL;
                        else
                            objDest5.EnablePrint2 = Dev.CFunctionLimit.FUNC_COMMON_OFF;
                    }
                    Dev.CActiveDirectoryDomainInfo objInfoDest = null;
                    objDest4.ServerType = source.AuthMode.ServerSetting.ServerType;
                    objDest4.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    objDest4.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    objDest4.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    objDest4.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    objDest4.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    objDest4.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                    // The domain list is rebuilt on every call whatever the authentication type,
                    // so any entries dest held before are dropped.
                    objDest4.ActiveDirectoryDomainInfoList = new Dev.CActiveDirectoryDomainInfoList();
                    for (int i = 0; i <= (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1); i++)
                    {
                        // Resetting objInfoDest to null makes ConvertList create a new element on
                        // each pass. If the previous object were passed back in, it would be
                        // overwritten and re-added, and every entry in the list would be the same
                        // instance.
                        objInfoDest = null;
                        objDest4.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref objInfoDest));
                    }
                    // j2 is the first index that still needs a blank padding entry. It stays 1
                    // when no server entries are added.
                    int j2 = 1;
                    objDest4.AuthenticationServerInfoList = new Dev.CAuthenticationServerInfoList();
                    // Server entries are added only when server authentication is selected. For
                    // any other AuthType, or a ServerType matching none of the cases, no server
                    // entries are added and the padding below produces twenty blank entries
                    // numbered 1 to 20.
                    if (strAuthType == DevUserAuth34.Parameter.CAuthMode.AuthType_Server)
                    {
                        string _with1 = source.AuthMode.ServerSetting.ServerType;
                        switch (_with1)
                        {
                            case "ActiveDirectory":
                                // The first entry is built from the server setting itself and
                                // carries index 1. The domain entries follow it with their own
                                // source Index values.
                                objDest4.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                                j2 = 2;
                                for (int i = 0; i <= (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1); i++)
                                {
                                    // At most 19 domain entries follow the server entry, so
                                    // together they never take more than twenty slots. j2 ends one
                                    // past the last filled position, for example 5 after three
                                    // domains.
                                    if (i >= 19)
                                        break;
                                    objDest4.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                                    j2 = j2 + 1;
                                }
                                break;
                            case "Nds":
                                objDest4.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                                j2 = 2;
                                break;
                            case "Ntlm":
                                objDest4.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                                j2 = 2;
                                break;
                        }
                    }
                    // Padding appends entries that carry only an Index, from j2 up to 20. For
                    // example, ActiveDirectory with three domains gives 4 entries and j2 of 5, so
                    // blanks 5 to 20 are added for 20 in all. Nds or Ntlm gives 1 entry plus
                    // blanks 2 to 20. With 19 or more domains j2 reaches 21 and nothing is padded.
                    if (j2 <= 20)
                    {
                        for (int i = j2; i <= 20; i++)
                        {
                            objDest4.AuthenticationServerInfoList.Add(new Dev.CAuthenticationServerInfo()
                            {
                                Index = i.ToString()
                            });
                        }
                    }
                }
                dest.TrackMode.TrackType = source.TrackMode.TrackType;
                {
                    // The public-user fields, including the password fields, are copied value for
                    // value without conversion.
                    Dev.CAuthUserSetting objDest6 = dest.PublicUserSetting;
                    objDest6.AuthNo = source.PublicUserSetting.AuthNo;
                    objDest6.UserType = source.PublicUserSetting.UserType;
                    objDest6.Address = source.PublicUserSetting.Address;
                    objDest6.UserName = source.PublicUserSetting.UserName;
                    objDest6.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    objDest6.Password = source.PublicUserSetting.Password;
                    objDest6.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    objDest6.TrackID = source.PublicUserSetting.TrackID;
                    objDest6.TrackName = source.PublicUserSetting.TrackName;
                    objDest6.IconID = source.PublicUserSetting.IconID;
                    {
                        Dev.CFunctionLimit objDest7 = objDest6.FunctionLimit;
                        objDest7.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
                        objDest7.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
                        objDest7.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
                        objDest7.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
                        objDest7.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
                        objDest7.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
                        objDest7.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                        objDest7.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

                        // For print, print send and copy, the mode follows the source's colour and
                        // monochrome print permissions. Colour allowed gives FUNC_ENABLE_ALL;
                        // otherwise monochrome allowed gives FUNC_ENABLE_BLACKONLY. When the
                        // function is enabled but neither is allowed, the mode field is not
                        // assigned and keeps whatever value dest already held.
                        if (source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
                        {
                            // Only the source's ColorPrint and BwPrint are read here, so the copy
                            // of those objects into dest further down does not need to run first.
                            if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                                objDest7.EnablePrint2 = Dev.CFunctionLimit.FUNC_ENABLE_ALL; // カラー
                            else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                                objDest7.EnablePrint2 = Dev.CFunctionLimit.FUNC_ENABLE_BLACKONLY; // モノクロ
                        }
                        else
                            objDest7.EnablePrint2 = Dev.CFunctionLimit.FUNC_COMMON_OFF;
                        if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
                        {
                            if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                                objDest7.EnablePrintSend2 = Dev.CFunctionLimit.FUNC_ENABLE_ALL; // カラー
                            else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                                objDest7.EnablePrintSend2 = Dev.CFunctionLimit.FUNC_ENABLE_BLACKONLY; // モノクロ
                        }
                        else
                            objDest7.EnablePrintSend2 = Dev.CFunctionLimit.FUNC_COMMON_OFF;
                        // Once scan is enabled it cannot end up off here. Colour send allowed
                        // gives FUNC_ENABLE_ALL, and anything else gives FUNC_ENABLE_BLACKONLY.
                        // Fax send below follows the same rule.
                        if (source.PublicUserSetting.FunctionLimit.IsEnableScan == true)
                        {
                            if (source.PublicUserSetting.ColorSend.IsSend == true)
                                objDest7.EnableScan2 = Dev.CFunctionLimit.FUNC_ENABLE_ALL; // カラー
                            else
                                objDest7.EnableScan2 = Dev.CFunctionLimit.FUNC_ENABLE_BLACKONLY; // モノクロ
                        }
                        else
                            objDest7.EnableScan2 = Dev.CFunctionLimit.FUNC_COMMON_OFF;
                        if (source.PublicUserSetting.FunctionLimit.IsEnableCopy == true)
                        {
                            if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                                objDest7.EnableCopy2 = Dev.CFunctionLimit.FUNC_ENABLE_ALL; // カラー
                            else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                                objDest7.EnableCopy2 = Dev.CFunctionLimit.FUNC_ENABLE_BLACKONLY; // モノクロ
                        }
                        else
                            objDest7.EnableCopy2 = Dev.CFunctionLimit.FUNC_COMMON_OFF;
                        if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true)
                        {
                            if (source.PublicUserSetting.ColorSend.IsSend == true)
                                objDest7.EnableFaxSend2 = Dev.CFunctionLimit.FUNC_ENABLE_ALL; // カラー
                            else
                                objDest7.EnableFaxSend2 = Dev.CFunctionLimit.FUNC_ENABLE_BLACKONLY; // モノクロ
                        }
                        else
                            objDest7.EnableFaxSend2 = Dev.CFunctionLimit.FUNC_COMMON_OFF;
                    }
                    {
                        Dev.CTotalPrint objDest8 = objDest6.TotalPrint;
                        // The limit value is copied as is, while only the on/off flags go through
                        // ChengeBoolean. The same pattern applies to the monochrome and colour
                        // blocks below.
                        objDest8.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        objDest8.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
                    }
                    {
                        Dev.CBwPrint objDest9 = objDest6.BwPrint;
                        objDest9.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
                        objDest9.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
                        objDest9.Limit = source.PublicUserSetting.BwPrint.Limit;
                    }
                    {
                        Dev.CColorPrint objDest10 = objDest6.ColorPrint;
                        objDest10.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
                        objDest10.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
                        objDest10.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    }
                    objDest6.ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
                }
            }

            return dest;
        }

        /// <summary>
        /// Copies index, entry flag and domain name of one domain entry, creating dest when it is
        /// null. A non-null dest is overwritten in place, which is why the caller clears its
        /// variable before each call.
        /// </summary>
        public static Dev.CActiveDirectoryDomainInfo ConvertList(CActiveDirectoryDomainInfo source, ref Dev.CActiveDirectoryDomainInfo dest)
        {
            if (dest == null)
                dest = new Dev.CActiveDirectoryDomainInfo();
            dest.Index = source.Index;
            dest.Entry = source.Entry;
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }

        /// <summary>
        /// Builds the first authentication server entry according to ServerType. ActiveDirectory
        /// and Ntlm get index 1, IsEntryInfo true and their domain as server name. Nds only sets
        /// IsEntryInfo to false. Any other type returns a new entry with its default values and an
        /// untouched edit flag. In each matched case the edit flag is copied to a local, passed by
        /// ref to SetEditFlag and written back, because a ref argument must be a variable.
        /// </summary>
        public static DevUserAuth719.Parameter.CAuthenticationServerInfo ConvertList(CServerSetting source)
        {
            DevUserAuth719.Parameter.CAuthenticationServerInfo objDest = new DevUserAuth719.Parameter.CAuthenticationServerInfo();
            {
                DevUserAuth719.Parameter.CAuthenticationServerInfo objDest2 = objDest;
                string _with3 = source.ServerType;
                switch (_with3)
                {
                    case "ActiveDirectory":
                        objDest2.Index = "1";
                        objDest2.IsEntryInfo = true;
                        objDest2.ServerName = source.ActiveDirectoryDomain;
                        objDest2.ServerType = "ActiveDirectory";
                        // The domain is stored both as the server name and in the entry's existing
                        // ActiveDirectoryInfo object.
                        objDest2.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                        { var refEditFlag = objDest2.EditFlag; SetEditFlag(ref refEditFlag); objDest2.EditFlag = refEditFlag; }
                        break;
                    case "Nds":
                        objDest2.IsEntryInfo = false;
                        { var refEditFlag = objDest2.EditFlag; SetEditFlag(ref refEditFlag); objDest2.EditFlag = refEditFlag; }
                        break;
                    case "Ntlm":
                        objDest2.Index = "1";
                        objDest2.IsEntryInfo = true;
                        objDest2.ServerType = "Ntlm";
                        objDest2.ServerName = source.NtlmDomain;
                        objDest2.NtlmInfo.NtlmDomain = source.NtlmDomain;
                        { var refEditFlag = objDest2.EditFlag; SetEditFlag(ref refEditFlag); objDest2.EditFlag = refEditFlag; }
                        break;
                }
            }
            return objDest;
        }

        /// <summary>
        /// Builds a server entry from one domain entry. It keeps the source's own Index and turns
        /// Entry into IsEntryInfo with Convert.ToBoolean.
        /// </summary>
        public static DevUserAuth719.Parameter.CAuthenticationServerInfo ConvertList(CActiveDirectoryDomainInfo source)
        {
            // The nested initializer for ActiveDirectoryInfo has no new, so it assigns into the
            // object the entry already holds rather than replacing it.
            DevUserAuth719.Parameter.CAuthenticationServerInfo objDest = new DevUserAuth719.Parameter.CAuthenticationServerInfo()
            {
                Index = source.Index,
                IsEntryInfo = Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo = { ActiveDirectoryDomain = source.ActiveDirectoryDomain }
            };
            { var refEditFlag = objDest.EditFlag; SetEditFlag(ref refEditFlag); objDest.EditFlag = refEditFlag; }
            return objDest;
        }


        /// <summary>
        /// 編集フラグの日付不要の為、1に
        /// </summary>
        /// <param name="enmEditFlag"></param>
        private static void SetEditFlag(ref CEnumDefine.EEditFlag enmEditFlag)
        {
            // Only Registered is rewritten to Appended; Deleted, Modified and any other value pass
            // through unchanged.
            if (enmEditFlag == CEnumDefine.EEditFlag.Registered)
            {
                enmEditFlag = CEnumDefine.EEditFlag.Appended;
            }
        }

        #endregion
    }
}
