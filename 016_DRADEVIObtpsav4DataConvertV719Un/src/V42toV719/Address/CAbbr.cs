/*
 * Converts V42 CAbbr entries into their V719 transfer form, either as a full rebuild or as an
 * in-place refill of an existing transfer list. CreateCollection walks the source in order, keeps
 * only entries whose send mode is not NotRegistered, and converts each into a new V719 object with
 * ConvertItem. MoveCollection instead overwrites existing destination slots flagged Appended or
 * Modified, from a given start index, with qualifying source entries, and it reuses ConvertItem on
 * the existing objects. The Convert overloads skip the send-mode filter and copy members by
 * reflection after SetDefault(true). Every path maps the edit flag through CCommon.GetEditFlag.
 */
using System;
using V42Device = DRADEVIO.bt.psa.v4.DataObjectV42.Device;
using V719Device = DRADEVIO.bt.psa.v4.DataObjectV719.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V42toV719.Address
{
    /// ------------------------------------------------------------------------
    /// <summary>
    /// 『コラボゲート用』短縮機能の転送待ちリストの変換クラスです。
    /// </summary>
    /// <remarks>
    /// 変換日時：12/06/16
    /// </remarks>
    /// ------------------------------------------------------------------------
    public class CAbbr
    {
        #region << Public メソッド >>

        /// --------------------------------------------------------------------
        /// <summary>
        /// クラス全体のコレクションを転送用クラスに変換します。
        /// </summary>
        /// <param name="sourceList">コレクション</param>
        /// <returns>変換したデータを含んだコレクション。</returns>
        /// <remarks>
        /// 変換日時：12/06/16
        /// </remarks>
        /// --------------------------------------------------------------------
        public static V719Device.Address.CAbbrCollection CreateCollection(V42Device.Address.CAbbrCollection sourceList)
        {
            //自身のコレクションを生成
            V719Device.Address.CAbbrCollection destList = new V719Device.Address.CAbbrCollection();

            //元コレクションの全ての要素を、先頭から順に走査
            foreach (V42Device.Address.CAbbr source in sourceList)
            {
                // The ref variable is reset to null for each element, so ConvertItem allocates a
                // new V719 CAbbr every time instead of overwriting the previous one. An entry that
                // fails IsEnableSendMode is dropped, so the result can be shorter than the source
                // and its indexes need not match the source's.
                V719Device.Address.CAbbr destData = null;
                if (IsEnableSendMode(source))
                {
                    //送信対象の場合、変換してコレクションに追加
                    destList.Add(ConvertItem(source, ref destData));
                }
            }

            //自身のコレクションを戻します。
            return destList;
        }

        /// --------------------------------------------------------------------
        /// <summary>
        /// 差分追加処理時に、コレクション全体をまとめて処理します。
        /// </summary>
        /// <param name="sourceList">コレクション</param>
        /// <param name="intStartIndex">転送待ちリストの開始Index</param>
        /// <returns>正常終了の場合、0以外</returns>
        /// <remarks>
        /// </remarks>
        public static int MoveCollection(V42Device.Address.CAbbrCollection sourceList, ref V719Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Refills the transfer list in two passes and returns how many slots were overwritten.
            // The first pass records, in ascending order, the indexes from intStartIndex to the
            // end whose EditFlag is Appended or Modified. The second pass walks sourceList and
            // writes each entry that is flagged Registered or Deleted and has an enabled send mode
            // into the next recorded slot. Example: six entries, start 2, with index 3 holding
            // some other flag and indexes 2, 4 and 5 flagged Appended, Modified and Appended, give
            // slots 2, 4 and 5. The first three qualifying source entries overwrite them, and 3 is
            // returned.
            int[] iSource = null; //ソースがAdd,Updateのインデックス値を保持
            int setCount = 0;       //sourceの格納数
            int useCount = 0;
            // The count is read once before the loop; no element is added to or removed from
            // destList here, so the cached bound stays valid.
            int destListCount = destList.Count;
            // Nothing is refilled unless at least one slot lies at or after intStartIndex; with 5
            // entries and a start of 5, the test 5 < 5 fails and 0 is returned.
            if (intStartIndex < destListCount)
            {
                for (int i = intStartIndex; i <= (destListCount - 1); i++)
                {
                    //Add,UpdateをkeyListに格納する

                    V719Device.Common.CEnumDefine.EEditFlag iDestEditFLag = destList[i].EditFlag;
                    if (iDestEditFLag == V719Device.Common.CEnumDefine.EEditFlag.Appended || iDestEditFLag == V719Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        // Array.Resize on the initially null array creates it with one element,
                        // and each later hit grows it by one, so iSource holds exactly setCount
                        // indexes in ascending order.
                        Array.Resize(ref iSource, setCount+1);
                        iSource[setCount] = i;
                        setCount += 1;
                    }
                }

                // 格納されたindex分処理を行う
                if (setCount > 0)
                {
                    // Source entries are consumed in their own order, whatever the positions of
                    // the slots, so the n-th qualifying entry lands in the n-th recorded slot.
                    foreach (V42Device.Address.CAbbr source in sourceList)
                    {
                        V42Device.Common.CEnumDefine.EEditFlag iEditFlag = source.EditFlag;
                        //Add,Update,Certificateは処理を行わない
                        if ((
                            (iEditFlag == V42Device.Common.CEnumDefine.EEditFlag.Registered)
                            || (iEditFlag == V42Device.Common.CEnumDefine.EEditFlag.Deleted)
                            || (iEditFlag == V42Device.Common.CEnumDefine.EEditFlag.Registered)))
                        {
                            if (IsEnableSendMode(source) && useCount < setCount)
                            {
                                //送信対象の場合、変換してコレクションに追加
                                //リストの差し替え
                                V719Device.Address.CAbbr _data = destList[iSource[useCount]];
                                // Because _data is not null, ConvertItem writes into the object
                                // already in the list rather than allocating. The list itself
                                // keeps the same elements, while that element's contents,
                                // including its EditFlag, are replaced with the source's and its
                                // ReferLicence becomes a new object.
                                ConvertItem(source, ref _data);
                                // useCount is checked against setCount above, so qualifying source
                                // entries beyond the collected slots are skipped.
                                useCount += 1;
                            }
                        }
                    }
                }
            }

            // useCount never exceeds setCount, so the result ranges from 0 to the number of
            // Appended or Modified slots at or after intStartIndex.
            return useCount;
        }
        #endregion

        #region << Public スタティック メソッド >>

        /// --------------------------------------------------------------------
        /// <summary>
        /// 送信モードが転送可能化を判定します。
        /// </summary>
        /// <param name="source">クラスデータ</param>
        /// <returns>true or false</returns>
        /// <remarks>
        /// 変換日時：12/07/27
        /// </remarks>
        /// --------------------------------------------------------------------
        private static bool IsEnableSendMode(V42Device.Address.CAbbr source)
        {
            // Only the NotRegistered send mode excludes an entry; any other value the V42 object
            // reports, including any not named in this switch, counts as sendable.
            V42Device.Common.CEnumDefine.SendModeType modeType = source.WhatIsMySendMode();
            switch (modeType)
            {
                case V42Device.Common.CEnumDefine.SendModeType.NotRegistered:
                    return false;
                default:
                    return true;
            }
        }

        /// --------------------------------------------------------------------
        /// <summary>
        /// インスタンスを指定し、変換処理を行います。
        /// </summary>
        /// <param name="source">変換元クラスデータ</param>
        /// <param name="dest">変換後クラスデータ</param>
        /// <returns>変換後のデータ</returns>
        /// --------------------------------------------------------------------
        public static V719Device.Address.CAbbr ConvertItem(V42Device.Address.CAbbr source, ref V719Device.Address.CAbbr dest)
        {
            // Copies a V42 entry into dest field by field and returns it. A null dest is replaced
            // by a new instance and written back through ref, so the caller's variable and the
            // return value are the same object; a non-null dest is updated in place. Only
            // ReferLicence is allocated here, so the nested SendConfiguration and FaxConfiguration
            // objects on both dest and source must already exist, or the assignments below throw
            // NullReferenceException.
            if (dest == null)
            {
                dest = new V719Device.Address.CAbbr();
            }

            // destData and dest refer to the same object, so every assignment below also updates
            // the caller's instance.
            V719Device.Address.CAbbr destData = dest;

            destData.AbbrNo = source.AbbrNo;                                               //@短縮番号
            destData.Name = source.Name;                                                   //A登録名称
            destData.SearchKey = source.SearchKey;                                         //B登録キー
            destData.IsWellUse = source.IsWellUse;                                         //Cよく使う設定
            destData.EnableCommunicationSetting = source.EnableCommunicationSetting;       //E通信設定の有効化
            // ReferLicence is replaced rather than edited, so any values dest held there are lost.
            // Of its three members, only ReferPossibleLevel comes from the source; UseReferLicence
            // and ReferGroupNo are always set to the fixed strings shown.
            destData.ReferLicence = new V719Device.Address.Parameter.CReferLicence();
            destData.ReferLicence.UseReferLicence = "Level";
            destData.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;              //参照権限運用レベル
            destData.ReferLicence.ReferGroupNo = "0";
            //F送信グループ設定（未実装→送信先区分に変更となったためここで実装となった）
            destData.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            //通知モードの設定
            destData.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destData.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            destData.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destData.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            destData.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            destData.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            destData.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // The FTP, SMB, box, fax, IP fax, WebDAV and S/MIME blocks are copied for every entry
            // whatever its SendMode, and nothing here clears the blocks that SendMode does not
            // use.
            destData.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destData.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destData.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destData.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destData.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destData.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destData.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destData.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            destData.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destData.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destData.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destData.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            destData.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destData.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            destData.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            destData.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            destData.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            destData.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destData.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            destData.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destData.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destData.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destData.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destData.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destData.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destData.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            destData.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;                                   //G短縮
            destData.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;                         //Gグループ短縮

            // 証明書情報
            destData.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destData.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destData.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destData.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            destData.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            destData.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            destData.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            destData.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destData.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            destData.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destData.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destData.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            destData.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destData.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            destData.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            destData.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            destData.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destData.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destData.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destData.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destData.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            destData.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            destData.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destData.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            destData.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destData.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            destData.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            // The V42 resolution flags are strings and the V719 ones are booleans; ChengeBoolean
            // maps each one, so an empty string becomes false.
            destData.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destData.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destData.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destData.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destData.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            destData.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destData.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destData.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            destData.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destData.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destData.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destData.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag is mapped last, through CCommon.GetEditFlag, and overwrites whatever
            // flag dest carried; in MoveCollection this replaces the Appended or Modified flag of
            // the refilled slot.
            destData.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            

            return dest;
        }

        /// --------------------------------------------------------------------
        /// <summary>
        /// boolの変換
        /// </summary>
        /// <param name="strParam">変換元文字列</param>
        /// <returns>true or false</returns>
        /// --------------------------------------------------------------------
        private static Boolean ChengeBoolean(String strParam)
        {
            // An empty string yields false without parsing. Any other value goes to
            // Convert.ToBoolean, which accepts True or False in any letter case with surrounding
            // white space, returns false for null and throws FormatException for anything else,
            // such as 1 or yes.
            if(strParam == "")
            {
                return false;
            }
            else
            {
                return System.Convert.ToBoolean(strParam);
            }
        }

        /// --------------------------------------------------------------------
        /// <summary>
        /// クラス全体のコレクションを転送用クラスに変換します。
        /// </summary>
        /// <param name="sourceList">コレクション</param>
        /// <returns>変換したデータを含んだコレクション。</returns>
        /// <remarks>
        /// 変換日時：12/06/11
        /// </remarks>
        /// --------------------------------------------------------------------
        public static V719Device.Address.CAbbrCollection Convert(V42Device.Address.CAbbrCollection sourceList)
        {
            //自身のコレクションを生成
            V719Device.Address.CAbbrCollection destList = new V719Device.Address.CAbbrCollection();

            //元コレクションの全ての要素を、先頭から順に走査
            foreach (V42Device.Address.CAbbr source in sourceList)
            {
                //自身のコレクションに自身の要素を追加
                destList.Add(Convert(source));
            }
            //自身のコレクションを戻します。
            return destList;
        }
        /// --------------------------------------------------------------------
        /// <summary>
        /// インスタンスを指定して、転送用クラスに変換します。
        /// </summary>
        /// <param name="source">データ</param>
        /// <returns>変換したオブジェックト</returns>
        /// <remarks>
        /// 変換日時：12/06/11
        /// </remarks>
        /// --------------------------------------------------------------------
        public static V719Device.Address.CAbbr Convert(V42Device.Address.CAbbr source)
        {
            // Unlike ConvertItem, this path applies no send-mode filter and copies members by
            // reflection after SetDefault(true), so any member the transfer does not write keeps
            // the value SetDefault gave it.
            V719Device.Address.CAbbr dest = new V719Device.Address.CAbbr();
            // クラスメンバ変数を初期化
            dest.SetDefault(true);
            // The transfer takes its target as ref object, hence the object variable; the method
            // then goes on using dest, not destObject.
            object destObject = dest;
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.PropToField);
            // EditFlag is set after the transfer, so the value mapped by CCommon.GetEditFlag
            // replaces whatever EditFlag held before.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
        #endregion
    }

}
