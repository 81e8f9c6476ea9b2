/*
 * Converts version 77 abbreviated-address entries into version 719 entries. CreateCollection
 * builds a new list that holds only entries whose send mode passes IsEnableSendMode, each
 * converted by ConvertItem. ConvertItem copies a fixed set of fields into the existing sub-objects
 * of the target and fixes the access-right settings. MoveCollection instead writes converted
 * source entries into target entries already in a list, choosing those slots by edit flag from a
 * start index onward. The Convert overloads take a different route: they start from a default
 * target, copy fields by reflection and apply no filtering. Every path finishes by mapping the
 * edit flag through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V77toV719.Common;
using KCV = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine;
using KV = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV77;
using DRADEVIO.bt.psa.v4.DataObjectV719;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V77toV719.Address
{
    /// <summary>
    /// All members are static and the class holds no state, so its methods can be called in any
    /// order.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// Abbrリストの作成
        /// </summary>
        /// <param name="sourceList">変更元リスト</param>
        /// <returns>設定コレクション</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection CreateCollection(
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbrCollection sourceList)
        {
            // Entries rejected by IsEnableSendMode are dropped, so the result can be shorter than
            // sourceList, but it keeps the source order.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection list = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr item in sourceList)
            {
                // dest is reset to null on each pass so that ConvertItem allocates a new target.
                // Reusing the previous object would add the same instance repeatedly and overwrite
                // the earlier entries.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest = null;

                if (IsEnableSendMode(item))
                {
                    list.Add(ConvertItem(item, ref dest));
                }
            }

            return list;

        }

        /// <summary>
        /// Abbrリストの移行（V77toV719）
        /// </summary>
        /// <param name="sourceList">変更元リスト</param>
        /// <param name="destList">変更先リスト</param>
        /// <param name="intStartIndex">開始位置</param>
        /// <returns>変更したリスト数</returns>
        public static int MoveCollection(
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbrCollection sourceList,
            ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList,
            int intStartIndex)
        {
            //絶対に.NET1.1では実装してはならない:始めはnullを代入しておく
            int[] array = null;
            // i counts source entries written into slots and is the return value; j counts the
            // slots found and is the used length of array.
            int i = 0;
            int j = 0;

            //変更先からAbbrの候補を探す(FETCH = FEして変更されていない、UPDATE=FEして変更されている、INSERT=FEしていない)
            if (intStartIndex <= destList.Count - 1)
            {
                for (int index = intStartIndex; index <= destList.Count - 1; index++)
                {
                    // Only targets flagged Registered or Appended become slots, and any other flag
                    // is passed over. Example: with five targets, start index 2 and the flags
                    // Registered, Deleted and Appended at indexes 2 to 4, array becomes {2, 4} and
                    // j is 2.
                    switch (destList[index].EditFlag)
                    {
                        case KV.EEditFlag.Registered:
                        case KV.EEditFlag.Appended:
                            // Array.Resize on a null array creates an array of the requested
                            // length. The first match therefore produces a one-element array, and
                            // each later match grows it by one.
                            Array.Resize<int>(ref array, j + 1);
                            array[j] = index;
                            j = j + 1;
                            break;
                    }
                }

                //既存の情報データを見る
                if (j > 0)
                {
                    // Source entries are walked in their own order, and each qualifying entry
                    // takes the next slot. Continuing the example, with three qualifying source
                    // entries the first two fill indexes 2 and 4 and the method returns 2.
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr source in sourceList)
                    {
                        //移行対象はFE,DELの物（存在しないアボートを削除しても処理が成功していると判断できなくて、エラー出力される事を防げないため抑止）
                        switch (source.EditFlag)
                        {
                            // On the source side, Deleted entries are accepted as well as
                            // Registered and Appended ones. On the target side, only Registered
                            // and Appended mark a slot.
                            case KCV.EEditFlag.Registered:
                            case KCV.EEditFlag.Deleted:
                            case KCV.EEditFlag.Appended:
                                //保存対象のみ（DB保存しないとかあるので）
                                if (IsEnableSendMode(source) && i < j)
                                {
                                    // The source entries are placed into the collected slots in
                                    // order. If more source entries qualify than slots were found,
                                    // the entries left over once every slot is used are skipped.
                                    DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr destItem = destList[array[i]];
                                    // destItem is non-null, so ConvertItem fills the existing
                                    // target in place instead of creating one. The list element
                                    // therefore receives the converted values, and any field
                                    // ConvertItem does not set keeps what the target already held.
                                    ConvertItem(source, ref destItem);
                                    i = i + 1;
                                }
                                break;
                        }


                    }
                }
            }

            // The returned count never exceeds j, the number of slots found.
            return i;

        }

        /// <summary>
        /// 転送値のチェック
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr source)
        {
            // The send mode comes from the entry itself through WhatIsMySendMode. Any mode other
            // than None or NotRegistered counts as transferable.
            KCV.SendModeType mode = source.WhatIsMySendMode();
            if (mode == KCV.SendModeType.None || mode == KCV.SendModeType.NotRegistered || mode == KCV.SendModeType.NotRegistered)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// V77->V719
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest)
        {
            // A null dest is replaced by a new target, and because dest is passed by reference the
            // caller's variable then points at it. A non-null dest is updated in place.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();
            }
            // temp refers to the same object as dest, so every assignment below lands on the
            // object that is returned.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr temp = dest as DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr;

            temp.AbbrNo = source.AbbrNo;
            temp.Name = source.Name;
            temp.SearchKey = source.SearchKey;
            temp.IsWellUse = source.IsWellUse;
            temp.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is the only sub-object replaced, so any access-right values already on
            // a reused target are discarded. The use mode is set to "Level", the group number to
            // "0", and only the possible level is taken from the source.
            temp.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CReferLicence();
            temp.ReferLicence.UseReferLicence = "Level";
            temp.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            temp.ReferLicence.ReferGroupNo = "0";    //「0」<=固定

            // From here on, the target's existing sub-objects are filled through local aliases
            // rather than created. dest must therefore already hold SendConfiguration and every
            // nested object read below, and the same chain on source must be non-null for each
            // read.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CSendConfiguration SendConfiguration = temp.SendConfiguration;
            SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CNotificationMode NotificationMode = SendConfiguration.NotificationMode;
            NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CEmailInfo EmailInfo = SendConfiguration.EmailInfo;
            EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CAddressInfo AddressInfo = SendConfiguration.AddressInfo;
            AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFtpServerMode FtpServerMode = AddressInfo.FtpServerMode;
            FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CSmbMode SmbMode = AddressInfo.SmbMode;
            SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CBoxMode BoxMode = AddressInfo.BoxMode;
            BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CIPAddressFaxMode IPAddressFaxMode = AddressInfo.IPAddressFaxMode;
            IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CWebDavMode WebDavMode = AddressInfo.WebDavMode;
            WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;


            // The fax section follows the same rule: FaxConfiguration and its nested objects are
            // used as the target holds them, and only their fields are assigned.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFaxConfiguration FaxConfiguration = temp.FaxConfiguration;

            FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFaxCommonMode FaxCommonMode = FaxConfiguration.FaxCommonMode;
            FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CCommLine CommLine = FaxCommonMode.CommLine;
            CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CInOutSide InOutSide = FaxCommonMode.InOutSide;
            InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFaxSendMode FaxSendMode = FaxConfiguration.FaxSendMode;
            FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;

            FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CTimer Timer = FaxSendMode.Timer;
            Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CTimeAccessValue TimeAccessValue = Timer.TimeAccessValue;
            TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;


            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CCapability Capability = FaxConfiguration.IfaxMode.Capability;
            Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CResolutionCapability ResolutionCapability = Capability.ResolutionCapability;
            // The source holds the resolution capabilities as strings, and ChengeBoolean turns
            // each one into a flag. The other capability groups below are assigned as they are.
            ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CPaperCapability PaperCapability = Capability.PaperCapability;
            PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CCompression Compression = Capability.Compression;
            Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;


            // The edit flag is mapped through CCommon.GetEditFlag instead of being assigned
            // directly, because the source and target use separate enum definitions.
            temp.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// An empty string yields false. Any other value goes through System.Convert.ToBoolean,
        /// which accepts "True" or "False" in any letter case and returns false for null, so an
        /// input such as "1" raises FormatException.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            if (strParam == "")
            {
                return false;
            }

            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// 変更コレクションの作成
        /// </summary>
        /// <param name="sourceList">変更前コレクション</param>
        /// <returns>設定コレクション</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection Convert(
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, no entry is filtered out, so the result has one converted
            // entry per source entry, in the same order.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection list = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr item in sourceList)
            {
                list.Add(Convert(item));
            }

            return list;

        }

        /// <summary>
        /// 変更対象の設定の作成
        /// </summary>
        /// <param name="source">変更元設定</param>
        /// <returns>変更対象の設定の作成</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr source)
        {
            //変更後のアドレス帳の登録
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest;
            dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();
            // SetDefault(true) runs before the reflection copy, so any field the transfer leaves
            // alone keeps its default value.
            dest.SetDefault(true);

            //移行先にリフレクションでコピー（戻り値を返せない場合）
            object obj = dest;
            // The transfer works through obj, but the method returns dest, so only changes made to
            // that same instance reach the caller. The transfer runs before the edit flag
            // assignment, so the mapped flag replaces whatever the transfer wrote there.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.FieldToField);

            //独自項目は個別にコピーを行う
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }
}
