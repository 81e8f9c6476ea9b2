// Written from the V711toV79 copy of this class in DataConvertV711 (014), read as V7.19.
using System;

using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;

using V719Src = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using V79Dest = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using V79DestParameter = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
using V79Common = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV79.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV79.Address
{
	/// <summary>
	/// Converts V719 address-book entries to V79. CreateCollection and MoveCollection use the
	/// field-by-field ConvertItem and skip entries whose send mode is NotRegistered. The two
	/// Convert overloads instead copy every entry by reflection after loading defaults.
	/// </summary>
	public class CAbbr
	{
        public static V79Dest.CAbbrCollection CreateCollection(CAbbrCollection sourceList)
         {
               
             V79Dest.CAbbrCollection destList = new V79Dest.CAbbrCollection();

             // dest is reset to null on every pass, so ConvertItem creates a new object for each
             // kept entry. Entries rejected by IsEnableSendMode are dropped, so the result can be
             // shorter than sourceList, and an empty source gives an empty list.
             foreach (V719Src.CAbbr item in sourceList)
             {
                 V79Dest.CAbbr dest = null;
                 if (IsEnableSendMode(item))
                 {
                     destList.Add(ConvertItem(item, ref dest));
                 }
             }

             return destList;
         }
         /// <summary>
         /// 【V719ToV79】接続機器送信用の宛先変換処理
         /// </summary>
         /// <param name="sourceList">変更前の宛先コレクションリストを指定します。</param>
         /// <param name="destList">変更後の宛先コレクションリストを指定します。</param>
         /// <param name="intStartIndex">宛先コレクションリストのどこから変換するか、インデックスでご指定ください。
         ///                               (0を指定すれば先頭から、変更を行うアイテムが先頭から3番目にあれば　2　を指定ください)</param>
         /// <returns>変更数を戻り値として返します。</returns>
         /// <remarks>
         ///          １：変更後リストの更新・削除対象のアイテムに、先頭から順に変換結果を上書きします。
         ///          ２：送信用の宛先でない場合は、処理行わず、次のアイテムを処理します。
         /// </remarks>
         public static int MoveCollection(CAbbrCollection sourceList, ref V79Dest.CAbbrCollection destList, int intStartIndex)
         {
             // changedArrayNo grows by one slot per match with Array.Resize, which allocates it on
             // the first call while it is still null. intChangedNoCount is its used length, and
             // intChangedListCount is both the number of items written and the return value.
             int[] changedArrayNo = null;
             int intChangedNoCount = 0;  //変更数の確認
             int intChangedListCount = 0;
             int k; //INDEX作業
             // LowestBasedList is the same object as destList, so items converted through it
             // change the caller's list.
             V79Dest.CAbbrCollection LowestBasedList = destList;

             //変更可能な残りがあり、保存情報がある場合 新規作成か上書き保存の場合
             if (intStartIndex <= LowestBasedList.Count - 1)
             {
                 //変更したいものを探す。
                 //変更後の最大値までLOOP
                 for (k = intStartIndex; k <= LowestBasedList.Count - 1; k++)
                 {
                     // Only destination items marked Modified or Deleted become targets. Example:
                     // intStartIndex 1 with flags Registered, Deleted, Registered, Modified gives
                     // target positions 1 and 3; position 0 is never looked at.
                     switch (LowestBasedList[k].EditFlag)
                     {
                         case V79Common.CEnumDefine.EEditFlag.Modified:
                         case V79Common.CEnumDefine.EEditFlag.Deleted:
                             Array.Resize(ref changedArrayNo, intChangedNoCount + 1);	//変更要素数取得
                             changedArrayNo[intChangedNoCount] = k;		//変更したインデックスを保持
                             intChangedNoCount++;
                             break;
                     }
                 }
                 //変更すべき対象がある場合
                 if (intChangedNoCount > 0)
                 {
                     foreach (V719Src.CAbbr source in sourceList)
                     {
                         // This break sits outside the switch, so it ends the whole loop as soon
                         // as every target position has been filled.
                         if (intChangedListCount >= intChangedNoCount) break;
                         // Sources flagged Appended, Modified or Deleted whose send mode passes
                         // IsEnableSendMode fill the targets in order. With the example above, the
                         // first two such sources go to positions 1 and 3, and a skipped source
                         // uses no target.
                         switch (source.EditFlag)
                         {
                             case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                             case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                             case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                 if (IsEnableSendMode(source))
                                 {
                                     // Convertible sources beyond the collected slots are not
                                     // written.
                                     V79Dest.CAbbr changedItem = LowestBasedList[changedArrayNo[intChangedListCount]];
                                     // changedItem is not null, so ConvertItem writes into the
                                     // existing list item instead of creating one. Target items
                                     // that receive no source keep their old content.
                                     ConvertItem(source, ref changedItem);
                                     intChangedListCount++;
                                 }
                                 break;
                         }
                     }
                 }
             }
             return intChangedListCount;
         }

        private static bool IsEnableSendMode(V719Src.CAbbr source)
        {
            // The result is false only when the send mode is NotRegistered; every other mode
            // counts as convertible.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();
            if (sendMode == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                sendMode == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                sendMode == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;       //対象外であるモードが一つでもあれば対象外で戻る
            }
            else
            {
                return true;
            }
        }
        //項番682　ABY3V-FKF-101　Change Start
        
        /// <summary>
        /// 【V719ToV79】接続機器用の宛先に変換を行います
        /// </summary>
        /// <param name="source">変更前のデータを指定します</param>
        /// <param name="dest">変更先のデータを指定しますが通常はnullです。nullの場合、領域取得から行います</param>
        /// <returns>変更後のデータを戻り値として返します（基本的に入力パラメータに戻ります）</returns>
        //項番682　ABY3V-FKF-101　Change End
        public static V79Dest.CAbbr ConvertItem(V719Src.CAbbr source, ref V79Dest.CAbbr dest)
        {
			if (dest == null)
			{
				// A new object is created only when dest is null. Otherwise the given object is
				// updated in place, and any member not assigned below keeps its previous value.
				dest = new V79Dest.CAbbr();
 		    }

            //全部
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            //参照権限
            dest.ReferLicence = new V79DestParameter.CReferLicence();
            // ReferLicence is always replaced by a new object using the level-based mode and group
            // "0". Only the possible level comes from the source; the source's UseReferLicence and
            // group number are not read.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";          //デフォルト値（仕様書からの抜粋）
            //送信設定
            V79DestParameter.CSendConfiguration sendConfiguration = dest.SendConfiguration;

            //宛先共通部
            //機能
            sendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            //通知メール
            V79DestParameter.CNotificationMode notificationMode = sendConfiguration.NotificationMode;
            // sendConfiguration, notificationMode and the other locals here are references to
            // sub-objects dest already holds. Assigning through them writes into dest, so those
            // sub-objects must exist on dest before the call.
            notificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            notificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
           
            //メール情報
            V79DestParameter.CEmailInfo emailInfo = sendConfiguration.EmailInfo;
            emailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            emailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            //判定区分（プログラムキーからの呼出や直接設定で変更されたかの区分）
            sendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            
            //送信プロトコル
            V79DestParameter.CAddressInfo addressInfo = sendConfiguration.AddressInfo;
            // SendMode is copied along with the settings of every protocol below, not only the
            // protocol SendMode selects, so the values for unused protocols also pass through.
            addressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            
            addressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            //FTP
            V79DestParameter.CFtpServerMode ftpServerMode = addressInfo.FtpServerMode;
            ftpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            ftpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            ftpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            ftpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            ftpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            ftpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            ftpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            ftpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            
            //SMB
            V79DestParameter.CSmbMode SmbMode = addressInfo.SmbMode;
            SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;       //ホスト
            SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            //BOX
            V79DestParameter.CBoxMode boxMode = addressInfo.BoxMode;
            boxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            boxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            //FAX　番号
            addressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            //IFAX メール送信アドレス
            addressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            
            //SIPFAX
            addressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            
            //IPFAX
            V79DestParameter.CIPAddressFaxMode IPAddressFaxMode = addressInfo.IPAddressFaxMode;
            IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            //WebDAV
            V79DestParameter.CWebDavMode WebDavMode = addressInfo.WebDavMode;
            WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            //グループ番号、宛先ＩＤ
            addressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            addressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // The certificate size and certificate data are copied as two separate values, so they
            // keep whatever pairing the source had.
            addressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            addressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            addressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            addressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            addressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            //NTFaxパラメータ
            V79DestParameter.CFaxConfiguration faxConfiguration = dest.FaxConfiguration;
            // Fax settings are written into dest.FaxConfiguration and its nested objects in place,
            // the same way as the send settings above.
            faxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            V79DestParameter.CFaxCommonMode FaxCommonMode = faxConfiguration.FaxCommonMode;
            FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            V79DestParameter.CCommLine commLine = FaxCommonMode.CommLine;
            commLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            commLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            V79DestParameter.CInOutSide inOutSide = FaxCommonMode.InOutSide;
            inOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            inOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            V79DestParameter.CFaxSendMode FaxSendMode = faxConfiguration.FaxSendMode;
            FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            V79DestParameter.CTimer Timer = FaxSendMode.Timer;
            Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            V79DestParameter.CTimeAccessValue TimeAccessValue = Timer.TimeAccessValue;
            TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            //IFAXパラメータ
            V79DestParameter.CCapability IfaxCapability = faxConfiguration.IfaxMode.Capability;
            IfaxCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            //解像度
            V79DestParameter.CResolutionCapability ResolutionCapability = IfaxCapability.ResolutionCapability;
            // The source holds resolution flags as strings while V79 uses booleans. ChengeBoolean
            // converts each one, turning empty text into false.
            ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            //原稿サイズ
            V79DestParameter.CPaperCapability PaperCapability = IfaxCapability.PaperCapability;
            // The paper width and compression flags need no conversion and are copied directly.
            PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            V79DestParameter.CCompression Compression = IfaxCapability.Compression;
            Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            
            //編集区分
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // The returned object is the one passed in as dest, or the new one; the caller's dest
            // variable also holds it through ref.
            return dest;
        }

        private static bool ChengeBoolean(string strParam)
        {
            //strParamが空白の場合は、false値を送る
            if (strParam == "")
            {
                return false;
            }
            // Convert.ToBoolean accepts "True" or "False" in any letter case with surrounding
            // spaces and returns false for null. It throws FormatException for other text such as
            // "1", which stops the conversion of that entry.
            return System.Convert.ToBoolean(strParam);
        }
        //項番728の対応
        public static V79Dest.CAbbrCollection Convert(CAbbrCollection sourceList) {
            // Unlike CreateCollection, every entry is converted with no send-mode filter, so the
            // result keeps the count and order of sourceList.
            V79Dest.CAbbrCollection returnList = new V79Dest.CAbbrCollection();
            foreach (V719Src.CAbbr item in sourceList) {
                returnList.Add(Convert(item));
            }
            return returnList;
        }
        //項番728の対応
        public static V79Dest.CAbbr Convert(V719Src.CAbbr source) {
            //戻り値の作成
            V79Dest.CAbbr returnObj = new V79Dest.CAbbr();
            // SetDefault(true) runs first, so the transfer below writes over the defaults.
            // EditFlag is set last, so the mapped flag replaces whatever the transfer left there.
            returnObj.SetDefault(true);
            // Transfer takes an object by ref, so the new item is handed over through objTemp
            // while returnObj keeps the typed reference that is returned.
            object objTemp = returnObj;
            //全部の項目が一緒かどうかわからないが、一部分簡略しておきます
            CTransferByReflection.Transfer(source, ref objTemp, CTransferByReflection.CopyMethod.FieldToField);
            returnObj.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return returnObj;
        }
    }
    //設計書どおり
    public class CGroupAbbr
    {
        //項番728の対応
        public static V79Dest.CGroupAbbrCollection Convert(CGroupAbbrCollection sourceList){
            // Each group is converted into a new object, keeping the count and order of
            // sourceList.
            V79Dest.CGroupAbbrCollection returnObj = new V79Dest.CGroupAbbrCollection();
            foreach (V719Src.CGroupAbbr item in sourceList) {
                returnObj.Add(Convert(item));
            }
            return returnObj;
        }
        //項番728の対応
        public static V79Dest.CGroupAbbr Convert(V719Src.CGroupAbbr source) {
            V79Dest.CGroupAbbr reyrunObj = new V79Dest.CGroupAbbr();
            reyrunObj.SetDefault(true);
            reyrunObj.GroupAbbrNo = source.GroupAbbrNo;
            reyrunObj.Name = source.Name;
            reyrunObj.SendGroup = source.SendGroup;
            // A new list is built and filled with each member number string in source order, so
            // the result does not share its list object with the source.
            reyrunObj.AbbrNoList = new V79DestParameter.CAbbrNoList();
            foreach (string item in source.AbbrNoList)
            {
                reyrunObj.AbbrNoList.Add(item);
            }
            reyrunObj.Model = source.Model;

            // Unlike CAbbr.ConvertItem, which fixes the level mode and group "0", group entries
            // take all three refer-licence values from the source.
            reyrunObj.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            reyrunObj.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            reyrunObj.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            // The edit flag is mapped through CCommon.GetEditFlag rather than copied, as in the
            // other converters of this file.
            reyrunObj.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return reyrunObj;
        }
    }
    //設計書どおり
    public class CProgramKey
    {
        //項番728の対応
        public static V79Dest.CProgramKeyCollection Convert(CProgramKeyCollection sourceList) {
            V79Dest.CProgramKeyCollection returnObj = new V79Dest.CProgramKeyCollection();
            foreach (V719Src.CProgramKey item in sourceList) {
                returnObj.Add(Convert(item));
            }
            return returnObj;
        }
        //項番728の対応
        public static V79Dest.CProgramKey Convert(V719Src.CProgramKey source) {
            V79Dest.CProgramKey returnObj = new V79Dest.CProgramKey();
            // Program keys follow the same pattern as CAbbr.Convert: load defaults, copy field to
            // field by reflection, then set the mapped edit flag last.
            returnObj.SetDefault(true);
            object objTemp = returnObj;
            CTransferByReflection.Transfer(source, ref objTemp, CTransferByReflection.CopyMethod.FieldToField);
            returnObj.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return returnObj;
        }
    }
}
