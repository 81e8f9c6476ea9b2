/*
 * Converts V71 abbr entries into V719 ones, either into a new collection or over existing V719
 * entries. CreateCollection and MoveCollection both filter entries through IsEnableSendMode and
 * copy fields with ConvertItem, which fills a passed-in object or creates one. MoveCollection
 * overwrites only destination entries flagged Appended or Modified, in order. Convert instead
 * takes every entry, unfiltered, through a reflection-based transfer on top of default values.
 * Every path ends by mapping the source EditFlag through CCommon.GetEditFlag.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V71toV719.Address
{
    public class CAbbr
    {
        /// <summary>
        /// V7指定順リストからV719Abbrリスト作成
        /// </summary>
        /// <param name="sourceList">V7指定順リスト</param>
        /// <returns>V719Abbrリスト　型はBaseのジェネリック型</returns>
        /// <remarks>
        /// V7.0用として作成
        /// </remarks>
        public static CAbbrCollection CreateCollection(DataObjectV71.Device.Address.CAbbrCollection sourceList)
        {
            // Entries rejected by IsEnableSendMode are dropped, so the result can be shorter than
            // sourceList and its positions need not line up with the source.
            CAbbrCollection destList = new CAbbrCollection();
            foreach (DataObjectV71.Device.Address.CAbbr source in sourceList)
            {
                // dest is reset to null on each pass so that ConvertItem creates a new object for
                // every entry instead of overwriting the previous one.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest = null;
                if (IsEnableSendMode(source))
                    destList.Add(ConvertItem(source, ref dest));    //変換をかけてから追加
            }
            return destList;
        }

        /// <summary>
        /// V7差分リストからV719リストを作成
        /// </summary>
        /// <param name="sourceList">変換元のV7差分リスト</param>
        /// <param name="destList">変換先のV719リスト</param>
        /// <returns>V719リストの変更回数。編集系にカウントしたい</returns>
        /// <remarks>
        /// V7.0用だが、NvisionV2.0側にも使用できるよう作成
        /// </remarks>
        public static int MoveCollection(DataObjectV71.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            // Works in two passes. First it gathers the destination indices at or after
            // intStartIndex whose EditFlag is Appended or Modified; then it writes accepted source
            // entries into those slots in order. Example: destList has 5 entries, intStartIndex is
            // 2, and the flags at 2 to 4 are NoChange, Appended, Modified, which gives targets {3,
            // 4}. Sources A (email, NoChange), B (Smb) and C (Appended) then put A into 3, skip B,
            // put C into 4, and the method returns 2.
            int[] intTargetIndex = null;                    //変換対象のインデックスを保持しておく配列
            int intAddCount = 0;                            //Destリスト増分カウント
            int intChangeCount = 0;
            //intStartIndexに渡される、Destリストの何番目から追加するか、というものから
            //sourceの中に実際に入るものとイントデックスのリストを作る
            //これは、入らない可能性がある列が一枚でもあると新列を作成するインデックスがずれるため
            //EditFlag.NewとEditFlags.Changeの列への

            if (intStartIndex <= destList.Count - 1)
            {
                // Reached only when intStartIndex lies within destList; otherwise the method
                // returns 0 without touching destList.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)       //Index変更の必要ないReplaceItem分は
                {
                    DataObjectV719.Device.Common.CEnumDefine.EEditFlag eEditFlag = destList[i].EditFlag;
                    switch (eEditFlag)
                    {
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                            {
                                // The index array grows by one per match. The old array is copied
                                // into a new one of length intAddCount + 1 and the new index goes
                                // into the last slot, so intTargetIndex stays in ascending
                                // destination order.
                                int[] ints = intTargetIndex;
                                intTargetIndex = new int[intAddCount + 1];
                                if (ints != null)
                                    Array.Copy(ints, intTargetIndex, Math.Min(intAddCount + 1, ints.Length));
                                intTargetIndex[intAddCount] = i;
                                intAddCount++;
                                break;
                            }
                    }
                }
                // With no target slots, no source entry is converted and the return value stays 0.
                if (intAddCount > 0)
                {
                    foreach (DataObjectV71.Device.Address.CAbbr source in sourceList)
                    {
                        // Source entries with any other EditFlag value are skipped and use up no
                        // slot.
                        DataObjectV71.Device.Common.CEnumDefine.EEditFlag eEditFlag = source.EditFlag;
                        switch (eEditFlag)
                        {
                            case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NoChange:
                            case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified:
                                if (IsEnableSendMode(source) && intChangeCount < intAddCount)
                                {
                                    // intChangeCount picks the next target slot. If more source
                                    // entries are accepted than slots were collected, the rest are
                                    // not written.
                                    DataObjectV719.Device.Address.CAbbr destIndex = destList[intTargetIndex[intChangeCount]];
                                    // destIndex is not null, so ConvertItem overwrites the
                                    // existing destination object in place rather than replacing
                                    // the list entry. destList itself is never reassigned, even
                                    // though it is passed by ref.
                                    ConvertItem(source, ref destIndex);                                     //Source内容をソートされた順番でいれこむ
                                    intChangeCount++;
                                }
                                break;
                        }
                    }
                }
            }
            // Returns the number of destination entries overwritten, which can never exceed the
            // number of target slots collected.
            return intChangeCount;
        }

        /// <summary>
        /// Returns false only for the NotRegistered, Smb and WebDav send modes. Every other value
        /// falls through the switch and keeps the initial true.
        /// </summary>
        private static bool IsEnableSendMode(DataObjectV71.Device.Address.CAbbr source)
        {
            bool boolResult = true;
            {
                DataObjectV71.Device.Common.CEnumDefine.SendModeType eSendModeType = source.WhatIsMySendMode();
                switch (eSendModeType)
                {
                    case DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                    case DataObjectV71.Device.Common.CEnumDefine.SendModeType.Smb:
                    case DataObjectV71.Device.Common.CEnumDefine.SendModeType.WebDav:
                        boolResult = false;
                        break;
                }
            }
            return boolResult;
        }

        /// <summary>
        /// Fills dest field by field. A null dest gets a new object; otherwise the given object is
        /// overwritten in place and also returned. It does not create SendConfiguration,
        /// FaxConfiguration or their nested parts, so those must already exist on both source and
        /// dest.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr ConvertItem(DataObjectV71.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest)
        {
            if (dest == null)
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is always replaced with a new object: UseReferLicence is forced to
            // "Level" and ReferGroupNo to "0", and only ReferPossibleLevel comes from the source.
            dest.ReferLicence = new CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";
            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            // The five iFax resolution flags below come from strings and go through ChengeBoolean,
            // so an empty source string becomes false.
            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            //bool⇒stringなので変更
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // EditFlag is set last, after all content has been copied, using the V71-to-V719
            // mapping in CCommon.GetEditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

        /// <summary>
        /// Maps an empty string to false and hands anything else to Convert.ToBoolean. That call
        /// accepts "True" or "False" in any case, with surrounding whitespace, and returns false
        /// for null. Other text, such as "1" or "yes", throws FormatException, which ConvertItem
        /// does not catch.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            if (strParam == "")
                return false;
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// V71AbbrリストからV719Abbrリストの作成
        /// </summary>
        /// <param name="sourceList">V7Abbrリスト　型はBaseのジェネリック型</param>
        /// <returns>V719Abbrリスト　型はBaseのジェネリック型</returns>
        /// <remarks></remarks>
        public static CAbbrCollection Convert(DataObjectV71.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every source entry is converted, including those with
            // NotRegistered, Smb or WebDav send modes, so the result has the same count and order
            // as sourceList.
            CAbbrCollection destList = new CAbbrCollection();
            foreach (DataObjectV71.Device.Address.CAbbr source in sourceList)
                destList.Add(Convert(source));
            return destList;
        }

        /// <summary>
        /// Builds a V719 entry by reflection rather than through the explicit field list in
        /// ConvertItem, so fields are matched by the rules CTransferByReflection applies.
        /// ReferLicence is not forced here as it is in ConvertItem.
        /// </summary>
        public static DataObjectV719.Device.Address.CAbbr Convert(DataObjectV71.Device.Address.CAbbr source)
        {
            DataObjectV719.Device.Address.CAbbr dest = new DataObjectV719.Device.Address.CAbbr();

            //デフォルト値を入れた場合、転記してソースのデータが見つからなかったら、デフォルトのままにする
            dest.SetDefault(true); // AppCompatibleClass内部でデフォルト値を生成して値がなかった場合に自動で入る

            // Transfer takes its destination as ref object, so dest is passed through an
            // object-typed variable; the method returns dest itself.
            object destAsObj = dest;//戻り値を書き込むように、オブジェクトに登録する
            CTransferByReflection.Transfer(source, ref destAsObj, CTransferByReflection.CopyMethod.PropToField);

            //プロパティ参照で値再取得し値を強制的に変更
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            // The returned EditFlag is always the mapped value, whatever Transfer wrote into that
            // member.
            return dest;
        }
    }
}
