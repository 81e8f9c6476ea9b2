/*
 * Converts abbreviated address entries from the version 79 data objects into version 322 ones.
 * CreateCollection builds a new list, and MoveCollection writes into reusable slots of an existing
 * list. Both skip entries whose send mode is NotRegistered, and both go through ConvertItem, which
 * copies the send, FAX and I-FAX fields by hand into the destination's sub-objects. Convert is a
 * second path that keeps every entry and copies by reflection onto a defaulted object. Every path
 * ends by mapping the edit flag through Common.CCommon.GetEditFlag.
 */
using System;
using v4D= DRADEVIO.bt.psa.v4.DataObjectV79;
using v3D= DRADEVIO.bt.psa.v4.DataObjectV322;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV322.Address
{
    public class CAbbr
    {
        /// <summary>
        /// Entries are added in source order, and a fresh destination is created for each one; an
        /// empty source gives an empty list, while a null source fails at the foreach.
        /// </summary>
        public static v3D.Device.Address.CAbbrCollection  CreateCollection(v4D.Device.Address.CAbbrCollection sourceList)
        {
            v3D.Device.Address.CAbbrCollection ret = new v3D.Device.Address.CAbbrCollection();
            foreach (v4D.Device.Address.CAbbr source in sourceList)
            {
                //★2016/10/11 Offcie Canon のみ送信モードの変換が異なる Ver4.0で追加 
                if (IsEnableSendMode(source))
                {
                    v3D.Device.Address.CAbbr dest = null;
                    // Starting from null makes ConvertItem allocate a new entry, and because
                    // ConvertItem returns the entry it filled, that entry is added directly.
                    ret.Add(ConvertItem(source, ref dest));
                }
            }

            return ret;
        }
        /// <summary>
        /// Reuses destination slots instead of appending. It first collects, from intStartIndex on,
        /// the indexes of entries flagged Appended or Deleted, then overwrites those slots in order
        /// with converted source entries that are flagged Registered or Modified and have an
        /// enabled send mode, and returns how many it wrote. For example, destination flags
        /// Registered, Appended, Deleted, Registered, Appended with intStartIndex 1 give slots 1, 2
        /// and 4; with five eligible sources only the first three are written and 3 is returned.
        /// intStartIndex must not be negative, since the scan indexes destList from it.
        /// </summary>
        public static int  MoveCollection(v4D.Device.Address.CAbbrCollection sourceList, ref v3D.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            //EditFlagList
            int[] intEditFlagList = null;
            // intEditCount counts the collected slots, and intMoveCount counts the slots written
            // so far; intMoveCount is also the index of the next slot to use and the return value.
            // The index array stays null when nothing qualifies, which is why the move loop is
            // guarded by intEditCount.
            int intEditCount = 0;
            int intMoveCount = 0;

            // Nothing is written and 0 is returned when intStartIndex is past the last index.
            if (intStartIndex <= destList.Count - 1)
            {
                //追加・削除数を確認
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    v3D.Device.Common.CEnumDefine.EEditFlag tmp = destList[i].EditFlag;
                    if (tmp == v3D.Device.Common.CEnumDefine.EEditFlag.Appended ||
                        tmp == v3D.Device.Common.CEnumDefine.EEditFlag.Deleted)
                    {
                        // Array.Resize on a null array creates a new one-element array, so the
                        // first hit needs no separate allocation; each later hit grows the array
                        // by one.
                        Array.Resize(ref intEditFlagList, intEditCount + 1);

                        intEditFlagList[intEditCount] = i;
                        intEditCount += 1;
                    }
                }

                //編集対象があれば
                if (intEditCount > 0)
                {
                    foreach (v4D.Device.Address.CAbbr source in sourceList)
                    {
                        v4D.Device.Common.CEnumDefine.EEditFlag myFlag = source.EditFlag;
                        // Source entries with any other flag are skipped and do not use up a slot.
                        if (myFlag == v4D.Device.Common.CEnumDefine.EEditFlag.Registered ||
                                myFlag == v4D.Device.Common.CEnumDefine.EEditFlag.Modified ||
                                myFlag == v4D.Device.Common.CEnumDefine.EEditFlag.Registered)
                        {
                             //★2016/10/11 Offcie Canon のみ送信モードの変換が異なる Ver4.0で追加 
                            if (IsEnableSendMode(source))
                            {
                                // Once every collected slot is used, the remaining source entries
                                // are not written.
                                if (intMoveCount >= intEditCount) break;
                                // The slot object is taken from the list and changed in place by
                                // ConvertItem, so the list needs no reassignment; the slot's
                                // EditFlag is replaced by the one mapped from the source. The
                                // slots are filled in the order they were collected, so the first
                                // eligible source lands in the lowest editable index.
                                v3D.Device.Address.CAbbr dest = destList[intEditFlagList[intMoveCount]];
                                ConvertItem(source, ref dest);
                                intMoveCount += 1;

                            }
                        }
                    }

                }
            }

            return intMoveCount;
        }

        //★2016/10/11 Offcie Canon のみ送信モードの変換が異なる Ver4.0で追加 
        static bool IsEnableSendMode(v4D.Device.Address.CAbbr source)
        {
            // Only the NotRegistered send mode makes an entry ineligible; any other value reported
            // by WhatIsMySendMode lets it be converted.
            v4D.Device.Common.CEnumDefine.SendModeType newType = source.WhatIsMySendMode();
            if ( (newType == v4D.Device.Common.CEnumDefine.SendModeType.NotRegistered) ||
                          (newType == v4D.Device.Common.CEnumDefine.SendModeType.NotRegistered) ||
                          (newType == v4D.Device.Common.CEnumDefine.SendModeType.NotRegistered))
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Fills dest from source and returns the object that dest refers to afterwards. With a
        /// null dest, a new entry is created and handed back through the ref; with an existing one,
        /// its values are overwritten, which MoveCollection relies on. Only ReferLicence is
        /// replaced with a new object. Every other group is written into a sub-object that dest
        /// already holds, so those sub-objects must be non-null, and so must every source
        /// sub-object read here.
        /// </summary>
        public static  v3D.Device.Address.CAbbr ConvertItem(v4D.Device.Address.CAbbr source, ref v3D.Device.Address.CAbbr dest)
        {
            #region 生成

            if (dest == null)
            {
                dest = new v3D.Device.Address.CAbbr();
            }

            #endregion

            #region 独自変換

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;

            //★2016/10/07 登録確認用のチェックボックス追加（3.2）のため変更
            dest.IsWellUse = source.IsWellUse;

            // 20060704 #5094への修正を合わせこむ
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            #region 参照権限
            // The reference licence is rebuilt rather than copied: the mode is fixed to Level and
            // the group number to 0, and only the possible level comes from the source.
            dest.ReferLicence = new v3D.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";
            #endregion

            #region 送信設定
            #region 基本設定
            // These local aliases point at dest's own sub-objects, so assignments through them
            // change dest directly.
            v3D.Device.Address.Parameter.CSendConfiguration dest_SendConfiguration = dest.SendConfiguration;

            dest_SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            #region 通知設定
            v3D.Device.Address.Parameter.CNotificationMode dest_NotificationMode = dest_SendConfiguration.NotificationMode;

            dest_NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;

            #region Email
            dest_NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            #endregion

            #endregion

            #region Email情報
            v3D.Device.Address.Parameter.CEmailInfo dest_EmailInfo = dest_SendConfiguration.EmailInfo;

            dest_EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            dest_EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            #endregion
            #endregion

            #region 宛先種別
            dest_SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            #endregion

            #region 宛先情報
            v3D.Device.Address.Parameter.CAddressInfo dest_AddressInfo = dest_SendConfiguration.AddressInfo;

            //#5411
            //31の送信モード変換はリビジョンUP前と同じにする
            dest_AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            #region Email情報
            dest_AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            #endregion

            #region FTPサーバ
            v3D.Device.Address.Parameter.CFtpServerMode dest_FtpServerMode = dest_AddressInfo.FtpServerMode;

            dest_FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            dest_FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dest_FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dest_FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dest_FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            dest_FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            dest_FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            dest_FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            #endregion

            #region SMB
            v3D.Device.Address.Parameter.CSmbMode dest_SmbMode = dest_AddressInfo.SmbMode;

            dest_SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            dest_SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            dest_SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            dest_SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            #endregion

            #region BOX
            v3D.Device.Address.Parameter.CBoxMode dest_BoxMode = dest_AddressInfo.BoxMode;
            dest_BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            dest_BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            #endregion

            #region FAX
            dest_AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            #endregion

            #region IFAX
            dest_AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            #endregion

            #region SIP-FAX
            dest_AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            #endregion

            #region IP-FAX
            v3D.Device.Address.Parameter.CIPAddressFaxMode dest_IPAddressFaxMode = dest_AddressInfo.IPAddressFaxMode;

            dest_IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            dest_IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            #endregion

            #region WebDAV
            v3D.Device.Address.Parameter.CWebDavMode dest_WebDavMode = dest_AddressInfo.WebDavMode;

            dest_WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            dest_WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dest_WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dest_WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dest_WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dest_WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dest_WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            #endregion

            #region Office ※VerUp無し
            dest_AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            dest_AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            #endregion

            #region S/MIME
            dest_AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            dest_AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            dest_AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            dest_AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            dest_AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            #endregion
            #endregion
            #endregion

            #region FAX設定
            v3D.Device.Address.Parameter.CFaxConfiguration dest_FaxConfiguration = dest.FaxConfiguration;

            #region ネットワークFAX共通設定情報
            dest_FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            #endregion

            #region ファクスモード
            #region ファクス共通情報
            v3D.Device.Address.Parameter.CFaxCommonMode dest_FaxCommonMode = dest_FaxConfiguration.FaxCommonMode;

            dest_FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            #region 通信方式
            v3D.Device.Address.Parameter.CCommLine dest_CommLine = dest_FaxCommonMode.CommLine;

            dest_CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            dest_CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            // 変換元と変換先で、回線選択の指定できる値が変わった場合の設定
            // ATDOT-9956の対応に伴い、３拠点制対象機以外は拠点間指定無しをNoneに設定する。			
            if (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") ||
                    source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))
            {
                // Line is copied unchanged above; only the separate CommLine value is set to None
                // when the source line is Line3 or Line4, and otherwise it keeps what dest already
                // had. The source Line must be non-null, since Equals is called on it.
                dest_CommLine.CommLine = "None";
            }

            #endregion

            #region その他
            dest_FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            dest_FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            dest_FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            #region 両面FAXオンオフ
            v3D.Device.Address.Parameter.CInOutSide dest_InOutSide = dest_FaxCommonMode.InOutSide;

            dest_InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            dest_InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            #endregion

            dest_FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            dest_FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            #endregion
            #endregion

            #region FAX送信
            v3D.Device.Address.Parameter.CFaxSendMode dest_FaxSendMode = dest_FaxConfiguration.FaxSendMode;

            dest_FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            dest_FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            dest_FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            dest_FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            dest_FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;


            #region タイマー送信
            v3D.Device.Address.Parameter.CTimer dest_Timer = dest_FaxSendMode.Timer;

            dest_Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            #region 時刻設定
            v3D.Device.Address.Parameter.CTimeAccessValue dest_TimeAccessValue = dest_Timer.TimeAccessValue;

            dest_TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            dest_TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            #endregion

            #endregion

            #region ポーリング送信
            dest_FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            dest_FaxSendMode.TxPWD  = source.FaxConfiguration.FaxSendMode.TxPWD;
            #endregion
            #endregion

            #region I-FAXモード
            v3D.Device.Address.Parameter.CCapability dest_Capability = dest_FaxConfiguration.IfaxMode.Capability;

            #region 送信可否
            dest_Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            #endregion

            #region 基本性能
            #region 解像度
            v3D.Device.Address.Parameter.CResolutionCapability dest_ResolutionCapability = dest_Capability.ResolutionCapability;

            // The source holds these resolution flags as strings and the destination as booleans;
            // ChengeBoolean turns each text into a value.
            dest_ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            dest_ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            dest_ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            dest_ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            dest_ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            #endregion

            #region 用紙サイズ
            v3D.Device.Address.Parameter.CPaperCapability dest_PaperCapability = dest_Capability.PaperCapability;

            dest_PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            dest_PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            dest_PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            #endregion

            #region 符号化方式
            v3D.Device.Address.Parameter.CCompression dest_Compression = dest_Capability.Compression;

            dest_Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            dest_Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            dest_Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            dest_Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            #endregion
            #endregion
            #endregion

            #endregion
            #endregion
            #endregion

            #region 制御項目
            // This is set last, so the mapped flag is the one the entry ends with; MoveCollection
            // depends on that when it reuses Appended or Deleted slots.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            #endregion

            return dest;
        }

        /// <summary>
        /// Treats an empty string as false and hands any other text to System.Convert.ToBoolean.
        /// That method accepts True or False in any letter case, with or without surrounding white
        /// space, and returns false for null. It throws FormatException for anything else, for
        /// example "1" or "yes".
        /// </summary>
        private static bool  ChengeBoolean(string strParam)
        {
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
        /// Unlike CreateCollection, this keeps every entry, whatever its send mode, and converts
        /// each one with the reflection-based Convert below.
        /// </summary>
        public static v3D.Device.Address.CAbbrCollection Convert(v4D.Device.Address.CAbbrCollection sourceList)
        {
            v3D.Device.Address.CAbbrCollection ret = new v3D.Device.Address.CAbbrCollection();
            // A null sourceList fails at the foreach; an empty one yields an empty list.
            foreach (v4D.Device.Address.CAbbr source in sourceList)
            {
                ret.Add(Convert(source));
            }

            return ret;
        }
        /// <summary>
        /// Creates a new entry on every call, so no destination state is shared between calls.
        /// </summary>
        public static v3D.Device.Address.CAbbr Convert(v4D.Device.Address.CAbbr source)
        {
            v3D.Device.Address.CAbbr dest = new v3D.Device.Address.CAbbr();

            #region [デフォルトデータ設定]
            // Defaults are applied before the reflection copy, so any value the copy sets
            // overrides the default, and values it does not set keep their defaults.
            dest.SetDefault(true);
            #endregion

            #region 共有
            // Transfer takes its target as ref object, and C# requires a variable of exactly that
            // type, so dest is passed through tmpDest, which refers to the same entry.
            object tmpDest = dest;
            CTransferByReflection.Transfer(source, ref tmpDest, CTransferByReflection.CopyMethod.FieldToProp);
            // This is set after the copy, so the mapped flag replaces any EditFlag value the
            // reflection copy wrote.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            #endregion

            return dest;
        }
    }
}
