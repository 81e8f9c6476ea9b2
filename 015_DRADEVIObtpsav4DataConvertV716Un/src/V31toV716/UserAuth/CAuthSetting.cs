/*
 * Converts a v3.1 user-authentication setting into its V716 form, filling a supplied or new
 * destination object field by field. ConvertItem does the work: it copies the common, auth-mode
 * and public-user values, turns the source's boolean permissions into "All", "BlackOnly" or "Off"
 * strings for the V716 function limits, and rebuilds the Active Directory domain list and the
 * authentication server list. The ConvertList overloads build single list entries, and each
 * server-info entry passes its edit flag through SetEditFlag. When ConvertItem completes, the
 * server list always holds 20 entries, real ones first and empty indexed ones after.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V31toV716.Common;
using DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V31toV716.UserAuth
{
    /// <summary>
    /// 認証情報クラスコンバートクラス
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// 認証情報クラスコンバート処理
        /// </summary>
        /// <param name="source">認証情報クラス(v3.1)</param>
        /// <param name="dest">認証情報クラス(V716)</param>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CAuthSetting dest)
        {
            // Shared loop counter for the domain-list copy, the server-list build and the
            // empty-entry padding; each loop sets it again before use.
            int intNo = 0;

            // V716用クラスオブジェクト生成
            if (dest == null)
            {
                // When the caller passes null, the new object is written back through the ref
                // parameter as well as returned, so the caller's variable and the return value are
                // the same instance.
                dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CAuthSetting();
            }

            string strtempAuthType;

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
            dest.CommonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            dest.CommonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
            // The source auth type is kept here so the server-list build below branches on the
            // v3.1 value; only the exact string "Server" leads to real server entries.
            strtempAuthType = source.AuthMode.AuthType;
            dest.AuthMode.AuthType = source.AuthMode.AuthType;
            dest.AuthMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
            dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            dest.AuthMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            dest.AuthMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);

            // The V716 string limits come from the source's IsEnable* booleans, not from the
            // Enable* values converted above. True gives "All" and anything else gives "Off", so
            // the server-side limits never get "BlackOnly".
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
            }

            // EnablePrintSend2 is set from IsEnablePrintSend here, and EnablePrint2 from
            // IsEnablePrint further down.
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
            }


            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
            }



            DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo tempActiveDirectoryDomainInfo = null;

            dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // A new list replaces whatever the destination held, so a reused dest keeps none of
            // its earlier domain entries; the source domains are copied in order.
            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();

            //ActiveDirectoryDomainInfoList
            for (intNo = 0; intNo <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; intNo++)
            {
                // The holder is reset before each ConvertList call so that ConvertList creates a
                // new object for every domain; without it, the ref would hand back the same object
                // each time and the list would repeat one instance.
                tempActiveDirectoryDomainInfo = null;
                dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intNo], ref tempActiveDirectoryDomainInfo));
            }

            // Next index for the padding entries; 1 means no real server entry has been added yet.
            // Example with ServerType "ActiveDirectory" and 3 domains: the server-setting entry
            // plus 3 domain entries bring the counter to 5, and padding then adds indices 5 to 20,
            // giving 20 entries in all.
            int intAuthenticationServerInfoIndex = 1;

            // Rebuilt on every call, like the domain list above, so a reused dest loses its old
            // server entries.
            dest.AuthMode.ServerSetting.AuthenticationServerInfoList = new DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfoList();

            if (strtempAuthType == "Server")
            {

                // A ServerType other than these three cases adds nothing and leaves the counter at
                // 1, so the list becomes 20 empty entries indexed "1" to "20". The same happens
                // when AuthType is not "Server".
                switch (source.AuthMode.ServerSetting.ServerType)
                {
                    case "ActiveDirectory":
                        //Active DirectoryInfoの作成
                        dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));


                        // The first entry came from the server setting, so the domain entries
                        // start at position 2.
                        intAuthenticationServerInfoIndex = 2;
                        //Active DirectoryDomainInfoListの作成　20まで作成
                        for (intNo = 0; intNo <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; intNo++)
                        {
                            // Caps the domain entries at 19 (intNo 0 to 18), so the list holds at
                            // most 20 together with the first entry. With 25 domains the counter
                            // ends at 21 and no padding is added. Domain entries keep the source
                            // domain's own Index, not the counter value.
                            if (intNo >= 19) break;
                            dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intNo]));
                            intAuthenticationServerInfoIndex += 1;

                        }

                        break;

                    case "Nds":
                        //Nds用の設定値を渡す
                        dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));

                        // Nds and Ntlm each add only the single server-setting entry, so padding
                        // fills indices 2 to 20.
                        intAuthenticationServerInfoIndex = 2;

                        break;


                    case "Ntlm":
                        //NTLM用の設定値を渡す
                        dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        intAuthenticationServerInfoIndex = 2;

                        break;

                }

            }

            //空のサーバー情報を20件目まで追加
            if (intAuthenticationServerInfoIndex <= 20)
            {
                // Each empty entry gets the counter as its Index string. Padding always stops at
                // 20, whatever the starting point.
                for (intNo = intAuthenticationServerInfoIndex; intNo <= 20; intNo++)
                {
                    DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo emptyServerInfo = new DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                    emptyServerInfo.Index = intNo.ToString();
                    dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(emptyServerInfo);
                }
            }

            //TrackMode
            dest.TrackMode.TrackType = source.TrackMode.TrackType;


            //PublicUserSetting
            dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
            dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
            dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
            dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
            dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
            dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;

            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);

            dest.PublicUserSetting.FunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            dest.PublicUserSetting.FunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);

            // Print limit: "All" when color printing is allowed, otherwise "BlackOnly" when
            // black-and-white printing is allowed. If printing is enabled but neither kind is
            // allowed, EnablePrint2 keeps whatever dest already held. Print-send and copy below
            // follow the same rule. These checks read the source's IsPrint booleans, not the dest
            // values set further down, so the order of the blocks does not change the result.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
            }

            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
            }



            // Scan and fax-send depend only on ColorSend: allowed color sending gives "All" and
            // anything else gives "BlackOnly", so an enabled function never leaves the value
            // unset.
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan == true)
            {
                if (source.PublicUserSetting.ColorSend.IsSend == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    dest.PublicUserSetting.FunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
            }




            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy == true)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
            }

            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true)
            {
                if (source.PublicUserSetting.ColorSend.IsSend == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off";
            }


            //TotalPrint
            dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            dest.PublicUserSetting.TotalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

            //BwPrint
            dest.PublicUserSetting.BwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            dest.PublicUserSetting.BwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

            //ColorPrint
            dest.PublicUserSetting.ColorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            dest.PublicUserSetting.ColorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

            //ColorSend
            dest.PublicUserSetting.ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);

            // Returns the same instance that the ref parameter now holds.
            return dest;
        }


        /// <summary>
        /// "ActiveDirectoryDomainInfo"を変換
        /// </summary>
        /// <param name="source">ActiveDirectoryDomainInfo(V31)</param>
        /// <param name="dest">ActiveDirectoryDomainInfo(V716)</param>
        public static DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // A supplied object is reused. ConvertItem always passes null here, so each of its
            // calls gets a new object.
            if (dest == null)
            {
                dest = new DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }

            // The fields are copied as they are, so the V716 domain entry keeps the v3.1 Index and
            // Entry.
            dest.Index = source.Index;
            dest.Entry = source.Entry;
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return dest;
        }

        /// <summary>
        /// "ServerSetting"を"AuthenticationServerInfo"に変換
        /// </summary>
        /// <param name="source">ServerSetting(V31)</param>
        /// <returns>AuthenticationServerInfo(V716)</returns>
        public static DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DataObjectV31.Device.UserAuth.Parameter.CServerSetting source)
        {
            DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo();
            // Builds the first server entry from the top-level server setting. Active Directory
            // and Ntlm entries get Index "1", IsEntryInfo true and the domain as ServerName. Nds
            // sets only IsEntryInfo to false and leaves the other fields at the new object's
            // defaults. Any other ServerType returns the new object untouched.
            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    {
                        dest.Index = "1";
                        dest.IsEntryInfo = true;
                        dest.ServerName = source.ActiveDirectoryDomain;
                        dest.ServerType = "ActiveDirectory";
                        // After the domain is stored, the edit flag goes through SetEditFlag by
                        // way of a local copy, because C# cannot pass a property by ref. The Nds
                        // and Ntlm cases do the same.
                        dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                        { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }

                        break;
                    }
                case "Nds":
                    {
                        dest.IsEntryInfo = false;

                        { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
                        break;
                    }
                case "Ntlm":
                    {
                        dest.Index = "1";
                        dest.IsEntryInfo = true;
                        dest.ServerType = "Ntlm";
                        dest.ServerName = source.NtlmDomain;
                        dest.NtlmInfo.NtlmDomain = source.NtlmDomain;
                        { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
                        break;
                    }

            }
            return dest;
        }


        /// <summary>
        /// "ActiveDirectoryDomainInfo"を"AuthenticationServerInfo"に変換
        /// </summary>
        /// <param name="source">ActiveDirectoryDomainInfo(V31)</param>
        /// <returns>AuthenticationServerInfo(V716)</returns>
        public static DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Entry goes through Convert.ToBoolean, and any exception it throws is not caught
            // here, so it ends the enclosing ConvertItem call. The ActiveDirectoryInfo initializer
            // sets the domain on the object the property already holds instead of assigning a new
            // one, so the V716 constructor must have created that object.
            DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo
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
        /// 修正区分のなしをUpdateに読み替える
        /// </summary>
        /// <param name="enmEditFlag">修正区分</param>
        private static void SetEditFlag(ref DataObjectV716.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            if (enmEditFlag == DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Registered)
            {
                enmEditFlag = DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Registered;
            }
        }


    }
}
