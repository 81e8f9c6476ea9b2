/*
 * Converts simple address book entries from the V345 object model to the V79 model.
 * CreateCollection builds a fresh list and drops entries whose send mode is NotRegistered.
 * MoveCollection writes converted source entries into the existing Appended or Modified items of a
 * destination list, in order, from a start index. Both use ConvertItem, which copies values one by
 * one and creates the target only when none is passed in. The Convert overloads take a separate
 * route: they fill a default-initialised target through reflection-based transfer and apply no
 * send-mode filter.
 */
using V345 = DRADEVIO.bt.psa.v4.DataObjectV345;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;
using System;
using System.Linq;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V345toV79.Address
{
    /// <summary>
    /// デバイス簡易アドレス帳クラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// コレクション情報を変更する
        /// </summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換したリスト</returns>
        public static CAbbrCollection CreateCollection(V345.Device.Address.CAbbrCollection sourceList)
        {
            // Each kept source entry yields one new V79 entry in source order, so the result count
            // equals the number of entries whose send mode is not NotRegistered. A null sourceList
            // throws NullReferenceException at the foreach.
            CAbbrCollection destlist = new CAbbrCollection();
            // V345 -> V79 変換
            foreach (V345.Device.Address.CAbbr source in sourceList)
            {
                // dest is reset to null for every entry so ConvertItem allocates a new object each
                // time instead of overwriting the one built for the previous entry.
                V79.Device.Address.CAbbr dest = null;

                // 変換
                if (IsEnableSendMode(source))
                {
                  // The returned object is added; it is the same new instance that ConvertItem
                  // also writes back into dest.
                  destlist.Add(ConvertItem(source, ref dest));
                }
            }

            return destlist;
        }

        /// <summary>
        /// コレクション情報を変更する（Move同期用）
        /// </summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <param name="destList">変換したリスト</param>
        /// <param name="intStartIndex">コレクションの開始インデックス</param>
        /// <returns>変換したリストの件数</returns>
        public static int MoveCollection(V345.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            // Holds the destList indexes of the editable items in list order; it stays null until
            // the first Appended or Modified item is found.
            int[] intNewItemTable = null;

            // PSA-V45の編集対象アイテムの件数
            int intEditItemCount = 0;
            // 変換したアイテムの件数
            int intDestItemCount = 0;
            int intListCount = destList.Count;
            // The scan runs only when the start index is within the list. A start past the last
            // item, or an empty list, skips the scan and returns 0.
            if (intStartIndex <= (intListCount - 1))
            {
                // Destリストに、編集対象アイテム(Add, Update)のみ保持したインデックステーブルを作成
                for (int intAppendIndex = intStartIndex; intAppendIndex <= (intListCount - 1); intAppendIndex++)
                {
                    // Only Appended and Modified destination items become targets; items with any
                    // other flag are passed over and are never overwritten by this method.
                    switch (destList[intAppendIndex].EditFlag)
                    {
                        case CEnumDefine.EEditFlag.Appended:    // Add
                        case CEnumDefine.EEditFlag.Modified: // Update
                            {
                                // 配列を動的に拡張して追加する
                                int[] tmp = intNewItemTable;
                                // The table grows by exactly one slot per hit: a new array one
                                // element longer is allocated and the old contents are copied in.
                                // Math.Min here always yields tmp.Length, because tmp holds
                                // exactly intEditItemCount entries.
                                intNewItemTable = new int[intEditItemCount + 1];
                                if (tmp != null)
                                {
                                    Array.Copy(tmp, intNewItemTable, Math.Min(intEditItemCount + 1, tmp.Length));
                                }
                                // Example: with five items, intStartIndex 2, and index 2 Appended,
                                // index 3 carrying any other flag and index 4 Modified, the table
                                // ends as [2, 4] and intEditItemCount is 2.
                                intNewItemTable[intEditItemCount] = intAppendIndex;
                                // 件数を更新
                                intEditItemCount = intEditItemCount + 1;
                            }
                            break;
                        default:
                            break;
                    }
                }
                // 編集対象アイテムが存在する場合
                if (intEditItemCount > 0)
                {
                    // 変換元リストの各要素に対し、各編集区分の振り分け
                    foreach (V345.Device.Address.CAbbr sourceItem in sourceList)
                    {
                        // Source entries flagged Registered, Appended or Modified are candidates;
                        // any other flag is skipped and uses up no destination slot.
                        switch (sourceItem.EditFlag)
                        {
                            // None or Add or Update
                            case V345.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case V345.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case V345.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // A candidate is converted only if its send mode is usable and a
                                // target slot remains, so at most intEditItemCount items are
                                // written and surplus source entries are ignored. Continuing the
                                // example: A (Registered), B (NotRegistered send mode), C
                                // (Modified) and D (Appended) write A into index 2 and C into
                                // index 4. D then finds no slot left, and the method returns 2.
                                if (IsEnableSendMode(sourceItem) && intDestItemCount < intEditItemCount)
                                {
                                    // Destの次の編集対象アイテムに対し、変換する
                                    V79.Device.Address.CAbbr destAbbr = destList[intNewItemTable[intDestItemCount]];
                                    CAbbr.ConvertItem(sourceItem, ref destAbbr);

                                    // 次の編集対象アイテムに移動
                                    intDestItemCount++;
                                }
                                break;
                            // Delete or Done
                            default:
                                break;
                        }
                    }
                }
            }

            // The count tells the caller how many of the Appended or Modified slots were filled;
            // slots beyond that count keep their previous contents.
            return intDestItemCount;
        }

        /// <summary>
        /// 送信モードが対応しているか(Address Setting V3)
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <returns>Ture : 対応している False : 不要な値が入っている。</returns>
        static private bool IsEnableSendMode(V345.Device.Address.CAbbr source)
        {
            // Only the NotRegistered send mode is rejected; every other value counts as usable.
            V345.Device.Common.CEnumDefine.SendModeType senddiv = source.WhatIsMySendMode();
            switch (senddiv)
            {
                 case V345.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                    return false;

                default:
                    return true;
            }
        }

        /// <summary>
        /// V3.4.5 から V7.9の変換メソッドです。
        /// </summary>
        /// <param name="source">変換元リスト</param>
        /// <param name="dest">変換したリスト</param>
        /// <returns>変換後のアイテム</returns>
        static public V79.Device.Address.CAbbr ConvertItem(V345.Device.Address.CAbbr source, ref V79.Device.Address.CAbbr dest)
        {
            // A caller-supplied dest is updated in place and keeps any members not assigned below;
            // a null dest gets a fresh object, which is also written back through the ref
            // parameter.
            if (dest == null)
            {
                dest = new V79.Device.Address.CAbbr();
            }

            // 変換
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            //参照許可レベルは、自分自身の設定値を初期値にしておく。
            dest.ReferLicence = new V79.Device.Address.Parameter.CReferLicence();
            // The reference permission is rebuilt on every call. The mode is fixed to "Level" and
            // the group number to "0", and only the permitted level comes from the source, so any
            // earlier ReferLicence on a reused dest is discarded.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";


            // The nested SendConfiguration and FaxConfiguration objects are not created here. They
            // must already exist on dest, and every source sub-object read below must be non-null,
            // or a NullReferenceException is thrown.
            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

             // 通知の設定
             dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            //Eメール宛先
             dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

             //Eメール件名
             dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;

             //Eメール本文
             dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            // 宛先情報の設定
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

            //ファクス仕様取得設定
            dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            //ファクス共通設定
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
            //FAX送信モード設定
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
            //インターネットファクスの機能履歴
            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            //解像度機能履歴
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            //原稿サイズ機能履歴
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            //圧縮機能履歴
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            // 編集フラグの更新
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V345toV79.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// 分岐情報のチェンジブール
        /// </summary>
        /// <param name="strParam">値</param>
        /// <returns>Booleaの構造体</returns>
        static private bool ChengeBoolean(string strParam)
        {
            // An empty string yields false. Any other value goes to Convert.ToBoolean, which
            // accepts "True" or "False" in any letter case, returns false for null, and throws
            // FormatException for other text such as "1".
            if (strParam == "")
            {
                return false;
            }
            else
            {
                return System.Convert.ToBoolean(strParam);
            }
        }

        #region メソッド

        /// <summary>
        /// コレクション情報を変更する
        /// </summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換したリスト</returns>
        public static CAbbrCollection Convert(V345.Device.Address.CAbbrCollection sourceList)
        {
            // 変換結果
            CAbbrCollection destList = new CAbbrCollection();

            // V345 -> V79 変換
            foreach (V345.Device.Address.CAbbr source in sourceList)
            {
                // 変換
                destList.Add(CAbbr.Convert(source));
            }

            // Unlike CreateCollection, this overload keeps every source entry, including
            // NotRegistered ones, so the output count always equals the source count.
            return destList;
        }

        /// <summary>
        /// アイテム情報を変更する
        /// </summary>
        /// <param name="source">変換元アイテム</param>
        /// <returns>変換したアイテム</returns>
        public static V79.Device.Address.CAbbr Convert(V345.Device.Address.CAbbr source)
        {
            // 変換結果
            V79.Device.Address.CAbbr dest = new V79.Device.Address.CAbbr();
            // 初期化する
            dest.SetDefault(true);
            // 変換
            object obj = dest;
            // dest is first reset to defaults and then filled by CTransferByReflection.Transfer
            // with the PropToField method; obj refers to the same instance, and dest is what gets
            // returned.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);
            // EditFlag is assigned after the transfer, so the value mapped by GetEditFlag replaces
            // whatever the transfer wrote there.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V345toV79.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        #endregion
    }
}
