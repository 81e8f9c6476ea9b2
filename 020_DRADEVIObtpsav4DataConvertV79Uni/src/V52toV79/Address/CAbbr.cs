/*
 * Turns V52 individual address book entries into V79 ones. CreateCollection builds a fresh list,
 * and MoveCollection writes into chosen slots of an existing list. Both skip entries that
 * IsEnableSendMode rejects, and both fill entries through ConvertItem, which copies the send,
 * address, fax and i-fax settings field by field into nested objects that the destination already
 * holds. The two Convert overloads apply no send mode filter: they start from SetDefault(true) and
 * copy the values by reflection. Every path ends by mapping the edit flag through
 * CCommon.GetEditFlag.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV79;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V52toV79.Common;
using V52 = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address;
using V52CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine;
using V79Abbr = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr;
using Parameter = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V52toV79.Address
{
    /// <summary>
    /// アドレス帳（個別）を変換するクラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// アドレス帳（個別）コレクションを変換して取得する
        /// </summary>
        /// <param name="sourceList">変換するアドレス帳（個別）のコレクション</param>
        /// <returns>変換して作成したアドレス帳（個別）のコレクション</returns>
        public static CAbbrCollection CreateCollection(V52.CAbbrCollection sourceList)
        {
            // An empty source gives an empty collection. A null source throws when foreach
            // enumerates it.
            CAbbrCollection resultList = new CAbbrCollection();

            // マイドライブレスの機器対応対象外の送信機能に設定されているものはコレクションに加えない
            foreach (V52.CAbbr source in sourceList)
            {
                // dest is reset to null on each pass, so ConvertItem allocates a new V79 entry
                // instead of overwriting the previous one.
                V79Abbr dest = null;
                if (IsEnableSendMode(source))
                {
                    // The object that ConvertItem allocates is the one added, so kept entries stay
                    // in source order.
                    resultList.Add(ConvertItem(source, ref dest));
                }
            }

            return resultList;
        }

        /// <summary>
        /// アドレス帳（個別）コレクションを変換し、指定したコレクションに格納する
        /// </summary>
        /// <param name="sourceList">変換するアドレス帳（個別）のコレクション</param>
        /// <param name="destList">[out]変換して作成したアドレス帳（個別）のコレクションを格納するコレクション</param>
        /// <param name="intStartIndex">コレクションの格納を開始していくインデックス</param>
        /// <returns>変換して作成したアドレス帳（個別）の数</returns>
        public static int MoveCollection(V52.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            // aDestIndex gathers, in ascending order, the destination indexes that can receive an
            // entry. intAllocCount is its length, and intMoveCount counts the slots filled so far.
            int[] aDestIndex = null;
            int intAllocCount = 0;
            int intMoveCount = 0;

            // list is the same collection as destList. Slots are overwritten in place, so the
            // caller's collection is never replaced.
            CAbbrCollection list = destList;
            // Slot collection only runs when the start index is at or below the last index.
            if (intStartIndex <= list.Count - 1)
            {
                for (int i = intStartIndex; i <= list.Count - 1; i++)
                {
                    // The V79 edit flag of each existing slot decides whether that slot may
                    // receive a moved entry. Only Registered slots qualify.
                    CEnumDefine.EEditFlag destFlag = list[i].EditFlag;
                    if (destFlag == CEnumDefine.EEditFlag.Registered || destFlag == CEnumDefine.EEditFlag.Registered)
                    {
                        // The index array grows by one on each hit: the old contents are copied
                        // into a new array that is one element longer. For example, with
                        // Registered slots at indexes 2 and 5 the array becomes [2] and then [2,
                        // 5].
                        int[] tmpDestIndex = aDestIndex;
                        aDestIndex = new int[intAllocCount + 1];
                        if (tmpDestIndex != null)
                        {
                            Array.Copy(tmpDestIndex, aDestIndex, Math.Min(intAllocCount + 1, tmpDestIndex.Length));
                        }
                        aDestIndex[intAllocCount] = i;
                        intAllocCount++;
                    }
                }

                // If no Registered slot is found at or after intStartIndex, the source is never
                // read and 0 is returned.
                if (intAllocCount > 0)
                {
                    // マイドライブレスの機器対応対象外の送信機能に設定されているものはコレクションに加えない
                    foreach (V52.CAbbr source in sourceList)
                    {
                        // Only source entries whose V52 edit flag is Registered or Modified are
                        // considered, and they must also pass the send mode check.
                        V52CEnumDefine.EEditFlag sourceFlag = source.EditFlag;
                        if (sourceFlag == V52CEnumDefine.EEditFlag.Registered || sourceFlag == V52CEnumDefine.EEditFlag.Modified ||
                            sourceFlag == V52CEnumDefine.EEditFlag.Registered)
                        {
                            if (IsEnableSendMode(source) && intMoveCount < intAllocCount)
                            {
                                // Each moved entry takes the next free slot in order. If more
                                // source entries qualify than slots were found, the extra entries
                                // are not moved.
                                V79Abbr dest = list[aDestIndex[intMoveCount]];
                                // ConvertItem receives a non-null dest here, so it refills the
                                // existing slot object instead of allocating a new one. Its return
                                // value is not needed.
                                ConvertItem(source, ref dest);
                                intMoveCount++;
                            }
                        }
                    }
                }
            }

            // The result is the number of overwritten slots, at most the number of Registered
            // slots found. For example, with slots at 2 and 5 and three qualifying sources, the
            // first two fill slots 2 and 5, the third is dropped, and 2 is returned.
            return intMoveCount;
        }

        /// <summary>
        /// 使用送信機能がマイドライブレスの送信機能で機器対応対象外になる送信先であるか
        /// </summary>
        /// <param name="source">判定する送熱きの指定データ</param>
        /// <returns>使用送信機能がマイドライブレスで機器対応対象外であればfalse</returns>
        private static bool IsEnableSendMode(V52.CAbbr source)
        {
            // The source entry reports its own send mode. NotRegistered is rejected and every
            // other mode is accepted.
            V52CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();
            if (sendMode == V52CEnumDefine.SendModeType.NotRegistered ||
                sendMode == V52CEnumDefine.SendModeType.NotRegistered ||
                sendMode == V52CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// アドレス帳（個別）を変換する
        /// </summary>
        /// <param name="source">変換するアドレス帳（個別）</param>
        /// <param name="dest">[out]変換して作成したアドレス帳（個別）を格納するオブジェクトの参照</param>
        /// <returns>変換して作成したアドレス帳（個別）</returns>
        public static V79Abbr ConvertItem(V52.CAbbr source, ref V79Abbr dest)
        {
            // A caller can pass an existing object to refill, as MoveCollection does, or null to
            // get a new one. Either way dest ends up referring to the filled object, which is also
            // returned.
            if (dest == null)
            {
                dest = new V79Abbr();
            }

            // Every value below is assigned into dest's existing members. Refilling a slot
            // therefore overwrites all mapped fields and leaves any unmapped member of the slot as
            // it was.
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is always replaced by a new object set to level-based reference. Only
            // the level comes from the source, and the group number is fixed to "0".
            dest.ReferLicence = new Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            // The nested send, address and fax objects are read from dest, never created here.
            // They must already exist on dest, and the matching source objects must be non-null,
            // or a NullReferenceException is thrown partway through with dest half filled.
            Parameter.CSendConfiguration destSend = dest.SendConfiguration;
            destSend.SendGroup = source.SendConfiguration.SendGroup;

            Parameter.CNotificationMode destNotifi = destSend.NotificationMode;
            destNotifi.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destNotifi.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            Parameter.CEmailInfo destEmail = destSend.EmailInfo;
            destEmail.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destEmail.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            destSend.TargetAddressType = source.SendConfiguration.TargetAddressType;

            Parameter.CAddressInfo destAddress = destSend.AddressInfo;
            // The send mode is copied, and then the settings for every destination kind are copied
            // too, not only those for the selected mode.
            destAddress.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            destAddress.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            Parameter.CFtpServerMode destFtpMode = destAddress.FtpServerMode;
            destFtpMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFtpMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFtpMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFtpMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFtpMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFtpMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFtpMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destFtpMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            Parameter.CSmbMode destSmbMode = destAddress.SmbMode;
            destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            Parameter.CBoxMode destboxMode = destAddress.BoxMode;
            destboxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destboxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            destAddress.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            destAddress.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            destAddress.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            Parameter.CIPAddressFaxMode destIPAddressFax = destAddress.IPAddressFaxMode;
            destIPAddressFax.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIPAddressFax.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            Parameter.CWebDavMode destWebDav= destAddress.WebDavMode;
            destWebDav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destWebDav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destWebDav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destWebDav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destWebDav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destWebDav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destWebDav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            destAddress.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            destAddress.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            destAddress.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destAddress.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destAddress.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAddress.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            destAddress.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            Parameter.CFaxConfiguration destFax = dest.FaxConfiguration;
            destFax.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            Parameter.CFaxCommonMode destCommon = destFax.FaxCommonMode;
            destCommon.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            Parameter.CCommLine destLine = destCommon.CommLine;
            destLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            destCommon.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destCommon.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destCommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            Parameter.CInOutSide destSide = destCommon.InOutSide;
            destSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            destCommon.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            destCommon.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            Parameter.CFaxSendMode destSendFax = destFax.FaxSendMode;
            destSendFax.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destSendFax.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destSendFax.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destSendFax.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destSendFax.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            Parameter.CTimer destTimer = destSendFax.Timer;
            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            Parameter.CTimeAccessValue destTime = destTimer.TimeAccessValue;
            destTime.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destTime.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            destSendFax.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destSendFax.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // The i-fax capability block lives under FaxConfiguration on both sides. It is
            // separate from AddressInfo.IfaxMode, which carries only the destination ToInfo.
            Parameter.CCapability destCap = destFax.IfaxMode.Capability;
            destCap.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            Parameter.CResolutionCapability destResol = destCap.ResolutionCapability;
            // The V52 resolution flags are strings and the V79 ones are bools. ChengeBoolean
            // converts each one, so an empty string becomes false.
            destResol.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destResol.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destResol.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destResol.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destResol.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            Parameter.CPaperCapability destPaper = destCap.PaperCapability;
            // The paper width and compression flags are already bools on both sides, so they are
            // copied directly.
            destPaper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destPaper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destPaper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            Parameter.CCompression destCompress = destCap.Compression;
            destCompress.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destCompress.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destCompress.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destCompress.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The V52 and V79 edit flags are different enum types, so the value is translated
            // through CCommon.GetEditFlag instead of being assigned.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// 文字列判定
        /// </summary>
        /// <param name="strParam">文字列(文字列無しの場合はfalseを返す)</param>
        /// <returns>boolean</returns>
        private static Boolean ChengeBoolean(String strParam)
        {
            // Only the exact empty string returns false without parsing. Any other value goes to
            // Convert.ToBoolean, which accepts true or false in any letter case, returns false for
            // null, and throws FormatException for text such as "1".
            if (strParam == "")
            {
                return false;
            }
            else
            {
                return System.Convert.ToBoolean(strParam);
            }
        }

        /// <summary>
        /// ソースをDestに変換
        /// </summary>
        /// <param name="sourceList">ソース</param>
        /// <returns>Dest</returns>
        public static CAbbrCollection Convert(V52.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this converts every source entry in order, with no send
            // mode filter.
            CAbbrCollection destList = new CAbbrCollection();
            foreach (V52.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// ソースをDestに変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static V79Abbr Convert(V52.CAbbr source)
        {
            V79Abbr dest = new V79Abbr();
            // Defaults are set first, so any member the reflection copy does not reach keeps its
            // default value.
            dest.SetDefault(true);
            // Transfer takes the target as a ref object, so dest goes in through an object local.
            // The result is read through dest afterward, which relies on Transfer filling the
            // object it is given rather than swapping in a new one.
            object destOutput = dest;
            CTransferByReflection.Transfer(source, ref destOutput, CTransferByReflection.CopyMethod.PropToField);
            // EditFlag is set after the transfer, so the mapped value replaces whatever the
            // reflection copy left in it.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
