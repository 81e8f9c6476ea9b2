/*
 * Converts V79 address-book entries into V521 entries in three ways. CreateCollection builds a new
 * list and keeps only entries whose send mode is not NotRegistered, filling a fresh destination
 * for each one through ConvertItem. MoveCollection instead overwrites existing destination entries
 * flagged Registered, starting at a given index, and reports how many it overwrote. Convert copies
 * every entry through reflection after resetting the destination to defaults. In every path the
 * edit flag is mapped through Common.CCommon.GetEditFlag, and no state is held between calls.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using types = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using r_type = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
using kind = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine;
using user = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;

using v52_types = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address;
using v52_r_type = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter;
using v52_kind = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine;
using v52_user = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV521.Address
{
    /// <summary>
    /// アドレス帳情報クラスDataObject変換オーバーライド
    /// </summary>
    public class CAbbr
    {
        #region CreateCollection

        /// <summary>
        /// アドレス帳情報リストの作成
        /// </summary>
        /// <param name="sourceList">アドレス帳情報リスト（変換前）</param>
        /// <returns>アドレス帳情報リスト（変換後）</returns>
        public static v52_types.CAbbrCollection CreateCollection(types.CAbbrCollection sourceList)
        {

            // The result is a new list and entries are added in source order, so result positions
            // stop matching source positions once any entry is skipped.
            v52_types.CAbbrCollection dstList = new v52_types.CAbbrCollection();

            foreach (types.CAbbr source in sourceList)
            {
                // dest is null on each pass, so ConvertItem allocates a new V521 entry every time
                // instead of reusing one.
                v52_types.CAbbr dest = null;
                // Entries whose send mode is NotRegistered are dropped. For three sources where
                // only the second is NotRegistered, the result holds two entries.
                if (IsEnableSendMode(source))
                {
                    dstList.Add(ConvertItem(source, ref dest));
                }             
            }

            return dstList;
        }

        #endregion CreateCollection

        #region MoveCollection

        /// <summary>
        /// アドレス帳情報リストの移し替え
        /// </summary>
        /// <param name="sourceList">アドレス帳情報リスト（変換前）</param>
        /// <param name="destList">アドレス帳情報リスト（変換後）</param>
        /// <param name="intStartIndex">変換リストの開始インデックス</param>
        /// <returns>変換先の数</returns>
        public static int MoveCollection(types.CAbbrCollection sourceList, ref v52_types.CAbbrCollection destList, int intStartIndex)
        {
            // targetList collects the indices of destination slots that may be overwritten and ind
            // counts them. indResult counts the sources actually written and is the return value.
            int[] targetList = null;
            int ind = 0;
            int indResult = 0;

            // Nothing is written when the start index is past the last destination slot; for
            // a list of 5 entries, a start index of 5 or more returns 0.
            if (intStartIndex <= destList.Count - 1)
            {
                // The scan runs from the start index to the end of the destination list, so slots
                // before intStartIndex are never touched.
                for (int nIndex = intStartIndex; nIndex <= destList.Count - 1; nIndex++)
                {
                    v52_types.CAbbr dest = destList[nIndex];
                    v52_kind.EEditFlag flag = dest.EditFlag;
                    // Only slots whose edit flag is Registered are taken as reusable.
                    if((flag == v52_kind.EEditFlag.Registered) || (flag == v52_kind.EEditFlag.Registered))
                    {
                        //配列サイズ加算
                        int[] tmpInt = targetList;
                        // The index array grows by one on each match. A new array of ind + 1
                        // elements is allocated and the previous ind indices are copied across;
                        // Math.Min yields tmpInt.Length, which equals ind. The new index then goes
                        // in the last place, so matches at slots 1 and 3 take the array from [1]
                        // to [1, 3].
                        targetList = new int[ind + 1];
                        if (tmpInt != null)
                        {
                            Array.Copy(tmpInt, targetList, Math.Min(ind + 1, tmpInt.Length));
                        }
                        targetList[ind] = nIndex;
                        ind++;
                    }
                }

                // With no reusable slot, the sources are not scanned at all and 0 is returned.
                if (ind > 0)
                {
                    foreach (types.CAbbr source in sourceList)
                    {
                        kind.EEditFlag flag = source.EditFlag;
                        // A source is taken only when it is flagged Registered or Appended and its
                        // send mode passes IsEnableSendMode. Each source that qualifies takes the
                        // next reusable slot in ascending index order.
                        if(flag == kind.EEditFlag.Registered || (flag == kind.EEditFlag.Appended) || (flag == kind.EEditFlag.Registered))
                        {
                            if (IsEnableSendMode(source) && indResult < ind)
                            {
                                // Qualifying sources beyond the number of reusable slots are
                                // not written.
                                v52_types.CAbbr dest = destList[targetList[indResult]];
                                // ConvertItem writes into the existing slot object, so the list
                                // entry is changed in place and fields ConvertItem does not set
                                // keep their old values. The slot's edit flag is replaced by the
                                // mapped source flag. Example: with reusable slots [1, 3] and
                                // three qualifying sources, slots 1 and 3 are filled from the
                                // first two sources and 2 is returned.
                                ConvertItem(source, ref dest);
                                indResult++;
                            }
                        }
                    }

                }
            }
            // The count is never more than the number of reusable slots nor more than the number
            // of qualifying sources.
            return indResult;
        }

        #endregion MoveCollection

        #region IsEnable

        /// <summary>
        /// source.SendConfiguration.AddressInfo.SendModeに基づき書庫が可能か判定する
        /// </summary>
        /// <param name="source">アドレス帳情報クラス</param>
        /// <returns>判定結果</returns>
        private static bool IsEnableSendMode(types.CAbbr source)
        {
            kind.SendModeType mode = source.WhatIsMySendMode();
            // The mode is taken from the entry itself. Only NotRegistered makes the entry
            // ineligible; every other mode returns true.
            if ((mode == kind.SendModeType.NotRegistered) ||
                (mode == kind.SendModeType.NotRegistered) ||
                (mode == kind.SendModeType.NotRegistered))
            {
                return false;
            }

            return true;
        }

        #endregion IsEnable

        #region ConvertItem
        /// <summary>
        /// Copies a V79 entry field by field into dest, allocating a new V521 entry when dest is
        /// null, and returns the same object dest then refers to. Values are written into nested
        /// objects dest already holds (SendConfiguration, FaxConfiguration and their children), so
        /// those must exist on the destination. Only ReferLicence is replaced with a new object,
        /// and the source's nested objects are read without null checks.
        /// </summary>
        public static v52_types.CAbbr ConvertItem(types.CAbbr source, ref v52_types.CAbbr dest)
        {
            // 目標保持変数
            if (dest == null) { dest = new v52_types.CAbbr(); }
            v52_types.CAbbr sink = dest;

            // 符号変換
            sink.AbbrNo = source.AbbrNo;
            sink.Name = source.Name;
            sink.SearchKey = source.SearchKey;
            sink.IsWellUse = source.IsWellUse;

            sink.EnableCommunicationSetting = source.EnableCommunicationSetting;


            //参照権限情報
            //参照権限レベル切替、利用参照権限グループ番号は無いので、ハードコード
            sink.ReferLicence = new v52_r_type.CReferLicence();
            // As a result every converted entry uses level-based referencing with group "0", and
            // only ReferPossibleLevel follows the source.
            sink.ReferLicence.UseReferLicence = "Level";//ハードコード
            sink.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            sink.ReferLicence.ReferGroupNo = "0";//ハードコード

            //送信先情報
            v52_r_type.CSendConfiguration sinkSendInfo = sink.SendConfiguration;
            // From here on, values are assigned into objects the destination already owns rather
            // than replacing them. When a reused slot is passed in, any property of those objects
            // that is not listed keeps its previous value.
            sinkSendInfo.SendGroup  = source.SendConfiguration.SendGroup;

            v52_r_type.CNotificationMode sinkNotificationMode = sinkSendInfo.NotificationMode;
            sinkNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            sinkNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            v52_r_type.CEmailInfo sinkEmailInfo = sinkSendInfo.EmailInfo;
            sinkEmailInfo.SubjectNo  = source.SendConfiguration.EmailInfo.SubjectNo;
            sinkEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            sinkSendInfo.TargetAddressType = source.SendConfiguration.TargetAddressType;

            v52_r_type.CAddressInfo sinkAddressInfo = sinkSendInfo.AddressInfo;
            sinkAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            sinkAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            v52_r_type.CFtpServerMode sinkFtpServerMode = sinkAddressInfo.FtpServerMode;
            sinkFtpServerMode.User        = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            sinkFtpServerMode.Password    = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            sinkFtpServerMode.Folder      = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            sinkFtpServerMode.Address     = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            sinkFtpServerMode.PortNo      = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            sinkFtpServerMode.IsProxy     = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            sinkFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            sinkFtpServerMode.IsPassive   = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            v52_r_type.CSmbMode sinkSmbMode = sinkAddressInfo.SmbMode;
            sinkSmbMode.Host     = source.SendConfiguration.AddressInfo.SmbMode.Host;
            sinkSmbMode.User     = source.SendConfiguration.AddressInfo.SmbMode.User;
            sinkSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            sinkSmbMode.Folder   = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            v52_r_type.CBoxMode sinkBoxMode = sinkAddressInfo.BoxMode;
            sinkBoxMode.Name  = source.SendConfiguration.AddressInfo.BoxMode.Name;
            sinkBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            sinkAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            sinkAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            sinkAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            v52_r_type.CIPAddressFaxMode sinkIpAddressFaxMode = sinkAddressInfo.IPAddressFaxMode;
            sinkIpAddressFaxMode.Host   = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            sinkIpAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            v52_r_type.CWebDavMode sinkWebDavMode = sinkAddressInfo.WebDavMode;
            sinkWebDavMode.Address  = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            sinkWebDavMode.Folder   = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            sinkWebDavMode.IsProxy  = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            sinkWebDavMode.IsSsl    = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            sinkWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            sinkWebDavMode.PortNo   = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            sinkWebDavMode.User     = source.SendConfiguration.AddressInfo.WebDavMode.User;

            sinkAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            sinkAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            sinkAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            sinkAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            sinkAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            sinkAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            sinkAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            
            //FAX情報
            v52_r_type.CFaxConfiguration sinkFax = sink.FaxConfiguration;
           
           //NetworkFaxV v52 v79
            sinkFax.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;


           //FAX:共通機能情報

            v52_r_type.CFaxCommonMode sinkFaxCommonMode = sinkFax.FaxCommonMode;
            sinkFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            
            v52_r_type.CCommLine sinkFaxCommLine = sinkFaxCommonMode.CommLine;
            sinkFaxCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            sinkFaxCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
           
            sinkFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            sinkFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            sinkFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            
            v52_r_type.CInOutSide sinkFaxInOutSide = sinkFaxCommonMode.InOutSide;
            sinkFaxInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            sinkFaxInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            
            sinkFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            sinkFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
               
           //FAX:送信情報
            
            v52_r_type.CFaxSendMode sinkFaxSendMode = sinkFax.FaxSendMode;
            sinkFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            sinkFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            sinkFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            sinkFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            sinkFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            
            v52_r_type.CTimer sinkFaxTimer = sinkFaxSendMode.Timer;
            sinkFaxTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            v52_r_type.CTimeAccessValue sinkFaxTimeAccess = sinkFaxTimer.TimeAccessValue;
            sinkFaxTimeAccess.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            sinkFaxTimeAccess.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            
            sinkFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            sinkFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            
           //FAX:i-FAX情報
            
            v52_r_type.CCapability sinkFaxCapability = sinkFax.IfaxMode.Capability;
            // The i-FAX capability block is reached through sinkFax.IfaxMode.Capability, so
            // IfaxMode must already exist on the destination.
            sinkFaxCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            v52_r_type.CResolutionCapability sinkFaxResolutionCapability = sinkFaxCapability.ResolutionCapability;
            // The V79 resolution flags are strings while the V521 ones are booleans, so each one
            // passes through ChengeBoolean.
            sinkFaxResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            sinkFaxResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            sinkFaxResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            sinkFaxResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            sinkFaxResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            
            v52_r_type.CPaperCapability sinkFaxPaperCapability = sinkFaxCapability.PaperCapability;
            sinkFaxPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            sinkFaxPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            sinkFaxPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            
            v52_r_type.CCompression sinkFaxCompression = sinkFaxCapability.Compression;
            sinkFaxCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            sinkFaxCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            sinkFaxCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            sinkFaxCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // 編集フラグ情報変換
            sink.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            
            // Returning dest lets CreateCollection add the result directly, while MoveCollection
            // relies on the in-place changes instead.
            return dest;
        }

        /// <summary>
        /// Maps an empty string to false and passes any other value to Convert.ToBoolean. That call
        /// accepts "True" or "False" in any letter case, gives false for null and throws
        /// FormatException for anything else.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            if (strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);            
        }

        #region Convert
        /// <summary>
        /// アドレス帳情報リストをリフレクションにより変換する
        /// </summary>
        /// <param name="sourceList">アドレス帳情報リスト（変換前）</param>
        /// <returns>アドレス帳情報リスト（変換後）</returns>
        public static v52_types.CAbbrCollection Convert(types.CAbbrCollection sourceList)
        {

            // Unlike CreateCollection, this keeps every entry whatever its send mode, so the
            // result has exactly as many entries as the source.
            v52_types.CAbbrCollection dstList = new v52_types.CAbbrCollection();

            foreach (types.CAbbr source in sourceList)
            {
                dstList.Add(Convert(source));
            }

            return dstList;
        }

        /// <summary>
        /// アドレス帳情報をリフレクションにより変換する
        /// </summary>
        /// <param name="source">アドレス帳情報（変換前）</param>
        /// <returns>変換後のアドレス帳情報</returns>
        public static v52_types.CAbbr Convert(types.CAbbr source)
        {
            v52_types.CAbbr dest = new v52_types.CAbbr();
            // SetDefault(true) runs first so that destination members the reflection copy does not
            // reach keep their defaults.
            dest.SetDefault(true);

            object destAsObj = dest as object;
            // Transfer takes its destination by ref as object, so the entry is passed through an
            // object variable that refers to the same instance. The copy goes from the source's
            // fields to the destination's properties.
            CTransferByReflection.Transfer(source, ref destAsObj, CTransferByReflection.CopyMethod.FieldToProp);
            // The edit flag is set after Transfer so that the value mapped by GetEditFlag replaces
            // anything the reflection copy may have written.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
        #endregion Convert

    }

        #endregion ConvertItem


}
