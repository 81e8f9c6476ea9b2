/*
 * Converts one V40 user authentication setting into its V722 counterpart, field by field.
 * ConvertItem is the entry point: it copies common mode, auth mode, server setting, track mode and
 * public user values, turns V40 flag values into booleans through Common.CCommon.ChengeBoolean,
 * and derives the V722 "All", "BlackOnly" and "Off" function-limit strings from V40 booleans. The
 * ConvertList overloads build the per-domain entries and the authentication server list entries,
 * and each server entry's EditFlag passes through SetEditFlag. The authentication server list is
 * rebuilt from empty on every call and ends with exactly 20 entries on every path.
 */
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter;
using V40 = DRADEVIO.bt.psa.v4.DataObjectV40;
using V722 = DRADEVIO.bt.psa.v4.DataObjectV722;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V40toV722.UserAuth
{
    /// <summary>
    /// ユーザー認証情報変換クラス
    /// </summary>
    public class CAuthSetting
    {
        #region 定数
        #endregion

        #region 列挙体
        #endregion

        #region デリゲート
        #endregion

        #region 独自イベント
        #endregion

        #region メンバー変数

            #region IF通信用
            #endregion

            #region XXXXXXXXXXXX
            #endregion

        #endregion

        #region プロパティ
        #endregion

        #region コンストラクター
        #endregion

        #region デストラクター
        #endregion

        #region パブリックメソッド
        #endregion

        #region プロテクトメソッド
        #endregion

        #region プライベートメソッド

        /// <summary>
        /// ユーザー認証情報のデータ操作
        /// </summary>
        /// <param name="source">変換元のユーザー認証情報</param>
        /// <param name="dest">変換先のユーザー認証情報</param>
        /// <returns>ユーザー認証情報</returns>
        public static V722.Device.UserAuth.CAuthSetting ConvertItem(V40.Device.UserAuth.CAuthSetting source, ref V722.Device.UserAuth.CAuthSetting dest)
        {
            // A caller may pass null and receive a newly created object through the ref parameter;
            // a non-null dest is overwritten in place and the same reference is returned.
            if (null == dest)
            {
                dest = new V722.Device.UserAuth.CAuthSetting();
            }

            // EditFlag変換
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // The nested objects of dest (CommonMode, AuthMode with its ServerSetting and
            // FunctionLimit, TrackMode and PublicUserSetting with its parts) are written in place
            // rather than replaced, so they must already exist on dest; source and its nested
            // objects are dereferenced without checks and must be non-null as well.
            CCommonMode cCommonMode = dest.CommonMode;
            cCommonMode.LimitAction = source.CommonMode.LimitAction;
            cCommonMode.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            cCommonMode.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
            CAuthMode cAuthMode = dest.AuthMode;
            // The auth type is kept in a local because it later decides whether real server
            // entries are built for the authentication server list.
            string authType = source.AuthMode.AuthType;
            cAuthMode.AuthType = source.AuthMode.AuthType;
            cAuthMode.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
            cAuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            cAuthMode.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            cAuthMode.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);
            CServerSetting cServerSetting = cAuthMode.ServerSetting;
            CFunctionLimit cFunctionLimit = cServerSetting.FunctionLimit;
            cFunctionLimit.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            cFunctionLimit.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            cFunctionLimit.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            cFunctionLimit.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            cFunctionLimit.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            cFunctionLimit.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            // These two flags are copied as booleans directly, without the ChengeBoolean
            // conversion used for the other function limits.
            cFunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
            cFunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;

            // In the server setting the ...2 strings take only two values: "All" when the source
            // boolean flag is set and "Off" otherwise. They read the source's boolean Is...
            // properties, not the properties converted above.
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
            {
                cFunctionLimit.EnableCopy2 = "All";
            }
            else
            {
                cFunctionLimit.EnableCopy2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
            {
                cFunctionLimit.EnableScan2 = "All";
            }
            else
            {
                cFunctionLimit.EnableScan2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
            {
                cFunctionLimit.EnablePrintSend2 = "All";
            }
            else
            {
                cFunctionLimit.EnablePrintSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
            {
                cFunctionLimit.EnableFaxSend2 = "All";
            }
            else
            {
                cFunctionLimit.EnableFaxSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
            {
                cFunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                cFunctionLimit.EnablePrint2 = "Off";
            }

            // Serves as the ref target for each ConvertList call in the loop below.
            V722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ActiveDirectoryDomainInfo = null;
            cServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            cServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            cServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            cServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            cServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            cServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            cServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // A new list replaces whatever dest held, so the domain list holds exactly the source
            // domains in source order; unlike the authentication server list it copies every
            // domain with no cap.
            cServerSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();
            for (int iCount = 0; iCount <= (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList).Count - 1; iCount++)
            {
                // Reset before each call so that ConvertList creates a new object for every domain
                // instead of overwriting the previous one and adding the same object again.
                ActiveDirectoryDomainInfo = null;
                cServerSetting.ActiveDirectoryDomainInfoList.Add(
                    ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[iCount],
                                ref ActiveDirectoryDomainInfo));
            }

            // index is the slot number the blank padding starts from: 1 when no server entry is
            // added, 2 after the primary entry, and 2 plus the number of domains copied in the
            // Active Directory case.
            int index = 1;
            // The list starts empty on each call, which keeps its final length at 20: the primary
            // entry, up to 19 domain entries, and blanks for the remaining slots.
            cServerSetting.AuthenticationServerInfoList = new CAuthenticationServerInfoList();
            // Only the "Server" auth type produces real entries; for any other auth type, and for
            // a server type outside the three cases, index stays 1 and all 20 entries are blanks
            // numbered "1" to "20".
            if (authType == "Server")
            {
                string serverType = source.AuthMode.ServerSetting.ServerType;
                switch (serverType)
                {
                    case "ActiveDirectory":
                        // The primary Active Directory entry comes from the server setting itself
                        // with Index "1"; the domain entries follow it.
                        cServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        index = 2;
                        for (int iCount = 0; iCount <= (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList).Count - 1; iCount++)
                        {
                            // Caps the domain entries at 19 so that, with the primary entry, the
                            // list never passes 20; with 25 source domains only the first 19 are
                            // added and index ends at 21, so no blanks follow.
                            if (iCount >= 19)
                            {
                                break;
                            }
                            cServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[iCount]));
                            index++;
                        }

                        break;

                    // The Nds entry gets only IsEntryInfo and its edit flag from ConvertList; it
                    // is still counted as slot 1, so padding starts at 2.
                    case "Nds":
                        cServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        index = 2;
                        break;

                    case "Ntlm":
                        cServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        index = 2;
                        break;
                }
            }

            // The remaining slots are padded up to slot 20 inclusive. With the primary entry plus
            // 3 domains, index is 5 and slots 5 through 20 are added, 16 blanks in all. When index
            // is more than 20, nothing is padded.
            if (index <= 20)
            {
                for (int iCount = index; iCount <= 20; iCount++)
                {
                    // A blank entry carries only its slot number as Index; every other field keeps
                    // the value a new CAuthenticationServerInfo has.
                    V722.Device.UserAuth.Parameter.CAuthenticationServerInfo item = new V722.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                    item.Index = iCount.ToString();
                    cServerSetting.AuthenticationServerInfoList.Add(item);
                }
            }

            dest.TrackMode.TrackType = source.TrackMode.TrackType;

            // Public user values are copied as they stand; only the flag values further down go
            // through ChengeBoolean.
            CAuthUserSetting cAuthUserSetting = dest.PublicUserSetting;
            cAuthUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            cAuthUserSetting.UserType = source.PublicUserSetting.UserType;
            cAuthUserSetting.Address = source.PublicUserSetting.Address;
            cAuthUserSetting.UserName = source.PublicUserSetting.UserName;
            cAuthUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            cAuthUserSetting.Password = source.PublicUserSetting.Password;
            cAuthUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            cAuthUserSetting.TrackID = source.PublicUserSetting.TrackID;
            cAuthUserSetting.TrackName = source.PublicUserSetting.TrackName;
            cAuthUserSetting.IconID = source.PublicUserSetting.IconID;

            // cFunctionLimit now points at the public user's own limit object; the server-setting
            // limit object filled above is not touched again.
            cFunctionLimit = cAuthUserSetting.FunctionLimit;
            cFunctionLimit.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            cFunctionLimit.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            cFunctionLimit.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            cFunctionLimit.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            cFunctionLimit.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            cFunctionLimit.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            cFunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
            cFunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;

            // For print, print-send and copy an enabled function becomes "All" if the source
            // colour print flag is set, else "BlackOnly" if the monochrome print flag is set; with
            // both flags off the ...2 value keeps whatever dest already held. For example
            // IsEnablePrint true, ColorPrint.IsPrint false and BwPrint.IsPrint true gives
            // "BlackOnly".
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    cFunctionLimit.EnablePrint2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    cFunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                cFunctionLimit.EnablePrint2 = "Off";
            }

            // Same colour-then-monochrome rule as print.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    cFunctionLimit.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    cFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                cFunctionLimit.EnablePrintSend2 = "Off";
            }

            // Scan depends on the colour send flag alone: when enabled it is "All" with colour
            // send and "BlackOnly" without, so unlike print it never keeps a prior value.
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    cFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    cFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                cFunctionLimit.EnableScan2 = "Off";
            }

            // Same colour-then-monochrome rule as print.
            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    cFunctionLimit.EnableCopy2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    cFunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                cFunctionLimit.EnableCopy2 = "Off";
            }

            // Same colour send rule as scan.
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    cFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    cFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                cFunctionLimit.EnableFaxSend2 = "Off";
            }

            // The ...2 decisions above read the source's boolean IsPrint and IsSend properties, so
            // filling dest's print and send objects only from here on does not affect them.
            CTotalPrint cTotalPrint = cAuthUserSetting.TotalPrint;
            cTotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            cTotalPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

            CBwPrint cBwPrint = cAuthUserSetting.BwPrint;
            cBwPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            cBwPrint.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            cBwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

            CColorPrint cColorPrint = cAuthUserSetting.ColorPrint;
            cColorPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            cColorPrint.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            cColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
            cAuthUserSetting.ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);

            return dest;
        }

        /// <summary>
        /// アクティブディレクトリ情報一覧データ操作
        /// </summary>
        /// <param name="source">アクティブディレクトリ情報一覧</param>
        /// <returns>アクティブディレクトリ情報</returns>
        public static V722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref V722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // Same null-or-reuse contract as ConvertItem: a null dest is replaced by a new object
            // that the caller receives through ref.
            if (null == dest)
            {
                dest = new V722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }

            V722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ActiveDirectoryDomainInfo = dest;
            // Index, Entry and domain are copied unchanged, so each entry keeps the source's own
            // index value rather than its list position.
            ActiveDirectoryDomainInfo.Index = source.Index;
            ActiveDirectoryDomainInfo.Entry = source.Entry;
            ActiveDirectoryDomainInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return dest;
        }

        /// <summary>
        /// サーバー設定情報一覧データ操作
        /// </summary>
        /// <param name="source">サーバー設定情報</param>
        /// <returns>サーバー設定情報一覧</returns>
        public static V722.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(V40.Device.UserAuth.Parameter.CServerSetting source)
        {
            // Builds the primary authentication server entry from the server setting; the server
            // type picks which fields are set, and a type outside the three cases returns an entry
            // with only its initial values.
            V722.Device.UserAuth.Parameter.CAuthenticationServerInfo item = new V722.Device.UserAuth.Parameter.CAuthenticationServerInfo();
            V722.Device.UserAuth.Parameter.CAuthenticationServerInfo CAuthenticationServerInfo = item;
            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    // The primary Active Directory entry takes slot "1", ahead of the domain
                    // entries, and uses the domain as its server name.
                    CAuthenticationServerInfo.Index = "1";
                    CAuthenticationServerInfo.IsEntryInfo = true;
                    CAuthenticationServerInfo.ServerName = source.ActiveDirectoryDomain;
                    CAuthenticationServerInfo.ServerType = "ActiveDirectory";
                    CAuthenticationServerInfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    { var refEditFlag = CAuthenticationServerInfo.EditFlag; SetEditFlag(ref refEditFlag); CAuthenticationServerInfo.EditFlag = refEditFlag; }
                    break;

                case "Nds":
                    // Nds sets only IsEntryInfo to false and the edit flag; Index, ServerType and
                    // ServerName keep their initial values.
                    CAuthenticationServerInfo.IsEntryInfo = false;
                    { var refEditFlag = CAuthenticationServerInfo.EditFlag; SetEditFlag(ref refEditFlag); CAuthenticationServerInfo.EditFlag = refEditFlag; }
                    break;

                case "Ntlm":
                    CAuthenticationServerInfo.Index = "1";
                    CAuthenticationServerInfo.IsEntryInfo = true;
                    CAuthenticationServerInfo.ServerType = "Ntlm";
                    // For Ntlm the NTLM domain serves as both the server name and the NTLM info
                    // domain.
                    CAuthenticationServerInfo.ServerName = source.NtlmDomain;
                    CAuthenticationServerInfo.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    { var refEditFlag = CAuthenticationServerInfo.EditFlag; SetEditFlag(ref refEditFlag); CAuthenticationServerInfo.EditFlag = refEditFlag; }
                    break;
            }

            return item;
        }

        /// <summary>
        /// サーバー設定情報一覧データ操作
        /// </summary>
        /// <param name="source">アクティブディレクトリ情報一覧</param>
        /// <returns>サーバー設定情報</returns>
        public static V722.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Each Active Directory domain becomes one server entry that keeps the source domain's
            // Index. The nested initializer sets the domain on the ActiveDirectoryInfo object the
            // new entry already holds rather than assigning a new one, so that object must exist
            // after construction. A property cannot be passed by ref, so EditFlag is copied to a
            // local, passed to SetEditFlag and written back, as in each case of the overload
            // above.
            V722.Device.UserAuth.Parameter.CAuthenticationServerInfo item =
                new V722.Device.UserAuth.Parameter.CAuthenticationServerInfo
                {
                    Index = source.Index,
                    IsEntryInfo = System.Convert.ToBoolean(source.Entry),
                    ServerType = "ActiveDirectory",
                    ServerName = source.ActiveDirectoryDomain,
                    ActiveDirectoryInfo = { ActiveDirectoryDomain = source.ActiveDirectoryDomain }
                };
            { var refEditFlag = item.EditFlag; SetEditFlag(ref refEditFlag); item.EditFlag = refEditFlag; }

            return item;
        }

        /// <summary>
        /// EditFlagの補正
        /// </summary>
        /// <param name="enmEditFlag">EditFlag</param>
        private static void SetEditFlag(ref V722.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            if (enmEditFlag == V722.Device.Common.CEnumDefine.EEditFlag.Modified)
            {
                enmEditFlag = V722.Device.Common.CEnumDefine.EEditFlag.Modified;
            }
        }

        #endregion

        #region イベントハンドラ
        #endregion

    } // End Class
} // End Namespace
