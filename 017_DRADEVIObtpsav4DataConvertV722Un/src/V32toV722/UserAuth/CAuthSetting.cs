/*
 * Converts a V3.2 user-authentication setting into its V7.2 counterpart, writing into a
 * destination the caller supplies or one created here. ConvertItem copies the common mode,
 * authentication mode, server settings, track mode and public user settings field by field, and
 * turns several source switches into the level strings "All", "BlackOnly" or "Off". It rebuilds
 * the Active Directory domain list with the ConvertList overload that takes a domain and a ref
 * destination. It builds the authentication server list from the other two ConvertList overloads
 * and then pads that list with blank entries. SetEditFlag runs on each generated server entry, so
 * none of them is left flagged Deleted.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common;
using DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V32toV722.UserAuth
{
    //インスタンス変換されるクラスです。
    public class CAuthSetting
    {
        /// <summary>
        /// 1クラスあたりの変換
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <param name="dest">変換先オブジェクト</param>
        /// <returns>変換済みのインスタンス</returns>
        public static DataObjectV722.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV32.Device.UserAuth.CAuthSetting source, ref DataObjectV722.Device.UserAuth.CAuthSetting dest)
        {
            //for文まわし用にインスタンスを作成
            int i = 0;

            //インスタンス作成
            if (dest == null)
            {
                // A null dest is replaced by a new instance, and because dest is passed by ref the
                // caller's variable receives it. The code below reads nested objects such as
                // CommonMode, AuthMode, ServerSetting and PublicUserSetting from dest and writes
                // into them in place, so those nested objects must already exist on dest.
                dest = new DataObjectV722.Device.UserAuth.CAuthSetting();
            }

            // Holds the source authentication type so that the server-list step further down can
            // check for "Server".
            string tempAuthType;

            #region 内部のクラスをインスタンス作成時にそのプロパティも作成するのでif文で掃う
            //パワーポイントのひことで変換してつくっていきます

            //編集状況を追加
            DataObjectV722.Device.UserAuth.CAuthSetting tempDst = dest;
            // The edit flag is mapped through CCommon.GetEditFlag rather than assigned directly,
            // because the V3.2 and V7.2 flag enums are separate types.
            tempDst.EditFlag = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.GetEditFlag(source.EditFlag);
            DataObjectV722.Device.UserAuth.Parameter.CCommonMode commonMode = tempDst.CommonMode;
            commonMode.LimitAction = source.CommonMode.LimitAction;
            // The common-mode switches pass through CCommon.ChengeBoolean, while LimitAction is
            // copied unchanged.
            commonMode.IsNoAuthPrintOn = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            commonMode.IsNoAuthPullScanOn = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

            DataObjectV722.Device.UserAuth.Parameter.CAuthMode authMode = tempDst.AuthMode;
            tempAuthType = source.AuthMode.AuthType;
            authMode.AuthType = source.AuthMode.AuthType;
            authMode.IsListOn = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
            authMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            authMode.IsPublicUser = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            authMode.IsBoxAdmin = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

            // serverSetting and the function-limit object below are references into dest, so every
            // assignment made through them changes dest directly.
            DataObjectV722.Device.UserAuth.Parameter.CServerSetting serverSetting = authMode.ServerSetting;

            DataObjectV722.Device.UserAuth.Parameter.CFunctionLimit serverFunctionLimit = serverSetting.FunctionLimit;
            serverFunctionLimit.IsEnablePrint = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            serverFunctionLimit.IsEnableScan = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            serverFunctionLimit.IsEnableFaxSend = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            serverFunctionLimit.IsEnableCopy = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            serverFunctionLimit.IsEnablePrintSend = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            serverFunctionLimit.IsEnableBox = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            // IsEnableScanToUsb is copied as it stands, unlike the other permissions, which pass
            // through ChengeBoolean.
            serverFunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
            // The server-level level strings have only two values: "All" when the source's
            // IsEnable flag is true and "Off" otherwise, so "BlackOnly" never occurs here. These
            // branches read the source's IsEnable properties, not the Enable values converted
            // above.
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
            {
                serverFunctionLimit.EnableCopy2 = "All";
            }
            else
            {
                serverFunctionLimit.EnableCopy2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
            {
                serverFunctionLimit.EnableScan2 = "All";
            }
            else
            {
                serverFunctionLimit.EnableScan2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
            {
                serverFunctionLimit.EnablePrintSend2 = "All";
            }
            else
            {
                serverFunctionLimit.EnablePrintSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
            {
                serverFunctionLimit.EnableFaxSend2 = "All";
            }
            else
            {
                serverFunctionLimit.EnableFaxSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
            {
                serverFunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                serverFunctionLimit.EnablePrint2 = "Off";
            }


            DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo tempCreateDest = null;

            // The server identity and domain fields are copied without any check.
            serverSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            serverSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            serverSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            serverSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            serverSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            serverSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            serverSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

            //ActiveDirectoryDomainInfoList
            serverSetting.ActiveDirectoryDomainInfoList = new DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
            // The domain list is always replaced by a new one, so any entries dest already held
            // are dropped. Count - 1 with an inclusive bound visits every index, and an empty
            // source list gives -1, so the loop body never runs.
            int intADforCount = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
            for (i = 0; i <= intADforCount; i++)
            {
                // Resetting to null before each call makes ConvertList create a fresh object for
                // every entry. If the previous entry were left here, ConvertList would overwrite
                // it and the same instance would be added again.
                tempCreateDest = null;
                serverSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref tempCreateDest));
            }

            //AuthenticationServerInfoList
            int intCreateCount = 1;
            // The server list is also rebuilt from scratch. intCreateCount is the next padding
            // index; when no entry is generated it stays 1, and the list gets 20 blank entries
            // numbered 1 to 20.
            serverSetting.AuthenticationServerInfoList = new DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfoList();
            //サーバータイプとサーバー名入力によってそれぞれの生成条件が異なるので処理を作ります
            //Ntlmのパターンは情報追加するので分岐が必要です
            if (tempAuthType == "Server")
            {
                // Only these three server types generate a first entry. Any other value falls to
                // default, adds nothing and leaves the counter at 1.
                string strServerType = source.AuthMode.ServerSetting.ServerType;
                switch (strServerType)
                {
                    case "ActiveDirectory":
                        // Active Directory gets one entry built from the server setting with Index
                        // "1", then one entry per domain, capped at 19 domains. For example, 3
                        // domains raise the counter to 5, padding adds indexes 5 to 20, and the
                        // list holds 20 entries. With 25 domains the loop stops after 19, the
                        // counter reaches 21, and nothing is padded.
                        serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        intCreateCount = 2;
                        int intADCount = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
                        for (i = 0; i <= intADCount; i++)
                        {
                            if (i >= 19)
                            {
                                break;
                            }
                            // Domain entries keep the source's own Index string. The counter only
                            // records how many entries exist, so that padding can continue the
                            // numbering.
                            serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                            intCreateCount += 1;
                        }
                        break;
                    case "Nds":
                        // For Nds the generated entry has IsEntryInfo false and no Index set. It
                        // still takes the first slot, so padding starts at 2.
                        serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        intCreateCount = 2;
                        break;
                    case "Ntlm":
                        serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        intCreateCount = 2;
                        break;
                    default:
                        break;
                }
            }

            // The padding loop runs to 20 inclusive, so the list ends with 20 entries. For
            // example, Ntlm adds one entry and leaves the counter at 2, and padding then adds
            // indexes 2 through 20. With a counter of 21 nothing is added.
            if (intCreateCount <= 20)
            {
                for (i = intCreateCount; i <= 20; i++)
                {
                    DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo buf = new DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                    buf.Index = i.ToString();
                    serverSetting.AuthenticationServerInfoList.Add(buf);
                }
            }

            // Track mode carries only the track type across.
            tempDst.TrackMode.TrackType = source.TrackMode.TrackType;

            //PublicUser
            DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting publicUser = tempDst.PublicUserSetting;
            // The public user's identity, password and track fields are copied unchanged,
            // including the overwrite-password flag.
            publicUser.AuthNo = source.PublicUserSetting.AuthNo;
            publicUser.UserType = source.PublicUserSetting.UserType;
            publicUser.Address = source.PublicUserSetting.Address;
            publicUser.UserName = source.PublicUserSetting.UserName;
            publicUser.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            publicUser.Password = source.PublicUserSetting.Password;
            publicUser.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            publicUser.TrackID = source.PublicUserSetting.TrackID;
            publicUser.TrackName = source.PublicUserSetting.TrackName;
            DataObjectV722.Device.UserAuth.Parameter.CFunctionLimit publicFunctionLimit = publicUser.FunctionLimit;
            publicFunctionLimit.IsEnablePrint = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            publicFunctionLimit.IsEnableScan = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            publicFunctionLimit.IsEnablePrintSend = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            publicFunctionLimit.IsEnableCopy = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            publicFunctionLimit.IsEnableFaxSend = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            publicFunctionLimit.IsEnableBox = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            publicFunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
            // The public user's print, print-send and copy levels depend on the source's colour
            // and black-and-white print switches. Colour on gives "All"; otherwise black-and-white
            // on gives "BlackOnly". If the function is enabled but neither switch is on, no branch
            // assigns a value, and the level keeps whatever dest already held.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    publicFunctionLimit.EnablePrint2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    publicFunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                publicFunctionLimit.EnablePrint2 = "Off";
            }
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    publicFunctionLimit.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    publicFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                publicFunctionLimit.EnablePrintSend2 = "Off";
            }
            // The scan and fax-send levels depend only on the colour-send switch and are never
            // "Off" once the function is enabled: colour send gives "All", otherwise "BlackOnly".
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    publicFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    publicFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                publicFunctionLimit.EnableScan2 = "Off";
            }
            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    publicFunctionLimit.EnableCopy2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    publicFunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                publicFunctionLimit.EnableCopy2 = "Off";
            }
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    publicFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    publicFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                publicFunctionLimit.EnableFaxSend2 = "Off";
            }
            // The limits below are written after the level strings. Those strings read only the
            // source, so the order of the two blocks does not change the result.
            DataObjectV722.Device.UserAuth.Parameter.CTotalPrint totalPrint = publicUser.TotalPrint;
            totalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            totalPrint.IsLimitOn = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

            DataObjectV722.Device.UserAuth.Parameter.CBwPrint bwPrint = publicUser.BwPrint;
            bwPrint.IsLimitOn = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            bwPrint.IsPrint = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            bwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

            DataObjectV722.Device.UserAuth.Parameter.CColorPrint colorPrint = publicUser.ColorPrint;
            colorPrint.IsLimitOn = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            colorPrint.IsPrint = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            colorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

            publicUser.ColorSend.IsSend = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
            #endregion

            // The returned object is the same one the caller's dest now holds.
            return dest;
        }

        /// <summary>
        /// Index1～3のパラメータ変換処理
        /// </summary>
        /// <param name="source">変換元(V3.2)オブジェクト</param>
        /// <param name="dest">変換先(V7.2)オブジェクト</param>
        /// <returns>変換後(V7.2)オブジェクト</returns>

        public static DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(
            DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source,
            ref DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {

            // A supplied destination is reused; a null one is created here and handed back through
            // the ref.
            if (dest == null)
            {
                dest = new DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }

            #region 内部のクラスをインスタンス作成時にそのプロパティも作成するのでif文で掃う

            DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo tempDst = dest;
            // Index, Entry and the domain name are copied without any type conversion, unlike the
            // overload that builds a server entry from a domain.
            tempDst.Index = source.Index;
            tempDst.Entry = source.Entry;
            tempDst.ActiveDirectoryDomain = source.ActiveDirectoryDomain;


            #endregion
            return dest;
        }

        /// <summary>
        /// Builds the first authentication-server entry from the server setting, according to
        /// ServerType. Active Directory and Ntlm entries get Index "1", IsEntryInfo true and the
        /// domain as the server name. An Nds entry gets only IsEntryInfo false, and any other type
        /// returns a default entry. The edit flag goes through a local because a property cannot be
        /// passed by ref.
        /// </summary>
        public static DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DataObjectV32.Device.UserAuth.Parameter.CServerSetting source)
        {
            DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo();
            DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo tempDst = dest;
            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    tempDst.Index = "1";
                    tempDst.IsEntryInfo = true;
                    tempDst.ServerName = source.ActiveDirectoryDomain;
                    tempDst.ServerType = "ActiveDirectory";
                    tempDst.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    { var refEditFlag = tempDst.EditFlag; SetEditFlag(ref refEditFlag); tempDst.EditFlag = refEditFlag; }
                    break;
                case "Nds":
                    tempDst.IsEntryInfo = false;
                    { var refEditFlag = tempDst.EditFlag; SetEditFlag(ref refEditFlag); tempDst.EditFlag = refEditFlag; }
                    break;
                case "Ntlm":
                    tempDst.Index = "1";
                    tempDst.IsEntryInfo = true;
                    tempDst.ServerType = "Ntlm";
                    tempDst.ServerName = source.NtlmDomain;
                    tempDst.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    { var refEditFlag = tempDst.EditFlag; SetEditFlag(ref refEditFlag); tempDst.EditFlag = refEditFlag; }
                    break;
                default:
                    break;
            }
            return dest;
        }

        /// <summary>
        /// Turns one source Active Directory domain into an authentication-server entry of type
        /// ActiveDirectory, with the domain as the server name. Entry goes through
        /// Convert.ToBoolean, so a value it cannot convert throws and stops the whole conversion.
        /// The ActiveDirectoryInfo initializer sets a property on the object that already exists
        /// after construction rather than assigning a new object, so that object must exist. The
        /// edit flag goes through a local because a property cannot be passed by ref.
        /// </summary>
        public static DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            {
                Index = source.Index,
                IsEntryInfo = System.Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo = { ActiveDirectoryDomain = source.ActiveDirectoryDomain }
            };
            { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
            return dest;
        }

        /// <summary>
        /// A Deleted flag is turned into Registered, so generated server entries are never marked for
        /// deletion; any other flag stays as it is.
        /// </summary>
        private static void SetEditFlag(ref DataObjectV722.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            if (enmEditFlag == CEnumDefine.EEditFlag.Deleted)
            {
                enmEditFlag = CEnumDefine.EEditFlag.Registered;
            }
        }
    }
}
