/*
 * Copies a version 34 device authentication setting into its version 716 counterpart. ConvertItem
 * walks the source section by section and writes into the sub-objects that dest already holds.
 * Along the way it converts flag values through the CCommon helpers and derives the newer
 * string-valued function limits (All, BlackOnly, Off) from the older Boolean ones. The three
 * ConvertList overloads each turn one domain entry, or the server setting as a whole, into a list
 * item of the newer model. SetEditFlag marks each generated server entry Appended where it would
 * otherwise stay Registered. The authentication server list always ends with exactly 20 entries:
 * when the type is Server it holds the primary server and up to 19 Active Directory domains, and
 * blank placeholders fill the rest.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V34toV716.UserAuth
{
    /// <summary>
    /// Authentication settings of the property of the overall device.
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// Convert CAuthSetting parameters
        /// </summary>
        /// <param name="source">source AuthSetting</param>
        /// <param name="dest">dest AuthSetting</param>
        /// <returns>The dest instance of AuthSetting</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CAuthSetting dest)
        {
            // callCount serves as the loop variable of every loop below, and each loop resets it
            // to zero before use, so no value carries from one loop to the next.
            int callCount = 0;
            // A null dest is replaced by a new instance, which reaches the caller because dest is
            // passed by ref. A non-null dest is updated in place and is also returned.
            if (dest == null)
            {
                dest = new DataObjectV716.Device.UserAuth.CAuthSetting();
            }
            // Holds the source authentication type so that the server list build further down can
            // tell whether Server authentication is selected.
            string LocalbyAuthType;
            #region [EditFlag]
            // EditFlag
            dest.EditFlag = DataConvertV716.UnityToUnity.V34toV716.Common.CCommon.GetEditFlag(source.EditFlag);
            #endregion

            #region [CommonMode]
            // CommonMode
            DataObjectV716.Device.UserAuth.Parameter.CCommonMode destCommonMode = dest.CommonMode;
            // These writes go into the CommonMode object that dest already owns. The method never
            // creates it, so it relies on dest holding one.
            destCommonMode.LimitAction = source.CommonMode.LimitAction;
            destCommonMode.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            destCommonMode.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
            #endregion

            #region [AuthMode]
            // AuthMode
            DataObjectV716.Device.UserAuth.Parameter.CAuthMode destAuthMode = dest.AuthMode;
            // The chained assignment stores the source AuthType on dest and keeps it in
            // LocalbyAuthType in one step.
            LocalbyAuthType = destAuthMode.AuthType = source.AuthMode.AuthType;
            destAuthMode.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
            destAuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            destAuthMode.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            destAuthMode.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

            #region [ServerSetting]
            // ServerSetting
            DataObjectV716.Device.UserAuth.Parameter.CServerSetting destServerSetting = destAuthMode.ServerSetting;
            // The function limit writes below go into the FunctionLimit object nested in the
            // existing server setting of dest.
            DataObjectV716.Device.UserAuth.Parameter.CFunctionLimit destServerSetting_FunctionLimit = destServerSetting.FunctionLimit;
            // FunctionLimit
            destServerSetting_FunctionLimit.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            destServerSetting_FunctionLimit.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            destServerSetting_FunctionLimit.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            destServerSetting_FunctionLimit.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            destServerSetting_FunctionLimit.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            destServerSetting_FunctionLimit.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            // These two flags are copied as they are, unlike the flags above, which pass through
            // CCommon.ChengeBoolean.
            destServerSetting_FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
            destServerSetting_FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;

            // EnableCopy2
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
            {
                // Here the string form depends only on the matching on/off flag, so only All or
                // Off can result and BlackOnly never appears. For example, IsEnableCopy false
                // gives EnableCopy2 Off. The same holds for the four blocks that follow.
                destServerSetting_FunctionLimit.EnableCopy2 = "All";
            }
            else
            {
                destServerSetting_FunctionLimit.EnableCopy2 = "Off";
            }
            // EnableScan2
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
            {
                destServerSetting_FunctionLimit.EnableScan2 = "All";
            }
            else
            {
                destServerSetting_FunctionLimit.EnableScan2 = "Off";
            }
            // EnablePrintSend2
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
            {
                destServerSetting_FunctionLimit.EnablePrintSend2 = "All";
            }
            else
            {
                destServerSetting_FunctionLimit.EnablePrintSend2 = "Off";
            }
            // EnableFaxSend2
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
            {
                destServerSetting_FunctionLimit.EnableFaxSend2 = "All";
            }
            else
            {
                destServerSetting_FunctionLimit.EnableFaxSend2 = "Off";
            }
            // EnablePrint2
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
            {
                destServerSetting_FunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                destServerSetting_FunctionLimit.EnablePrint2 = "Off";
            }

            // ServerSetting
            destServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            destServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            destServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            destServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            destServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            destServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            destServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // A new list replaces whatever dest held, so entries from an earlier conversion do not
            // survive. Each source domain is then copied in order.
            destServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
            // Count minus one is the last index. With an empty source list it is -1, so the loop
            // body never runs and the new list stays empty.
            int lngCountA = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
            // ActiveDirectoryDomainInfoList
            for (callCount = 0; callCount <= lngCountA; callCount++)
            {
                // Passing null makes the ConvertList overload allocate a fresh item for every
                // domain.
                DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo destListItem = null;
                destServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[callCount], ref destListItem));
            }
            
            // When the switch below ends, intLoopCounter holds the Index that the first
            // placeholder entry will take, which is one past the slots already filled.
            int intLoopCounter;
            // This list is also rebuilt from scratch on every call, which keeps its final size
            // fixed at 20.
            destServerSetting.AuthenticationServerInfoList = new DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfoList();
            // Only Server authentication gets real server entries. Any other type leaves the whole
            // list to placeholders numbered 1 to 20.
            if (LocalbyAuthType == "Server")
            {
                switch (source.AuthMode.ServerSetting.ServerType)
                {
                    case "ActiveDirectory":
                        // The primary entry takes Index 1, so numbering for the entries that
                        // follow starts at 2.
                        destServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        intLoopCounter = 2;
                        int lngCount = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
                        for (callCount = 0; callCount <= lngCount; callCount++)
                        {
                            // At most 19 domains are added, filling slots 2 to 20 next to the
                            // primary entry. For example, with 25 domains only the first 19 are
                            // added, intLoopCounter reaches 21 and no placeholders follow. Domain
                            // entries keep their own source Index rather than the counter.
                            if (callCount < 19)
                            {
                                destServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[callCount]));
                                intLoopCounter += 1;
                            }
                        }
                        break;
                    case "Nds":
                        destServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        intLoopCounter = 2;
                        break;
                    case "Ntlm":
                        destServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        intLoopCounter = 2;
                        break;
                    default:
                        // An unrecognised server type adds no primary entry, so placeholders start
                        // at Index 1.
                        intLoopCounter = 1;
                        break;
                }
            }
            else
            {
                intLoopCounter = 1;
            }
            // Pads the list with empty entries whose Index runs from intLoopCounter to 20. For
            // example, ActiveDirectory with 3 domains gives 1 primary entry and 3 domain entries,
            // so intLoopCounter is 5. The placeholders then take Index 5 to 20, which is 16
            // entries and a total of 20.
            if (intLoopCounter <= 20)
            {
                for (callCount = intLoopCounter; callCount <= 20; callCount++)
                {
                    DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo listItem = new DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                    listItem.Index = callCount.ToString();
                    destServerSetting.AuthenticationServerInfoList.Add(listItem);
                }
            }
            #endregion
            #endregion

            #region [TrackMode]
            // TrackMode
            dest.TrackMode.TrackType = source.TrackMode.TrackType;
            #endregion

            #region[PublicUserSetting]
            // The public user setting is copied field by field into the object dest already holds.
            // Its string function limits are then derived from the colour and black-and-white
            // permissions.
            DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting destPublicUserSetting = dest.PublicUserSetting;
            // PublicUserSetting
            destPublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            destPublicUserSetting.UserType = source.PublicUserSetting.UserType;
            destPublicUserSetting.Address = source.PublicUserSetting.Address;
            destPublicUserSetting.UserName = source.PublicUserSetting.UserName;
            destPublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            destPublicUserSetting.Password = source.PublicUserSetting.Password;
            destPublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            destPublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
            destPublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
            destPublicUserSetting.IconID = source.PublicUserSetting.IconID;

            DataObjectV716.Device.UserAuth.Parameter.CFunctionLimit destPublicUserSettingFunction = destPublicUserSetting.FunctionLimit;
            // FunctionLimit
            destPublicUserSettingFunction.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            destPublicUserSettingFunction.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            destPublicUserSettingFunction.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            destPublicUserSettingFunction.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            destPublicUserSettingFunction.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            destPublicUserSettingFunction.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            destPublicUserSettingFunction.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
            destPublicUserSettingFunction.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

            // EnablePrint2
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
            {
                // Colour permission takes precedence over black-and-white. If IsEnablePrint is set
                // but neither ColorPrint.IsPrint nor BwPrint.IsPrint is, EnablePrint2 is not
                // assigned and keeps the value dest already had.
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    destPublicUserSettingFunction.EnablePrint2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    destPublicUserSettingFunction.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                destPublicUserSettingFunction.EnablePrint2 = "Off";
            }
            // EnablePrintSend2
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
            {
                // Print-send follows the same rule as print: colour gives All, black-and-white
                // only gives BlackOnly, and with neither flag set the existing value is left as it
                // is.
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    destPublicUserSettingFunction.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    destPublicUserSettingFunction.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                destPublicUserSettingFunction.EnablePrintSend2 = "Off";
            }
            // EnableScan2
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
                // Scan depends only on the colour send flag. An enabled scan without colour send
                // therefore becomes BlackOnly rather than Off.
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    destPublicUserSettingFunction.EnableScan2 = "All";
                }
                else
                {
                    destPublicUserSettingFunction.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                destPublicUserSettingFunction.EnableScan2 = "Off";
            }
            // EnableCopy2
            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
            {
                // Copy follows the print permissions, not the send permission. For example,
                // ColorPrint.IsPrint false with BwPrint.IsPrint true gives BlackOnly.
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    destPublicUserSettingFunction.EnableCopy2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    destPublicUserSettingFunction.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                destPublicUserSettingFunction.EnableCopy2 = "Off";
            }
            // EnableFaxSend2
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
            {
                // Fax send mirrors scan: colour send gives All, otherwise an enabled fax gives
                // BlackOnly.
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    destPublicUserSettingFunction.EnableFaxSend2 = "All";
                }
                else
                {
                    destPublicUserSettingFunction.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                destPublicUserSettingFunction.EnableFaxSend2 = "Off";
            }

            // The print limit objects below are copied into the ones dest already owns. The Limit
            // values pass through unchanged, and only the on/off flags are converted.
            DataObjectV716.Device.UserAuth.Parameter.CTotalPrint destPublicUserSettingTotalPrint = destPublicUserSetting.TotalPrint;
            // TotalPrint
            destPublicUserSettingTotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            destPublicUserSettingTotalPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

            DataObjectV716.Device.UserAuth.Parameter.CBwPrint destPublicUserSettingBwPrint = destPublicUserSetting.BwPrint;
            // BwPrint
            destPublicUserSettingBwPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            destPublicUserSettingBwPrint.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            destPublicUserSettingBwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

            DataObjectV716.Device.UserAuth.Parameter.CColorPrint destPublicUserSettingColorPrint = destPublicUserSetting.ColorPrint;
            // ColorPrint
            destPublicUserSettingColorPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            destPublicUserSettingColorPrint.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            destPublicUserSettingColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

            // ColorSend
            destPublicUserSetting.ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);

            #endregion

            // Returns the same object that the ref parameter now refers to.
            return dest;
        }
        /// <summary>
        /// Convert CActiveDirectoryDomainInfo parameters
        /// </summary>
        /// <param name="source">source CActiveDirectoryDomainInfo</param>
        /// <param name="dest">dest CActiveDirectoryDomainInfo</param>
        /// <returns>The dest instance of CActiveDirectoryDomainInfo</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // Copies Index, Entry and the domain name as they are. A null dest makes a new item,
            // which also reaches the caller through ref.
            if (dest == null)
            {
                dest = new DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }
            DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo destInstance = dest;
            destInstance.Index = source.Index;
            destInstance.Entry = source.Entry;
            destInstance.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }
        /// <summary>
        /// Convert CServerSetting parameters
        /// </summary>
        /// <param name="source">source CServerSetting</param>
        /// <returns>The dest instance of CAuthenticationServerInfo</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DataObjectV34.Device.UserAuth.Parameter.CServerSetting source)
        {
            // Builds a single entry for the primary server. Only the three known server types fill
            // it in; any other type returns an instance with nothing set.
            DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo();
            DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo destInstance = dest;
            switch (source.ServerType)
            {
                case "ActiveDirectory":

                    // The primary entry takes Index 1, which matches the numbering ConvertItem
                    // uses when it appends the domain entries from Index 2.
                    destInstance.Index = "1";
                    destInstance.IsEntryInfo = true;
                    destInstance.ServerName = source.ActiveDirectoryDomain;
                    destInstance.ServerType = "ActiveDirectory";
                    // After this line the EditFlag is read into a local, passed by ref to
                    // SetEditFlag and written back. The local is needed because a property cannot
                    // be passed by ref directly.
                    destInstance.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    { var refEditFlag = destInstance.EditFlag; SetEditFlag(ref refEditFlag); destInstance.EditFlag = refEditFlag; }
                    break;

                case "Nds":
                    // For Nds only IsEntryInfo and the edit flag are set. Index, ServerType and
                    // ServerName keep the defaults of a new instance.
                    destInstance.IsEntryInfo = false;
                    { var refEditFlag = destInstance.EditFlag; SetEditFlag(ref refEditFlag); destInstance.EditFlag = refEditFlag; }
                    break;

                case "Ntlm":
                    destInstance.Index = "1";
                    destInstance.IsEntryInfo = true;
                    destInstance.ServerType = "Ntlm";
                    // The NTLM domain serves both as the server name and as the NtlmInfo domain.
                    destInstance.ServerName = source.NtlmDomain;
                    destInstance.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    { var refEditFlag = destInstance.EditFlag; SetEditFlag(ref refEditFlag); destInstance.EditFlag = refEditFlag; }
                    break;
            }
            return dest;
        }
        /// <summary>
        /// Convert CActiveDirectoryDomainInfo parameters
        /// </summary>
        /// <param name="source">source CActiveDirectoryDomainInfo</param>
        /// <returns>The dest instance of CAuthenticationServerInfo</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Each domain becomes its own ActiveDirectory server entry. Entry is converted with
            // Convert.ToBoolean, which throws for a value it cannot interpret as a Boolean. The
            // nested initializer writes into the ActiveDirectoryInfo object that the new instance
            // already holds rather than creating a new one.
            DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo()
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

        private static void SetEditFlag(ref DataObjectV716.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            // Registered becomes Appended, and every other flag passes through unchanged, so
            // calling this twice has the same effect as calling it once.
            if (enmEditFlag == DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Registered)
            {
                enmEditFlag = DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Appended;
            }
        }
    }
}
