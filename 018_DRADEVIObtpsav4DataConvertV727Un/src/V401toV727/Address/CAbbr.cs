/*
 * Converts V401 address book entries (CAbbr) into V727 ones. CreateCollection builds a new list,
 * skipping entries that IsEnableSendMode rejects, and converts each through ConvertItem.
 * MoveCollection instead overwrites selected slots of an existing V727 list in place, also through
 * ConvertItem. ConvertItem copies field by field into nested objects the destination already holds
 * and maps the edit flag through CCommon. The Convert overloads take another path, with no
 * send-mode filtering: defaults first, then a reflection-based transfer, then the edit flag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V401toV727.Common;


namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V401toV727.Address
{
    /// <summary>
    /// V4A(V401)→V4B(V727)変換クラス(CAbbr)
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// V4AlphaのCAbbrCollectionからCAbbrCollectionを生成する
        /// </summary>
        /// <param name="_oSourceList">V4AlphaのCAbbrCollection</param>
        /// <returns>CAbbrCollection</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbrCollection CreateCollection(DataObjectV401.Device.Address.CAbbrCollection _oSourceList)
        {
            // 返却用インスタンス生成
            CAbbrCollection _oDestCollection = new CAbbrCollection();
            // Kept entries stay in source order; for example, three source entries, one of them
            // with send mode NotRegistered, yield a list of two.
            foreach (DataObjectV401.Device.Address.CAbbr _oSource in _oSourceList)
            {
                // Resetting to null on every iteration makes ConvertItem allocate a new entry per
                // source item instead of writing over the previous one.
                DataObjectV727.Device.Address.CAbbr _oDest = null;
                // 送信モードが「Emailグループ」「Faxグループ」の場合は変換しない
                if (IsEnableSendMode(_oSource))
                {
                    _oDestCollection.Add(ConvertItem(_oSource, ref _oDest));
                }
            }
            return _oDestCollection;
        }

        /// <summary>
        /// コレクションの変換(追加・更新対象項目のみを対象) ※適用区間あり
        /// </summary>
        /// <param name="_oSourceList">V4A(連携先)</param>
        /// <param name="_oDestList">V5(まるっと連携元)</param>
        /// <param name="intStartIndex">適用開始位置</param>
        /// <returns>適用区間変換数</returns>
        public static int MoveCollection(DataObjectV401.Device.Address.CAbbrCollection _oSourceList, ref CAbbrCollection _oDestList, int intStartIndex)
        {
            // intTargetIndex starts null and grows by one slot per match, and intMoveCount doubles
            // as the next position to read from it when writing.
            int[] intTargetIndex = null; // 対象項目のインデックス
            int intTargetCount = 0;      // 対象項目数
            int intMoveCount = 0;        // 適用項目数

            // 適用開始位置(intStartIndex)以降に変更されたインデックスを取得する
            CAbbrCollection _oDestList_Rev = _oDestList;
            // Returns 0 when the start index is past the last slot. With 5 slots and a start
            // of 4, the single remaining slot is still checked.
            if (intStartIndex > _oDestList.Count - 1)
            {
                return intMoveCount;
            }

            // Collects, in ascending order, the indices from intStartIndex onward whose edit flag
            // is Deleted or Registered; only these slots can be overwritten. Array.Resize on the
            // null array creates it with one element and afterwards grows it by one per hit.
            for (int i = intStartIndex; i <= _oDestList.Count - 1; i++)
            {
                switch (_oDestList_Rev[i].EditFlag)
                {                              //取得「V5(正)」、削除「V5(正)」
                    case DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    case DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Registered:
                        Array.Resize(ref intTargetIndex, intTargetCount + 1); //項目数分格納できるように要素数を広げる
                        intTargetIndex[intTargetCount] = i;
                        intTargetCount++;
                        break;
                    default:
                        break;
                }
            }

            //取得対象・削除対象がなければ何もしない
            if (intTargetCount <= 0)
            {
                // Reached when no slot from intStartIndex onward is flagged Deleted or Registered;
                // the destination list is left untouched and 0 is returned.
                return intMoveCount;
            }

            //ループ回数は最も少ない回数にする
            int LoopCount = Math.Min(_oSourceList.Count, intTargetCount);

            //先頭から有効な項目を更新 項目数分ループさせる
            foreach (DataObjectV401.Device.Address.CAbbr _oSource in _oSourceList)
            {
                // The loop stops after min(source count, target count) writes, which keeps
                // intTargetIndex from being read past its end. Example: targets at 1, 3 and 4 and
                // four source entries give LoopCount 3. Ineligible source entries still count
                // toward the source count, so fewer writes than LoopCount can happen, and the
                // return value then reports only the real writes.
                if (intMoveCount >= LoopCount)
                {
                    break;
                }

                // Only entries flagged Registered or Appended that pass the send-mode check take a
                // slot; the rest are skipped without advancing intMoveCount. With sources
                // Appended, Registered (send mode NotRegistered), Appended, Registered, source 0
                // goes to slot 1, source 2 to slot 3 and source 3 to slot 4, and 3 is returned.
                switch (_oSource.EditFlag)
                {
                    case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered:
                    case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended:
                        //送信モードが「Emailグループ」「Faxグループ」の場合は変換しない
                        if (IsEnableSendMode(_oSource))
                        {
                            // When the slot holds an entry, ConvertItem fills that object in
                            // place, so the list is updated without replacing its items.
                            // _oDestList_Rev and the ref parameter refer to the same collection
                            // throughout.
                            DataObjectV727.Device.Address.CAbbr _oDestList_Rev_i = _oDestList_Rev[intTargetIndex[intMoveCount]];
                            ConvertItem(_oSource, ref _oDestList_Rev_i);
                            intMoveCount++;
                        }
                        break;
                    default:
                        break;
                }
            }

            return intMoveCount;
        }

        /// <summary>
        /// 送信モードを調べる関数
        /// </summary>
        /// <param name="_oSource">V4Alpha</param>
        /// <returns>True:許可 False:不可</returns>
        static private bool IsEnableSendMode(DataObjectV401.Device.Address.CAbbr _oSource)
        {
            // Returns false only when the source reports send mode NotRegistered and accepts every
            // other mode; CreateCollection and MoveCollection both rely on this as their only
            // send-mode filter.
            DataObjectV401.Device.Common.CEnumDefine.SendModeType sendMode = _oSource.WhatIsMySendMode();
            if (   sendMode == DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered    
                || sendMode == DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered  
                || sendMode == DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered )  
                return false;
            return true;
        }

        /// <summary>
        /// V4AlphaのCAbbrからCAbbrに変換する
        /// </summary>
        /// <param name="_oSource">V4AlphaのCAbbr</param>
        /// <param name="_oDest">V5のCAbbr</param>
        /// <returns>V5のCAbbr</returns>
        public static DataObjectV727.Device.Address.CAbbr ConvertItem(DataObjectV401.Device.Address.CAbbr _oSource, ref DataObjectV727.Device.Address.CAbbr _oDest)
        {
            // A null destination gets a fresh object. A non-null one is filled in place and is
            // also the returned object, which is what lets MoveCollection update list entries.
            if (_oDest == null)
            {
                _oDest = new DataObjectV727.Device.Address.CAbbr();
            }

            // Identity and display fields are copied straight across, so a null in the source
            // stays null here.
            _oDest.AbbrNo = _oSource.AbbrNo;
            _oDest.Name = _oSource.Name;
            _oDest.SearchKey = _oSource.SearchKey;
            _oDest.IsWellUse = _oSource.IsWellUse;
            _oDest.EnableCommunicationSetting = _oSource.EnableCommunicationSetting;

            // マスタDataには設定値なし(固定)
            _oDest.ReferLicence = new DataObjectV727.Device.Address.Parameter.CReferLicence();
            // The object was just replaced rather than filled: UseReferLicence is always "Level"
            // and ReferGroupNo always "0", whatever the source holds, and only the permitted level
            // comes from the source.
            _oDest.ReferLicence.UseReferLicence = "Level";
            _oDest.ReferLicence.ReferPossibleLevel = _oSource.ReferLicence.ReferPossibleLevel;
            _oDest.ReferLicence.ReferGroupNo = "0";

            //送信設定
            DataObjectV727.Device.Address.Parameter.CSendConfiguration _SendConfiguration =
                 _oDest.SendConfiguration;
            // From here on, the destination's nested objects (send configuration, notification,
            // address info, fax configuration and their children) are used as they already exist,
            // and only their fields are written. The destination must already hold every one of
            // them, or a NullReferenceException is thrown. The same holds for each nested object
            // read from the source.
            _SendConfiguration.SendGroup = _oSource.SendConfiguration.SendGroup;                //送信グループ設定
            
            //通知先メール設定
            DataObjectV727.Device.Address.Parameter.CNotificationMode _NotificationMode =
                _SendConfiguration.NotificationMode;
            _NotificationMode.IsNotification = _oSource.SendConfiguration.NotificationMode.IsNotification;
            _NotificationMode.EmailMode.ToInfo = _oSource.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            //メール設定
            DataObjectV727.Device.Address.Parameter.CEmailInfo _EmailInfo =
                _SendConfiguration.EmailInfo;
            _EmailInfo.SubjectNo = _oSource.SendConfiguration.EmailInfo.SubjectNo;
            _EmailInfo.ContentsNo = _oSource.SendConfiguration.EmailInfo.ContentsNo;

            //送信先の詳細設定
            _SendConfiguration.TargetAddressType = _oSource.SendConfiguration.TargetAddressType;

            //送信先情報
            DataObjectV727.Device.Address.Parameter.CAddressInfo _AddressInfo =
                _SendConfiguration.AddressInfo;
            _AddressInfo.SendMode = _oSource.SendConfiguration.AddressInfo.SendMode;
            _AddressInfo.EmailMode.ToInfo = _oSource.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            //FTP情報
            DataObjectV727.Device.Address.Parameter.CFtpServerMode _FtpServerMode =
                _AddressInfo.FtpServerMode;
            _FtpServerMode.User = _oSource.SendConfiguration.AddressInfo.FtpServerMode.User;
            // FTP, SMB and WebDAV credentials below are copied exactly as the source stores them,
            // without any transformation.
            _FtpServerMode.Password = _oSource.SendConfiguration.AddressInfo.FtpServerMode.Password;
            _FtpServerMode.Folder = _oSource.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            _FtpServerMode.Address = _oSource.SendConfiguration.AddressInfo.FtpServerMode.Address;
            _FtpServerMode.PortNo = _oSource.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            _FtpServerMode.IsProxy = _oSource.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            _FtpServerMode.IsAnonymous = _oSource.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            _FtpServerMode.IsPassive = _oSource.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            //フォルダー情報
            DataObjectV727.Device.Address.Parameter.CSmbMode _SmbMode =
                _AddressInfo.SmbMode;
            _SmbMode.Host = _oSource.SendConfiguration.AddressInfo.SmbMode.Host;
            _SmbMode.User = _oSource.SendConfiguration.AddressInfo.SmbMode.User;
            _SmbMode.Password = _oSource.SendConfiguration.AddressInfo.SmbMode.Password;
            _SmbMode.Folder = _oSource.SendConfiguration.AddressInfo.SmbMode.Folder;

            //ボックス情報
            DataObjectV727.Device.Address.Parameter.CBoxMode _BoxMode =
                _AddressInfo.BoxMode;
            _BoxMode.Name = _oSource.SendConfiguration.AddressInfo.BoxMode.Name;
            _BoxMode.BoxID = _oSource.SendConfiguration.AddressInfo.BoxMode.BoxID;

            //FaxMode
            _AddressInfo.FaxMode.PhoneNumber = _oSource.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            //IfaxMode
            _AddressInfo.IfaxMode.ToInfo = _oSource.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            //SipFaxMode
            _AddressInfo.SipFaxMode.PhoneNumber = _oSource.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            //IPアドレスFax情報
            DataObjectV727.Device.Address.Parameter.CIPAddressFaxMode _IPAddressFaxMode =
                _AddressInfo.IPAddressFaxMode;
            _IPAddressFaxMode.Host      = _oSource.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            _IPAddressFaxMode.PortNo    = _oSource.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            //SMTPMode
            //　→セットしない
            //アドレス帳
            _AddressInfo.AbbrNo = _oSource.SendConfiguration.AddressInfo.AbbrNo;
            //GroupAddress
            _AddressInfo.GroupAbbrNo = _oSource.SendConfiguration.AddressInfo.GroupAbbrNo;

            //WebDAV情報
            DataObjectV727.Device.Address.Parameter.CWebDavMode _WebDavMode =
                _AddressInfo.WebDavMode;
            _WebDavMode.Address = _oSource.SendConfiguration.AddressInfo.WebDavMode.Address;
            _WebDavMode.Folder = _oSource.SendConfiguration.AddressInfo.WebDavMode.Folder;
            _WebDavMode.IsProxy = _oSource.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            _WebDavMode.IsSsl = _oSource.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            _WebDavMode.Password = _oSource.SendConfiguration.AddressInfo.WebDavMode.Password;
            _WebDavMode.PortNo = _oSource.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            _WebDavMode.User = _oSource.SendConfiguration.AddressInfo.WebDavMode.User;

            //S/MIME情報
            _AddressInfo.SmimeSetting.AddressNo = _oSource.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            _AddressInfo.SmimeSetting.AddressType = _oSource.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            _AddressInfo.SmimeSetting.CertSize = _oSource.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            _AddressInfo.SmimeSetting.CertData = _oSource.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            //S/MIME情報
            _AddressInfo.SmimeData = _oSource.SendConfiguration.AddressInfo.SmimeData;

            //Fax設定
            DataObjectV727.Device.Address.Parameter.CFaxConfiguration _FaxConfiguration =
                _oDest.FaxConfiguration;

            //NetworkFax
            _FaxConfiguration.NetworkFaxMode.Model = _oSource.FaxConfiguration.NetworkFaxMode.Model;

            //Fax共通
            DataObjectV727.Device.Address.Parameter.CFaxCommonMode _FaxCommonMode =
                 _FaxConfiguration.FaxCommonMode;
            _FaxCommonMode.FaxCapability = _oSource.FaxConfiguration.FaxCommonMode.FaxCapability;

            //利用回線       
            DataObjectV727.Device.Address.Parameter.CCommLine _CommLine =
                _FaxCommonMode.CommLine;
            _CommLine.IsAutoInfo = _oSource.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            _CommLine.Line = _oSource.FaxConfiguration.FaxCommonMode.CommLine.Line;

            _FaxCommonMode.IsOverseas = _oSource.FaxConfiguration.FaxCommonMode.IsOverseas;
            _FaxCommonMode.IsEcmOFF = _oSource.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            _FaxCommonMode.IsV34ModemOFF = _oSource.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            //原稿長計算モード       
            DataObjectV727.Device.Address.Parameter.CInOutSide _InOutSide =
                _FaxCommonMode.InOutSide;
            _InOutSide.Enable = _oSource.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            _InOutSide.Side = _oSource.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            _FaxCommonMode.NumberOfOriginal = _oSource.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            _FaxCommonMode.IsCheck = _oSource.FaxConfiguration.FaxCommonMode.IsCheck;

            //通信指示
            DataObjectV727.Device.Address.Parameter.CFaxSendMode _FaxSendMode =
                _FaxConfiguration.FaxSendMode;
            _FaxSendMode.IsQuickSend = _oSource.FaxConfiguration.FaxSendMode.IsQuickSend;
            _FaxSendMode.IsPasswordSend = _oSource.FaxConfiguration.FaxSendMode.IsPasswordSend;
            _FaxSendMode.IsPollingSend = _oSource.FaxConfiguration.FaxSendMode.IsPollingSend;
            _FaxSendMode.IsFCode = _oSource.FaxConfiguration.FaxSendMode.IsFCode;
            _FaxSendMode.IdSend = _oSource.FaxConfiguration.FaxSendMode.IdSend;

            //指示時刻（あらかじめダイヤル指定）     
            DataObjectV727.Device.Address.Parameter.CTimer _Timer =
                _FaxSendMode.Timer;
            _Timer.IsEnable = _oSource.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            DataObjectV727.Device.Address.Parameter.CTimeAccessValue _TimeAccessValue =
                _Timer.TimeAccessValue;
            _TimeAccessValue.Hour = _oSource.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            _TimeAccessValue.Minute = _oSource.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            _FaxSendMode.TxSUB = _oSource.FaxConfiguration.FaxSendMode.TxSUB;
            _FaxSendMode.TxPWD = _oSource.FaxConfiguration.FaxSendMode.TxPWD;

            //Ifaxモード
            DataObjectV727.Device.Address.Parameter.CCapability _Capability =
                _FaxConfiguration.IfaxMode.Capability;
            // Only Capability and its children are written within IfaxMode; nothing else under it
            // is assigned.
            _Capability.IfaxCapability = _oSource.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            //解像度情報
            DataObjectV727.Device.Address.Parameter.CResolutionCapability _ResolutionCapability =
                _Capability.ResolutionCapability;
            // The V401 resolution flags are strings while the V727 ones are booleans, so each goes
            // through ChengeBoolean, where an empty string becomes false.
            _ResolutionCapability.IsResol200_100 = ChengeBoolean(_oSource.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            _ResolutionCapability.IsResol200_200 = ChengeBoolean(_oSource.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            _ResolutionCapability.IsResol300_300 = ChengeBoolean(_oSource.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            _ResolutionCapability.IsResol400_400 = ChengeBoolean(_oSource.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            _ResolutionCapability.IsResol600_600 = ChengeBoolean(_oSource.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            //紙情報
            DataObjectV727.Device.Address.Parameter.CPaperCapability _PaperCapability =
                _Capability.PaperCapability;
            _PaperCapability.IsFaxOriginalWidth1 = _oSource.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            _PaperCapability.IsFaxOriginalWidth2 = _oSource.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            _PaperCapability.IsFaxOriginalWidth3 = _oSource.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            //圧縮情報
            DataObjectV727.Device.Address.Parameter.CCompression _Compression =
                _Capability.Compression;
            _Compression.IsMh = _oSource.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            _Compression.IsMr = _oSource.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            _Compression.IsMmr = _oSource.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            _Compression.IsJbig = _oSource.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            //編集フラグ
            _oDest.EditFlag = CCommon.GetEditFlag(_oSource.EditFlag);

            // This is the same object _oDest now refers to, so callers may use either the return
            // value or the ref argument.
            return _oDest;
        }


        /// <summary>
        /// stringをbooleanに変換する
        /// </summary>
        /// <param name="strParam">変換元(string)</param>
        /// <returns>False:""のとき </returns>
        private static bool ChengeBoolean(string strParam)
        {
            // ""はfalseにする
            if (strParam ==  "" )
            {
                return false;
            }
            // Convert.ToBoolean accepts "True" or "False" in any letter case, returns false for
            // null, and throws FormatException for other text such as "1" or "yes".
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// V4AlphaのCAbbrCollectionからCAbbrCollectionに変換する
        /// </summary>
        /// <param name="_oSourceList">V4AlphaのCAbbrCollection</param>
        /// <returns>V5のCAbbrCollection</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbrCollection Convert(DataObjectV401.Device.Address.CAbbrCollection _oSourceList)
        {
            // Unlike CreateCollection, every source entry is converted, including those with send
            // mode NotRegistered, and each result is a new object built by the single-entry
            // Convert.
            CAbbrCollection _oDestCollection = new CAbbrCollection();
            foreach (DataObjectV401.Device.Address.CAbbr _oSource in _oSourceList)
            {
                _oDestCollection.Add(Convert(_oSource));
            }

            return _oDestCollection;
        }

        /// <summary>
        /// V4AlphaのCAbbrからCAbbrに変換する
        /// </summary>
        /// <param name="_oSource">V4AlphaのCAbbr</param>
        /// <returns>V5のCAbbr</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CAbbr Convert(DataObjectV401.Device.Address.CAbbr _oSource)
        {
            DataObjectV727.Device.Address.CAbbr _oDest = new DataObjectV727.Device.Address.CAbbr();
            _oDest.SetDefault(true);          //デフォルト値を設定しておく(初期値として情報を持っている場合があるため)

            // 同名プロパティをコピーする
            object _oDest_Parent1 = _oDest;
            // The target is passed through an object variable because the transfer takes an object
            // by ref. _oDest still refers to the original instance, which is what gets returned.
            // The edit flag is set afterwards, so the mapped value replaces anything the transfer
            // wrote there.
            CTransferByReflection.Transfer( _oSource, ref _oDest_Parent1, CTransferByReflection.CopyMethod.PropToField );
            
            // 編集フラグ
            _oDest.EditFlag = CCommon.GetEditFlag(_oSource.EditFlag);

            return _oDest;
        }
    }
}
