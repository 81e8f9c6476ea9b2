/*
 * Converts V74 address-book entries into V719 entries in two styles. CreateCollection and
 * MoveCollection skip entries whose send mode is NotRegistered or Fax, and they copy members one
 * by one through ConvertItem, which rewrites an existing destination object or creates one.
 * MoveCollection reuses destination slots flagged Appended or Deleted instead of adding new
 * entries. The two Convert overloads take every entry, start from SetDefault(true) values and copy
 * members by reflection. Both paths finish by mapping the edit flag through CCommon.GetEditFlag.
 */
using System;
using System.Linq;
using System.Text;

using Source = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CAbbr;
using Dest = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V74toV719.Address
{
    /// <summary>
    /// CAbbrクラスのデータ変換処理を行うクラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 宛先コレクションの生成
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV719.Device.Address.CAbbrCollection CreateCollection(
            DataObjectV74.Device.Address.CAbbrCollection sourceList)
        {
            // A null sourceList throws at the foreach; an empty one yields an empty collection.
            DataObjectV719.Device.Address.CAbbrCollection destList = new DataObjectV719.Device.Address.CAbbrCollection();
            foreach (Source source in sourceList)
            {
                // A null dest makes ConvertItem allocate a fresh entry for each accepted item, so
                // the result holds only new objects in source order; for example three source
                // entries of which one is Fax give a two-item list.
                DataObjectV719.Device.Address.CAbbr dest = null;
                // 送信種別のチェック
                if (IsEnableSendMode(source))
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
        /// 宛先リストの変換を行う
        /// </summary>
        /// <param name="sourceList">変換元データリスト</param>
        /// <param name="destList">変換先データリスト</param>
        /// <param name="intStartIndex">移送フラグの付与されているIndex</param>
        /// <returns>移送件数</returns>
        public static int MoveCollection(
            DataObjectV74.Device.Address.CAbbrCollection sourceList,
            ref DataObjectV719.Device.Address.CAbbrCollection destList,
            int intStartIndex)
        {
            // intArray collects destination indices that may be overwritten and intCountBeforeMove
            // is how many were found; intMoveOrCopyIndex counts how many of them have been filled
            // and becomes the return value.
            int[] intArray = null;
            int intCountBeforeMove = 0;
            int intMoveOrCopyIndex = 0;
            int i;

            // Elements are rewritten through this alias, so the caller sees the changes in the
            // same list object it passed in.
            DataObjectV719.Device.Address.CAbbrCollection refDestList = destList;

            // Runs only when the start index is not past the last element; otherwise nothing
            // changes and 0 is returned. For example, with Count 5 the start index must be 0 to 4.
            if (intStartIndex <= refDestList.Count - 1)
            {
                // 移送対象の検索
                for (i = intStartIndex; i <= refDestList.Count - 1; i++)
                {
                    // Only destination entries flagged Appended or Deleted become reusable slots;
                    // entries with any other flag are left untouched by this method.
                    DataObjectV719.Device.Common.CEnumDefine.EEditFlag
                        flag = refDestList[i].EditFlag;
                    if (flag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended ||
                        flag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted)
                    {
                        // 変更されている・登録されているならば、配列内に保存
                        // 以外なら保存しない
                        // 配列のサイズ変更
                        int[] intBackup = intArray;
                        // The array grows by one cell per hit and the earlier indices are copied
                        // over; Math.Min resolves to the old length, so every earlier index is
                        // kept and the new one lands in the last cell, e.g. after indices 2 and 4,
                        // finding 7 gives [2, 4, 7].
                        intArray = new int[intCountBeforeMove + 1];
                        if (intBackup != null)
                        {
                            Array.Copy(intBackup, intArray,
                                          Math.Min(intCountBeforeMove + 1,
                                                      intBackup.Length));
                        }
                        // あらたなIndex値を設定
                        intArray[intCountBeforeMove] = i;
                        // あらたなIndexを移送前リストに追加
                        intCountBeforeMove++;
                    }
                }

                // With no reusable slot the source list is never scanned and 0 is returned.
                if (intCountBeforeMove > 0)
                {
                    foreach (Source _Abbr in sourceList)
                    {
                        DataObjectV74.Device.Common.CEnumDefine.EEditFlag
                            flag = _Abbr.EditFlag;
                        // 変更されていないものを更新対象とする
                        if (flag == DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered ||
                            flag == DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified ||
                            flag == DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered)
                        {

                            // 送信種別のチェック
                            if (IsEnableSendMode(_Abbr) && intMoveOrCopyIndex < intCountBeforeMove)
                            {
                                // tmpAbbr refers to the element already in the list, so
                                // ConvertItem overwrites that object's members, its EditFlag
                                // included, instead of inserting a new entry.
                                DataObjectV719.Device.Address.CAbbr tmpAbbr = refDestList[intArray[intMoveOrCopyIndex]];
                                // 宛先データを変換
                                CAbbr.ConvertItem(_Abbr, ref tmpAbbr);
                                intMoveOrCopyIndex++;
                            }

                        }
                    }
                }
            }

            // The count is lower than the number of slots when too few eligible source entries
            // exist; unused slots keep their previous contents and their Appended or Deleted
            // flags.
            return intMoveOrCopyIndex;
        }

        /// <summary>
        /// 送信種別のチェックを行う
        /// </summary>
        /// <param name="source">移送元ユーザ情報</param>
        /// <returns>true:可, false:不可</returns>
        private static bool IsEnableSendMode(Source source)
        {
            // The mode is asked of the source entry itself; only NotRegistered and Fax are
            // rejected and every other mode is accepted.
            DataObjectV74.Device.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();
            if (sendMode == DataObjectV74.Device.Common.CEnumDefine.SendModeType.NotRegistered
                || sendMode == DataObjectV74.Device.Common.CEnumDefine.SendModeType.NotRegistered
                || sendMode == DataObjectV74.Device.Common.CEnumDefine.SendModeType.Fax)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// 宛先1件を変換する
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns></returns>
        public static Dest ConvertItem(Source source, ref Dest dest)
        {
            // A null dest is replaced by a new entry, and because it is passed by ref the caller's
            // variable receives that object; a non-null dest is modified in place and returned as
            // the same reference.
            if (dest == null)
            {
                dest = new Dest();
            }
            Dest _Abbr = dest;

            _Abbr.AbbrNo = source.AbbrNo;
            _Abbr.Name = source.Name;
            _Abbr.SearchKey = source.SearchKey;
            _Abbr.IsWellUse = source.IsWellUse;
            _Abbr.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is always replaced by a new object whose UseReferLicence is fixed to
            // "Level" and ReferGroupNo to "0"; only ReferPossibleLevel comes from the source, and
            // whatever the destination held before is discarded.
            _Abbr.ReferLicence = new DataObjectV719.Device.Address.Parameter.CReferLicence();
            _Abbr.ReferLicence.UseReferLicence = "Level";
            _Abbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            _Abbr.ReferLicence.ReferGroupNo = "0";
            // From here on values go into the destination's existing SendConfiguration tree, which
            // is not allocated here, so every nested object on both the source and destination
            // side must be non-null or a NullReferenceException is thrown.
            _Abbr.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            _Abbr.SendConfiguration.NotificationMode.IsNotification =
                source.SendConfiguration.NotificationMode.IsNotification;
            _Abbr.SendConfiguration.NotificationMode.EmailMode.ToInfo =
                source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            _Abbr.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            _Abbr.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            _Abbr.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            _Abbr.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            _Abbr.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            _Abbr.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            _Abbr.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            _Abbr.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            _Abbr.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            _Abbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            _Abbr.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            _Abbr.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            _Abbr.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            _Abbr.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            _Abbr.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            _Abbr.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            _Abbr.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            _Abbr.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            _Abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            _Abbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            _Abbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            _Abbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            _Abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            _Abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            _Abbr.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            _Abbr.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            _Abbr.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            _Abbr.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            _Abbr.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            _Abbr.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            _Abbr.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            _Abbr.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            _Abbr.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            _Abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            _Abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            _Abbr.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            _Abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            _Abbr.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // Fax settings are copied the same way into the existing FaxConfiguration tree, field
            // by field with no conversion except the resolution flags below.
            _Abbr.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            _Abbr.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            _Abbr.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            _Abbr.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            _Abbr.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            _Abbr.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            _Abbr.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            _Abbr.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            _Abbr.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            _Abbr.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            _Abbr.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            _Abbr.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            _Abbr.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            _Abbr.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            _Abbr.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            _Abbr.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            _Abbr.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            _Abbr.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            _Abbr.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            _Abbr.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            _Abbr.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            _Abbr.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            // The source resolution flags are strings; ChengeBoolean turns each into a bool, with
            // an empty string becoming false.
            _Abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 =
                DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V74toV719.Address.CAbbr.ChengeBoolean(
                                source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            _Abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 =
                DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V74toV719.Address.CAbbr.ChengeBoolean(
                                source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            _Abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 =
                DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V74toV719.Address.CAbbr.ChengeBoolean(
                                source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            _Abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 =
                DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V74toV719.Address.CAbbr.ChengeBoolean(
                                source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            _Abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 =
                DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V74toV719.Address.CAbbr.ChengeBoolean(
                                source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            _Abbr.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            _Abbr.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            _Abbr.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            _Abbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            _Abbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            _Abbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            _Abbr.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag is written last, so a slot reused by MoveCollection ends up with the
            // mapped source flag in place of its Appended or Deleted flag.
            _Abbr.EditFlag =
                DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V74toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// An empty string gives false; any other text goes to Convert.ToBoolean, which accepts
        /// True or False in any letter case, returns false for null and throws FormatException for
        /// other text such as "1".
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
        /// 宛先コレクションの変換を行う
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換先</returns>
        public static DataObjectV719.Device.Address.CAbbrCollection Convert(
            DataObjectV74.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV719.Device.Address.CAbbrCollection destList = new DataObjectV719.Device.Address.CAbbrCollection();
            // Unlike CreateCollection, no send-mode filter is applied, so Fax and NotRegistered
            // entries are converted too and the result has exactly one item per source item.
            foreach (Source _Abbr in sourceList)
            {
                destList.Add(CAbbr.Convert(_Abbr));
            }

            return destList;
        }

        /// <summary>
        /// 宛先1件の変換を行う
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換先</returns>
        public static DataObjectV719.Device.Address.CAbbr Convert(DataObjectV74.Device.Address.CAbbr source)
        {
            DataObjectV719.Device.Address.CAbbr dest = new DataObjectV719.Device.Address.CAbbr();
            // Defaults are applied before the reflection copy, so members the copy does not cover
            // keep their default values.
            dest.SetDefault(true);

            // リフレクションによるメンバのコピー（互換性あり）
            object objDest = dest;
            // Transfer receives the destination as an object reference and copies source
            // properties into destination fields per PropToField; the method goes on to use and
            // return dest, not objDest.
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToField);

            // EditFlag is set after the copy, so the mapped flag wins over any value the copy
            // wrote.
            dest.EditFlag =
                DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V74toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
