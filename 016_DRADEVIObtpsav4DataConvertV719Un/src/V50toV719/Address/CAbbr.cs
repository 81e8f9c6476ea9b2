/*
 * Converts V50 address-book entries into V719 ones in three ways. CreateCollection builds a new
 * list and drops entries whose send mode is None or NotRegistered. MoveCollection overwrites, in
 * place, the rows of an existing V719 list that are flagged Appended or Modified, starting at a
 * given index. The Convert overloads transfer every entry by reflection onto a defaulted object,
 * with no filtering. CreateCollection and MoveCollection both write through ConvertItem, which
 * copies field by field, fixes two licence fields and maps the edit flag through
 * CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V50toV719.Common;
using AddressV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address;
using Add_v50_commn = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common;
using AddressV719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using Add_v719_commn = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V50toV719.Address
{
    /// <summary>
    /// Holds only static members, so no state is shared between calls.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// Keeps source order. A null sourceList throws when the loop starts, and an empty one
        /// yields an empty collection.
        /// </summary>
        public static AddressV719.CAbbrCollection CreateCollection(AddressV50.CAbbrCollection sourceList)
        {
            AddressV719.CAbbrCollection ReturnVal = new AddressV719.CAbbrCollection();
            // アドレスの送信機能が切れていたら対象外
            foreach (AddressV50.CAbbr SourceItem in sourceList)
            {
                // Reset to null on every pass so ConvertItem allocates a new V719 entry each time;
                // if it kept the previous item, each call would overwrite and re-add that same
                // object.
                AddressV719.CAbbr v62Item = null;
                if (CAbbr.IsEnableSendMode(SourceItem))
                {
                    ReturnVal.Add(ConvertItem(SourceItem,ref v62Item)); 
                }
            }

            return ReturnVal;
        }


        /// <summary>
        /// V50アドレス帳データをV719アドレス帳データに変換して、V719アドレス帳データに上書きする。
        /// </summary>
        /// <param name="sourceList">V50アドレス帳</param>
        /// <param name="destList">元となるV719アドレス帳</param>
        /// <param name="intStartIndex">上書きする先頭行</param>
        /// <returns>上書きした行数</returns>
        public static int MoveCollection(AddressV50.CAbbrCollection sourceList, ref AddressV719.CAbbrCollection destList, int intStartIndex)
        {
            int[] pointIndex = null;    // 移動先の行の位置
            int pointCnt = 0;           // 格納処理開始位置決定用インデックス
            int copyCount = 0;          // コピーした件数
            // Aliases destList, so rows are changed inside the caller's collection; destList
            // itself is never reassigned even though it is passed by ref.
            AddressV719.CAbbrCollection move_to_list = destList;

            // The start index must be within the list; the last row may also be overwritten.
            if (intStartIndex <= move_to_list.Count - 1)
            {
                // 上書き可能な行を検索
                for (int i = intStartIndex; i <= (move_to_list.Count - 1); ++i)
                {
                    // Only rows marked Appended or Modified may be overwritten. Example: with six
                    // rows, intStartIndex 2 and rows 3 and 5 flagged, pointIndex ends as {3, 5}
                    // and pointCnt as 2.
                    if (move_to_list[i].EditFlag == Add_v719_commn.CEnumDefine.EEditFlag.Appended ||
                        move_to_list[i].EditFlag == Add_v719_commn.CEnumDefine.EEditFlag.Modified)
                    {
                        // The array grows by one slot per match: the old array is held in p, a
                        // larger one is allocated, the earlier indexes are copied across, and then
                        // the new index is stored at pointCnt.
                        int[] p = pointIndex;
                        pointIndex = new int[((pointCnt) + 1)];
                        if (p != null)
                        {
                            Array.Copy(p, pointIndex, Math.Min((pointCnt) + 1, p.Length));
                        }
                        pointIndex[pointCnt] = i;
                        pointCnt += 1;
                    }
                }

                // V50のデータを検索
                if (pointCnt > 0)
                {
                    // sourceからデータを取り出し
                    foreach (AddressV50.CAbbr s in sourceList)
                    {
                        // Only sources whose edit flag is Registered or Appended are considered;
                        // any other source is passed over without using up a row.
                        if ((s.EditFlag == Add_v50_commn.CEnumDefine.EEditFlag.Registered) ||
                            (s.EditFlag == Add_v50_commn.CEnumDefine.EEditFlag.Appended) ||
                            (s.EditFlag == Add_v50_commn.CEnumDefine.EEditFlag.Registered))
                        {
                            // 送信先が有効な場合のみ処理を行う
                            if (IsEnableSendMode(s) && copyCount < pointCnt)
                            {
                                // Each accepted source entry takes the next collected row in
                                // order. Once every collected row is used, remaining sources
                                // are skipped.
                                AddressV719.CAbbr cAbbr = move_to_list[pointIndex[copyCount]];
                                // Because cAbbr is the existing row, ConvertItem overwrites its
                                // fields in place instead of allocating, and the row's edit flag
                                // becomes the source's mapped flag. Example: with three eligible
                                // sources and pointIndex {3, 5}, the first two sources are written
                                // into rows 3 and 5 and the third is skipped.
                                CAbbr.ConvertItem(s, ref cAbbr);

                                ++copyCount;
                            }
                        }
                    }
                }
            }

            // Returns 0 when intStartIndex is past the last row, no row is flagged, or no source
            // qualifies; otherwise the result is at most pointCnt.
            return copyCount;
        }


        /// <summary>
        /// 取り扱わないSendMode時はfalseを返します。
        /// </summary>
        /// <param name="source"></param>
        /// <returns>取り扱う場合はtrue、取り扱わない場合はfalse</returns>
        private static bool IsEnableSendMode(AddressV50.CAbbr source)
        {
            // The send mode is read from the source entry itself. This check is the filter that
            // both CreateCollection and MoveCollection apply.
            Add_v50_commn.CEnumDefine.SendModeType v50SendMode = source.WhatIsMySendMode();

            // 以下のSendModeのデータは保持しない
            switch (v50SendMode)
            {
                // None and NotRegistered are the only modes rejected; every other mode counts as
                // enabled.
                case Add_v50_commn.CEnumDefine.SendModeType.None:
                case Add_v50_commn.CEnumDefine.SendModeType.NotRegistered:
                    return false;
                default:
                    return true;
            }
        }


        /// <summary>
        /// --- 仕様 ---
        /// sourceのデータをdestの各プロパティに格納して、destを返します。
        /// destがnullだったら新規作成して、格納。
        /// destがnullじゃなければ、destに設定されたデータに上書きする。
        /// --- 仕様 ---
        /// </summary>
        public static AddressV719.CAbbr ConvertItem(AddressV50.CAbbr source, ref AddressV719.CAbbr dest)
        {
            // With a null dest, a new entry is created and also handed back through the ref
            // parameter; a non-null dest is overwritten field by field.
            if (dest == null) dest = new AddressV719.CAbbr();
            
            // destにsourceのデータを格納していく
            AddressV719.CAbbr cAbbr = dest;

            cAbbr.AbbrNo = source.AbbrNo;
            cAbbr.Name = source.Name;
            cAbbr.SearchKey = source.SearchKey;
            cAbbr.IsWellUse = source.IsWellUse;
            cAbbr.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is always replaced by a new object. UseReferLicence is fixed to Level
            // and ReferGroupNo to 0, and only ReferPossibleLevel comes from the source;
            // CGroupAbbr.Convert, by contrast, copies all three from its source.
            cAbbr.ReferLicence = new AddressV719.Parameter.CReferLicence();
            cAbbr.ReferLicence.UseReferLicence = "Level";
            cAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            cAbbr.ReferLicence.ReferGroupNo = "0";

            // SendConfiguration and the nested parameter objects below are never allocated here,
            // only read and written through, so dest must already hold them; a missing one throws
            // NullReferenceException.
            AddressV719.Parameter.CSendConfiguration desSendCon = cAbbr.SendConfiguration;
            
            desSendCon.SendGroup = source.SendConfiguration.SendGroup;

            {
                // From the notification settings, only IsNotification, the e-mail ToInfo and the
                // subject and contents numbers are carried over.
                AddressV719.Parameter.CNotificationMode higeMode = desSendCon.NotificationMode;
                higeMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;

                higeMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

                AddressV719.Parameter.CEmailInfo cEmail = desSendCon.EmailInfo;
                cEmail.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                cEmail.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            }

            desSendCon.TargetAddressType = source.SendConfiguration.TargetAddressType;

            {
                // The settings of every destination kind (FTP, SMB, box, fax, IP-address fax,
                // WebDAV and the rest) are copied whatever SendMode holds, not only those of the
                // active mode.
                AddressV719.Parameter.CAddressInfo higeInfo = desSendCon.AddressInfo;

                higeInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

                higeInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

                {
                    // The FTP user, password and other connection values are assigned as they
                    // stand, with no conversion.
                    AddressV719.Parameter.CFtpServerMode cFtpMode = higeInfo.FtpServerMode;
                    cFtpMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                    cFtpMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                    cFtpMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                    cFtpMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                    cFtpMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                    cFtpMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                    cFtpMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                    cFtpMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
                }

                {
                    AddressV719.Parameter.CSmbMode cSmbMode = higeInfo.SmbMode;
                    cSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                    cSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                    cSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                    cSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
                }

                {
                    AddressV719.Parameter.CBoxMode cBox = higeInfo.BoxMode;
                    cBox.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                    cBox.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
                }

                higeInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

                higeInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

                higeInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

                {
                    AddressV719.Parameter.CIPAddressFaxMode cModeIP = higeInfo.IPAddressFaxMode;
                    cModeIP.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                    cModeIP.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
                }

                {
                    AddressV719.Parameter.CWebDavMode cModeWebDav = higeInfo.WebDavMode;
                    cModeWebDav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                    cModeWebDav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                    cModeWebDav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                    cModeWebDav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                    cModeWebDav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                    cModeWebDav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                    cModeWebDav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
                }

                // These AbbrNo and GroupAbbrNo values inside AddressInfo are copied separately
                // from the entry's own AbbrNo set at the top.
                higeInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;

                higeInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

                higeInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                higeInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                higeInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                higeInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

                higeInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            }

            {
                // Fax settings follow the same rule: the V719 objects must already exist, and each
                // value is copied across one to one.
                AddressV719.Parameter.CFaxConfiguration cFax = cAbbr.FaxConfiguration;

                cFax.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

                {
                    AddressV719.Parameter.CFaxCommonMode higeCommon = cFax.FaxCommonMode;
                    higeCommon.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
                    
                    {
                        AddressV719.Parameter.CCommLine cCmmLine = higeCommon.CommLine;
                        cCmmLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                        cCmmLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
                    }

                    higeCommon.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                    higeCommon.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                    higeCommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

                    {
                        AddressV719.Parameter.CInOutSide cIn = higeCommon.InOutSide;
                        cIn.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                        cIn.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
                    }

                    higeCommon.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                    higeCommon.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
                }

                {
                    AddressV719.Parameter.CFaxSendMode cModeFaxSend = cFax.FaxSendMode;
                    cModeFaxSend.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                    cModeFaxSend.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                    cModeFaxSend.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                    cModeFaxSend.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                    cModeFaxSend.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

                    {
                        // The timer's enabled flag, hour and minute are copied separately, with no
                        // range check on hour or minute.
                        AddressV719.Parameter.CTimer cTimer = cModeFaxSend.Timer;
                        cTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

                        {
                            AddressV719.Parameter.CTimeAccessValue cTimeValue = cTimer.TimeAccessValue;
                            cTimeValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                            cTimeValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
                        }
                    }

                    cModeFaxSend.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                    cModeFaxSend.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
                }

                {
                    // Within the Internet fax capability, only the resolution values change type:
                    // they are strings in V50 and go through ChengeBoolean, while the paper-width
                    // and compression values are assigned directly.
                    AddressV719.Parameter.CCapability cCapa = cFax.IfaxMode.Capability;

                    cCapa.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

                    {
                        AddressV719.Parameter.CResolutionCapability cResol = cCapa.ResolutionCapability;
                        cResol.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                        cResol.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                        cResol.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                        cResol.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                        cResol.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
                    }

                    {
                        AddressV719.Parameter.CPaperCapability cPaper = cCapa.PaperCapability;
                        cPaper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                        cPaper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                        cPaper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
                    }

                    {
                        AddressV719.Parameter.CCompression cModeCompress = cCapa.Compression;
                        cModeCompress.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                        cModeCompress.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                        cModeCompress.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                        cModeCompress.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
                    }
                }
            }

            // 編集フラグも格納
            cAbbr.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // destを返す
            return dest;
        }

        /// <summary>
        /// ResolutionCapabilityのString->Boolを変換
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string is treated as false before conversion. Any other text goes to
            // Convert.ToBoolean, which accepts True or False in any letter case, returns false for
            // null and throws FormatException for anything else.
            if(strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }
        /// <summary>
        /// V50CAbbrCollectionをV719CAbbrCollectionヘ変換する
        /// </summary>
        /// <param name="sourceList">V50CAbbrCollection entity</param>
        /// <returns>V719CAbbrCollection entity</returns>
        public static AddressV719.CAbbrCollection Convert(AddressV50.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, no send-mode filter is applied: every source entry produces
            // one V719 entry, in order.
            AddressV719.CAbbrCollection ret = new AddressV719.CAbbrCollection();

            foreach (AddressV50.CAbbr item in sourceList)
            {
                ret.Add(Convert(item));
            }
            return ret;
        }
        /// <summary>
        /// V50CAbbrをV719CAbbrヘ変換する
        /// </summary>
        /// <param name="source">V50CAbbr entity</param>
        /// <returns>V719CAbbr entity</returns>
        public static AddressV719.CAbbr Convert(AddressV50.CAbbr source)
        {
            // Defaults are set first so that any field the reflection transfer does not write
            // keeps its default value.
            AddressV719.CAbbr dest = new AddressV719.CAbbr();
            dest.SetDefault(true);

            // objDest refers to the same object as dest, so whatever Transfer writes through it
            // shows up in dest.
            object objDest = dest;
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToField);
            // Set after the transfer so the mapped flag overrides anything the transfer may have
            // written to EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
