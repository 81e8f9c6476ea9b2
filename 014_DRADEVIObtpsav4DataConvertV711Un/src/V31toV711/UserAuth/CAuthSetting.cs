/*
 * Converts a V31 user-authentication setting into the V711 form, filling a supplied or newly
 * created destination and returning it. ConvertItem copies the common mode, authentication mode,
 * server settings, track mode and public user in one pass. Along the way it turns V31 flag values
 * into booleans through the shared CCommon helper and derives the V711 text function limits
 * ("All", "BlackOnly", "Off") from source booleans. The ConvertList overloads build the Active
 * Directory domain entries and the authentication-server entries. SetEditFlag turns an Appended
 * edit flag on each new server entry into Registered, and the server list always ends up with
 * exactly twenty entries.
 */
using System;
using System.Xml.Serialization;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
using CommonDefineV31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine;
using CommonDefineV711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;
using SourceV31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth;
using DestinationV711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
using ParameterV31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter;
using ParameterV711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.UserAuth
{
    /// <summary>
    /// Holds only static conversion methods and no state; each call works only on the objects
    /// passed to it.
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        ///	DataObjectV31.Device.UserAuth.CAuthSettingを、DataObjectV711.Device.UserAuth.CAuthSettingに変換を行う
        /// </summary>
        /// <param name="source">変換元</param>
        ///	<param name="dest">変換先（省略できます。新規の場合、Null）</param>
        /// <returns>変換先オブジェクト</returns>
        public static DestinationV711.CAuthSetting ConvertItem(SourceV31.CAuthSetting source, ref DestinationV711.CAuthSetting dest)
        {
            // Shared loop index, reused by the domain-list loop and by both server-list loops
            // below.
            int i = 0;

            // A null dest gets a fresh V711 object; otherwise the caller's object is overwritten
            // field by field and the same instance is returned, so any field this method does not
            // assign keeps its earlier value.
            if ((dest == null))
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting();
            }

            System.String strOldAuthType;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting destAS = dest;

            //共通V
            destAS.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.GetEditFlag(source.EditFlag);

            // The V31 flag values pass through CCommon.ChengeBoolean to become booleans, while
            // LimitAction is copied unchanged.
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CCommonMode destCM = destAS.CommonMode;
            destCM.LimitAction = source.CommonMode.LimitAction;
            destCM.IsNoAuthPrintOn = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            destCM.IsNoAuthPullScanOn = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

            //認証指定V
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthMode destAM = destAS.AuthMode;

            //旧認証方式保存
            strOldAuthType = source.AuthMode.AuthType;
            // AuthType is also kept in strOldAuthType, and only that saved value decides below
            // whether default server entries are generated.
            destAM.AuthType = source.AuthMode.AuthType;
            destAM.IsListOn = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
            destAM.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            destAM.IsPublicUser = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            destAM.IsBoxAdmin = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CServerSetting destSS = destAM.ServerSetting;
            // Must be null before every ConvertList call in the domain loop, because that overload
            // allocates only when its ref argument is null.
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo destADI = null;

            System.Int32 intMax;
            // intMem is the next free slot number in the authentication-server list: it starts at
            // 1, moves past the server and domain entries added below, and is where the blank
            // padding begins.
            System.Int32 intMem = 1;

            // Server-level function limits: the V31 flags become booleans here, and each text
            // limit below comes from the matching V31 boolean member.
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CFunctionLimit destCFL = destSS.FunctionLimit;

            destCFL.IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            destCFL.IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            destCFL.IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            destCFL.IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            destCFL.IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            destCFL.IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);

            // Server-level text limits have only two outcomes: a true source boolean gives "All"
            // and anything else gives "Off", so "BlackOnly" is never produced at this level.
            if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true))
            {
                destCFL.EnableCopy2 = "All";
            }
            else
            {
                destCFL.EnableCopy2 = "Off";
            }

            if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true))
            {
                destCFL.EnableScan2 = "All";
            }
            else
            {
                destCFL.EnableScan2 = "Off";
            }

            if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true))
            {
                destCFL.EnablePrintSend2 = "All";
            }
            else
            {
                destCFL.EnablePrintSend2 = "Off";
            }

            if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true))
            {
                destCFL.EnableFaxSend2 = "All";
            }
            else
            {
                destCFL.EnableFaxSend2 = "Off";
            }

            if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true))
            {
                destCFL.EnablePrint2 = "All";
            }
            else
            {
                destCFL.EnablePrint2 = "Off";
            }

            //サーバ指定V
            destSS.ServerType = source.AuthMode.ServerSetting.ServerType;
            // Server type, domains, NDS tree and context, and the password setting are copied
            // without conversion.
            destSS.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            destSS.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            destSS.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            destSS.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            destSS.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            destSS.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // A new list replaces whatever the destination held, so repeated conversions into the
            // same dest do not accumulate domains.
            destSS.ActiveDirectoryDomainInfoList = new ParameterV711.CActiveDirectoryDomainInfoList();

            //リスト型へ変換
            /*Create AD List*/
            intMax = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
            // intMax is Count - 1, so an empty source domain list skips the loop and leaves the
            // new list empty.
            for (i = 0; i <= intMax; i++)
            {
                // Reset so that ConvertList allocates a new entry; without it the previous entry
                // would be overwritten and the same instance added again.
                destADI = null;
                destSS.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref destADI));
            }

            intMem = 1;
            // The server list is likewise rebuilt from scratch, and after padding it holds exactly
            // twenty entries in every case.
            destSS.AuthenticationServerInfoList = new ParameterV711.CAuthenticationServerInfoList();

            /*Create Default Auth server List */
            System.String strTempServerType;
            // Default server entries are generated only when the old auth type is exactly "Server"
            // (ordinal, case-sensitive); any other type leaves intMem at 1, so the list becomes
            // twenty blank entries.
            if ((string.CompareOrdinal(strOldAuthType, "Server") == 0))
            {
                strTempServerType = source.AuthMode.ServerSetting.ServerType;
                // Ntlm, Nds and ActiveDirectory each add one entry built from the server setting
                // and move intMem to 2; an unmatched server type adds nothing and leaves intMem at
                // 1.
                switch (strTempServerType)
                {
                    case "Ntlm":
                        destSS.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        intMem = 2;
                        break;
                    case "Nds":
                        destSS.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        intMem = 2;
                        break;
                    case "ActiveDirectory":
                        destSS.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        intMem = 2;
                        // For ActiveDirectory the domains follow the default entry, capped by i <
                        // 19 at nineteen domains, and each one advances intMem, so intMem reaches
                        // at most 21.
                        intMax = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
                        for (i = 0; i <= intMax; i++)
                        {
                            if (i < 19)
                            {
                                destSS.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                                intMem = intMem + 1;
                            }
                        }
                        break;
                }
            }

            /*Create fill List*/
            ParameterV711.CAuthenticationServerInfo destAuthInfo;
            // Pads from slot intMem through slot 20 with entries that carry only an Index. For
            // example, Ntlm leaves intMem at 2 and adds indexes 2 to 20 (19 entries, 20 in all);
            // ActiveDirectory with 3 domains gives intMem 5 and adds 16; nineteen or more domains
            // give intMem 21 and no padding.
            if ((intMem <= 20))
            {
                for (i = intMem; i <= 20; i++)
                {
                    destAuthInfo = new ParameterV711.CAuthenticationServerInfo();
                    // The Index is the slot number as decimal text, continuing after the generated
                    // entries.
                    destAuthInfo.Index = Convert.ToString(i);
                    destSS.AuthenticationServerInfoList.Add(destAuthInfo);
                }
            }

            //Track
            destAS.TrackMode.TrackType = source.TrackMode.TrackType;

            //Public
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting destAU = destAS.PublicUserSetting;
            
            // The public user's identity, password and track fields are copied as they are.
            destAU.AuthNo = source.PublicUserSetting.AuthNo;
            destAU.UserType = source.PublicUserSetting.UserType;
            destAU.Address = source.PublicUserSetting.Address;
            destAU.UserName = source.PublicUserSetting.UserName;
            destAU.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            destAU.Password = source.PublicUserSetting.Password;

            destAU.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            destAU.TrackID = source.PublicUserSetting.TrackID;
            destAU.TrackName = source.PublicUserSetting.TrackName;

            // Public-user limits: the booleans come from the V31 flags, and the text limits are
            // derived from each function's enable flag combined with the color/black-and-white
            // print and color send permissions.
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CFunctionLimit destUFL = destAU.FunctionLimit;

            destUFL.IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            destUFL.IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            destUFL.IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            destUFL.IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            destUFL.IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            destUFL.IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);

            // Print: disabled gives "Off"; enabled with color printing allowed gives "All";
            // enabled with only black-and-white allowed gives "BlackOnly"; enabled with neither
            // print permission leaves EnablePrint2 as the destination already held it.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true || source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    if (source.PublicUserSetting.ColorPrint.IsPrint == true) //カラーを出力可能の場合
                    {
                        destUFL.EnablePrint2 = "All";
                    }
                    else //カラーを出力不可で白黒を出力可能の場合
                    {
                        destUFL.EnablePrint2 = "BlackOnly";
                    }
                }
            }
            else
            {
                destUFL.EnablePrint2 = "Off";
            }

            // Print-send follows the same rules as print, including leaving the value untouched
            // when neither print permission is set.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
            {
                if ((source.PublicUserSetting.ColorPrint.IsPrint == true || source.PublicUserSetting.BwPrint.IsPrint == true))
                {
                    if ((source.PublicUserSetting.ColorPrint.IsPrint == true) ) //カラーを出力可能の場合
                     {
                        destUFL.EnablePrintSend2 = "All";
                    }
                    else //カラーを出力不可で白黒を出力可能の場合
                    {
                        destUFL.EnablePrintSend2 = "BlackOnly";
                    }
                }
            }
            else
            {
                destUFL.EnablePrintSend2 = "Off";
            }

            // Scan depends only on color send: enabled with color send allowed gives "All",
            // enabled without it gives "BlackOnly", and disabled gives "Off".
            if ((source.PublicUserSetting.FunctionLimit.IsEnableScan == true))
            {
                if ((source.PublicUserSetting.ColorSend.IsSend == true))
                {
                    destUFL.EnableScan2 = "All";
                }
                else
                {
                    destUFL.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                destUFL.EnableScan2 = "Off";
            }

            // Copy follows the print rules; when the else-if on black-and-white printing is
            // reached it is always true, because the outer test already required one of the two
            // permissions.
            if ((source.PublicUserSetting.FunctionLimit.IsEnableCopy == true))
            {
                if ((source.PublicUserSetting.ColorPrint.IsPrint == true || source.PublicUserSetting.BwPrint.IsPrint == true))
                {
                    if ((source.PublicUserSetting.ColorPrint.IsPrint == true))
                    {
                        destUFL.EnableCopy2 = "All";
                    }
                    else if ((source.PublicUserSetting.BwPrint.IsPrint == true))
                    {
                        destUFL.EnableCopy2 = "BlackOnly";
                    }
                }
            }
            else
            {
                destUFL.EnableCopy2 = "Off";
            }

            // Fax send uses the same color-send rule as scan.
            if ((source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true))
            {
                if ((source.PublicUserSetting.ColorSend.IsSend == true))
                {
                    destUFL.EnableFaxSend2 = "All";
                }
                else
                {
                    destUFL.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                destUFL.EnableFaxSend2 = "Off";
            }

            // The text limits above read the source print objects directly, so copying the print
            // limits and permissions after them does not change their results.
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTotalPrint destTP = destAU.TotalPrint;

            destTP.Limit = source.PublicUserSetting.TotalPrint.Limit;
            destTP.IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CBwPrint destBW = destAU.BwPrint;

            destBW.IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            destBW.IsPrint = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            destBW.Limit = source.PublicUserSetting.BwPrint.Limit;

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CColorPrint destCP = destAU.ColorPrint;

            destCP.IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            destCP.IsPrint = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            destCP.Limit = source.PublicUserSetting.ColorPrint.Limit;

            // For color send, only the send permission is carried over.
            destAU.ColorSend.IsSend = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);


            //戻り値
            return dest;
        }

        /// <summary>
        ///	ParameterV31.CActiveDirectoryDomainInfo を、ParameterV711.CActiveDirectoryDomainInfoに変換を行う
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先（省略できます。新規の場合、Null）</param>
        /// <returns>変換先オブジェクト</returns>
        public static ParameterV711.CActiveDirectoryDomainInfo ConvertList(ParameterV31.CActiveDirectoryDomainInfo source, ref ParameterV711.CActiveDirectoryDomainInfo dest)
        {
            // Allocates only when dest is null; a non-null dest is overwritten in place and
            // returned, which is why the caller resets its variable before each call.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo destADI = dest;

            // Index, Entry and domain name are copied with no conversion.
            destADI.Index = source.Index;
            destADI.Entry = source.Entry;
            destADI.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return dest;
        }

        /// <summary>
        ///	ParameterV31.CServerSetting から、ParameterV711.CAuthenticationServerInfoを作成する
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>作成した認証サーバ情報</returns>
        public static ParameterV711.CAuthenticationServerInfo ConvertList(ParameterV31.CServerSetting source)
        {
            // Always builds a fresh entry, so no ref destination is needed; its EditFlag starts as
            // the constructor leaves it.
            ParameterV711.CAuthenticationServerInfo destAuthInfo = new ParameterV711.CAuthenticationServerInfo();

            // ActiveDirectory and Ntlm entries take slot "1", are marked as entries and use the
            // domain as the server name. Nds gets only IsEntryInfo false, with no Index or server
            // type, and any other type returns the entry as constructed.
            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    destAuthInfo.Index = "1";
                    destAuthInfo.IsEntryInfo = true;
                    destAuthInfo.ServerName = source.ActiveDirectoryDomain;
                    destAuthInfo.ServerType = "ActiveDirectory";
                    destAuthInfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    { var refEditFlag = destAuthInfo.EditFlag; SetEditFlag(ref refEditFlag); destAuthInfo.EditFlag = refEditFlag; }
                    break;
                case "Nds":
                    destAuthInfo.IsEntryInfo = false;
                    { var refEditFlag = destAuthInfo.EditFlag; SetEditFlag(ref refEditFlag); destAuthInfo.EditFlag = refEditFlag; }
                    break;
                case "Ntlm":
                    destAuthInfo.Index = "1";
                    destAuthInfo.IsEntryInfo = true;
                    destAuthInfo.ServerType = "Ntlm";
                    destAuthInfo.ServerName = source.NtlmDomain;
                    destAuthInfo.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    { var refEditFlag = destAuthInfo.EditFlag; SetEditFlag(ref refEditFlag); destAuthInfo.EditFlag = refEditFlag; }
                    break;
            }

            return destAuthInfo;
        }

        /// <summary>
        ///	ParameterV31.CActiveDirectoryDomainInfo から、ParameterV711.CAuthenticationServerInfoを作成する
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>作成した認証サーバ情報</returns>
        public static ParameterV711.CAuthenticationServerInfo ConvertList(ParameterV31.CActiveDirectoryDomainInfo source)
        {
            ParameterV711.CAuthenticationServerInfo destAuthInfo = new ParameterV711.CAuthenticationServerInfo();

            destAuthInfo.Index = source.Index;
            // Entry becomes IsEntryInfo through Convert.ToBoolean, and Index keeps the source
            // domain's own value rather than the slot number that ConvertItem tracks in intMem.
            destAuthInfo.IsEntryInfo = Convert.ToBoolean(source.Entry);
            // Every entry from this overload is typed ActiveDirectory, and the domain name also
            // serves as the server name.
            destAuthInfo.ServerType = "ActiveDirectory";
            destAuthInfo.ServerName = source.ActiveDirectoryDomain;
            destAuthInfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            { var refEditFlag = destAuthInfo.EditFlag; SetEditFlag(ref refEditFlag); destAuthInfo.EditFlag = refEditFlag; }

            return destAuthInfo;
        }

        /// <summary>
        ///	新規の編集フラグを無変更にする
        /// </summary>
        /// <param name="enmEditFlag">編集フラグ</param>
        private static void SetEditFlag(ref CommonDefineV711.EEditFlag enmEditFlag)
        {
            // Only Appended is changed, to Registered; every other flag passes through unchanged.
            // Callers copy the EditFlag property into a local first because C# cannot pass a
            // property by ref.
            if (enmEditFlag == CommonDefineV711.EEditFlag.Appended)
            {
                enmEditFlag = CommonDefineV711.EEditFlag.Registered;
            }
        }
    }
}
