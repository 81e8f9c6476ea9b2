/*
 * Converts V719 abbreviated address entries into V515s entries in three ways. CreateCollection
 * builds a fresh list, keeping only entries whose send mode passes IsEnableSendMode and mapping
 * each through ConvertItem. MoveCollection writes accepted entries into existing destination slots
 * flagged Registered or Deleted, searching from a start index. Convert copies every entry by
 * reflection without filtering. ConvertItem is shared by the first two: it creates the destination
 * when given null and otherwise fills the given object in place, and ChengeBoolean turns its
 * resolution strings into booleans. All three paths map the edit flag through CCommon.GetEditFlag.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV515s.Common;
using DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV515s.Address
{
    public class CAbbr
    {

        /// <summary>
        /// 短縮リストを新規作成します
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換後のリスト</returns>
        public static CAbbrCollection CreateCollection(DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            CAbbrCollection newList = new CAbbrCollection();
            // A null source list throws on enumeration. The result can be shorter than the source,
            // because rejected entries are dropped, while the kept entries stay in source order.
            foreach (DataObjectV719.Device.Address.CAbbr source in sourceList)
            {
                // dest starts as null, so ConvertItem allocates a fresh object for each accepted
                // entry and returns it for adding.
                DataObjectV515s.Device.Address.CAbbr dest = null;
                if (IsEnableSendMode(source))
                {
                    newList.Add(ConvertItem(source, ref dest));
                }
            }
            return newList;
        }

        /// <summary>
        /// 短縮リストを指定した配置で移動作成します
        /// </summary>
        /// <param name="sourceList">変換元(V7)</param>
        /// <param name="destList">変換後(V5)</param>
        /// <param name="intStartIndex">変換後リストの変換開始地点</param>
        /// <returns>変換した数</returns>
        public static int MoveCollection(DataObjectV719.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            // 未設定のインデックスを取得
            int[] intNoDataIndexArray = null;
            // cnt counts the free slots found in the first pass; intCount counts the slots filled
            // in the second pass and is the return value.
            int cnt = 0;
            int intCount = 0;
            // When the start index is past the last slot, nothing is moved and 0 is
            // returned.
            if (intStartIndex >= destList.Count)
            {
                return intCount;
            }
            // First pass: collect the indices, from intStartIndex to the end, of destination slots
            // whose edit flag is Registered or Deleted; only these slots may be overwritten.
            // Example: with five slots, start index 1 and slots 2 and 4 flagged, the array becomes
            // {2, 4} and cnt is 2.
            for (int i = intStartIndex; i < destList.Count; i++)
            {
                DataObjectV515s.Device.Common.CEnumDefine.EEditFlag flg = destList[i].EditFlag;
                if (flg == DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered || flg == DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted)
                {
                    int[] intTmp = intNoDataIndexArray;
                    // The array grows by one element for each hit. Math.Min(cnt + 1,
                    // intTmp.Length) equals the old length cnt, so every earlier index is copied
                    // and the array ends holding exactly cnt indices in ascending order.
                    intNoDataIndexArray = new int[cnt + 1];

                    if (intTmp != null)
                    {
                        Array.Copy(intTmp, intNoDataIndexArray, Math.Min(cnt + 1, intTmp.Length));
                    }

                    intNoDataIndexArray[cnt] = i;
                    cnt++;
                }

            }

            // With no free slot the source list isn't walked and 0 is returned.
            if (cnt > 0)
            {
                foreach (DataObjectV719.Device.Address.CAbbr source in sourceList)
                {
                    DataObjectV719.Device.Common.CEnumDefine.EEditFlag flg = source.EditFlag;
                    // Only sources flagged Appended, Modified or Registered compete for a slot;
                    // any other flag never takes one, even if its send mode is accepted.
                    if (flg == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended ||
                        flg == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified ||
                        flg == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered)
                    {
                        if (IsEnableSendMode(source) && intCount < cnt)
                        {
                            // Each accepted source fills the next free slot in order. Once every
                            // free slot is used, further accepted sources are skipped.
                            DataObjectV515s.Device.Address.CAbbr dest = destList[intNoDataIndexArray[intCount]];
                            // dest is non-null, so ConvertItem overwrites the existing slot object
                            // in place and destList itself is never reassigned. Continuing the
                            // example, if three sources are accepted, the first two fill slots 2
                            // and 4, the third is skipped, and 2 is returned.
                            ConvertItem(source, ref dest);
                            intCount++;
                        }

                    }
                }
            }


            return intCount;
        }

        /// <summary>
        /// ご利用可能のモードであるか
        /// </summary>
        /// <param name="source">判定アドレス帳</param>
        /// <returns>可能であるか</returns>
        private static bool IsEnableSendMode(DataObjectV719.Device.Address.CAbbr source)
        {
            // Entries whose send mode is NotRegistered, SipFax or WebDav are rejected and every
            // other mode is accepted. Both CreateCollection and MoveCollection use this check, so
            // both drop the same entries.
            DataObjectV719.Device.Common.CEnumDefine.SendModeType sendMode = 
                                                            source.WhatIsMySendMode();
            if( sendMode == DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                sendMode == DataObjectV719.Device.Common.CEnumDefine.SendModeType.SipFax ||
                sendMode == DataObjectV719.Device.Common.CEnumDefine.SendModeType.WebDav ||
                sendMode == DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                sendMode == DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered )
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// 新規に変換します
        /// </summary>
        /// <param name="source">変換元 V7</param>
        /// <param name="dest">変換後先 V5</param>
        /// <returns>変換 V5</returns>
        public static DataObjectV515s.Device.Address.CAbbr ConvertItem(DataObjectV719.Device.Address.CAbbr source, ref DataObjectV515s.Device.Address.CAbbr dest)
        {
            // A null dest gets a new object, which is also written back through ref. A non-null
            // dest is filled in place, so the returned object and dest are always the same one.
            if (dest == null)
            {
                dest = new DataObjectV515s.Device.Address.CAbbr();
            }

            DataObjectV515s.Device.Address.CAbbr v5 = dest;

            v5.AbbrNo = source.AbbrNo;
            v5.Name = source.Name;
            v5.SearchKey = source.SearchKey;
            v5.IsWellUse = source.IsWellUse;
            v5.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // The reference licence is rebuilt rather than copied. The use mode is fixed to
            // "Level" and the group number to "0", and only the possible level comes from the
            // source.
            v5.ReferLicence = new CReferLicence();
            v5.ReferLicence.UseReferLicence = "Level";
            v5.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            v5.ReferLicence.ReferGroupNo = "0";

            // The remaining send, fax and capability settings are copied field by field into
            // dest's nested objects, which are written into, not replaced. Those nested objects,
            // like the matching ones on source, must already exist, or the access throws
            // NullReferenceException.
            v5.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            v5.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            v5.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            v5.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            v5.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            v5.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            v5.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            v5.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            v5.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            v5.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            v5.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            v5.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;

            v5.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            v5.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            v5.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            v5.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            v5.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            v5.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            v5.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            v5.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            v5.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            v5.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            v5.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            v5.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            v5.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            v5.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            v5.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            v5.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            v5.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            v5.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            v5.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            v5.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            v5.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            v5.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            v5.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            v5.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            v5.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            v5.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            v5.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            v5.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            v5.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            v5.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            v5.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            v5.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            v5.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            v5.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            v5.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            v5.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            // ECM is forced on when the V.34 modem is on. A source with IsV34ModemOFF false and
            // IsEcmOFF true yields IsEcmOFF false; with the modem off, the copied ECM value is
            // kept. The check must follow both copies above so that it sees the source values.
            if (v5.FaxConfiguration.FaxCommonMode.IsV34ModemOFF == false && v5.FaxConfiguration.FaxCommonMode.IsEcmOFF == true)
            {
                v5.FaxConfiguration.FaxCommonMode.IsEcmOFF = false;

            }


            v5.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            v5.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            v5.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            v5.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            v5.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            v5.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            v5.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            v5.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            v5.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            v5.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            v5.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            v5.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            v5.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            v5.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            
            v5.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            // The V719 resolution flags are strings. ChengeBoolean maps each one, so "True"
            // becomes true and an empty string becomes false.
            v5.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            v5.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            v5.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            v5.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            v5.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            v5.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            v5.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            v5.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            v5.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            v5.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            v5.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            v5.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // Set last so the mapped flag is what the entry carries. In MoveCollection this
            // replaces the Registered or Deleted flag of the reused slot.
            v5.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }


        /// <summary>
        /// 解像度をboolに変換する
        /// </summary>
        /// <param name="strParam">解像度文字列</param>
        /// <returns>解像度filgBool</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // Empty strings count as false before parsing. Any other value goes to
            // Convert.ToBoolean, which accepts "True" or "False" in any letter case, returns false
            // for null, and throws FormatException for other text such as "1".
            if (strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// Object→Objectへの変換を行います。
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns></returns>
        public static CAbbrCollection Convert(DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, no send-mode filter is applied: every source entry yields
            // one destination entry, in source order.
            CAbbrCollection destList = new CAbbrCollection();
            foreach (DataObjectV719.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }
        /// <summary>
        /// Object→Objectへの変換を行います。
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns></returns>
        public static DataObjectV515s.Device.Address.CAbbr Convert(DataObjectV719.Device.Address.CAbbr source)
        {
            // SetDefault runs before the reflection copy, so any property the copy doesn't set
            // keeps its default. EditFlag is assigned after the copy so the mapped flag is the
            // final value.
            DataObjectV515s.Device.Address.CAbbr dest = new DataObjectV515s.Device.Address.CAbbr();
            dest.SetDefault(true);
            // The destination is held in an object-typed local because a ref argument must match
            // the parameter's declared type exactly.
            object dummy = dest;
            CTransferByReflection.Transfer(source, ref dummy, CTransferByReflection.CopyMethod.FieldToProp);
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

    }
}
