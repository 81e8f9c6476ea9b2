/*
 * Converts address-book entries (CAbbr) from the V66s object model to V711. CreateCollection and
 * MoveCollection both filter entries through IsEnableSendMode and copy each one with ConvertItem,
 * which writes fields explicitly into a new or existing V711 entry. CreateCollection builds a new
 * list, while MoveCollection overwrites the Appended or Modified slots of an existing list in
 * place. Convert is a separate path that keeps every entry and copies it by reflection after
 * applying V711 defaults. Every path ends by mapping the edit flag through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V66stoV711.Common;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DataObjectV711 = DRADEVIO.bt.psa.v4.DataObjectV711;
using DataObjectV66s = DRADEVIO.bt.psa.v4.DataObjectV66s;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V66stoV711.Address
{
    public class CAbbr
    {
        /// <summary>
        /// 宛先情報(Device内)を宛先情報IIへ変換します。
        /// </summary>
        /// <param name="sourceList">宛先情報(Device内)</param>
        /// <returns>宛先情報II</returns>
        public static DataObjectV711.Device.Address.CAbbrCollection CreateCollection(
                        DataObjectV66s.Device.Address.CAbbrCollection sourceList)
        {
            // Entries whose send mode is NotRegistered or Fax are dropped, so the result can be
            // shorter than sourceList; the kept entries stay in source order. A null sourceList
            // makes the foreach throw.
            DataObjectV711.Device.Address.CAbbrCollection dest
                = new DataObjectV711.Device.Address.CAbbrCollection();

            foreach (DataObjectV66s.Device.Address.CAbbr source in sourceList)
            {
                // Reset to null on every pass so that ConvertItem allocates a new V711 entry for
                // each source; if one variable were reused across iterations, the same object
                // would be added repeatedly and every element would show the last source's values.
                DataObjectV711.Device.Address.CAbbr addData = null;
                if (IsEnableSendMode(source))
                {
                    dest.Add(CAbbr.ConvertItem(source, ref addData));
                }
            }

            return dest;
        }

        /// <summary>
        /// 宛先情報リストを更新します。
        /// 登録できない宛先情報は書き込みません。
        /// </summary>
        /// <param name="sourceList">変換する宛先情報リスト</param>
        /// <param name="destList">変換した宛先情報リストを受け取っている宛先情報リスト</param>
        /// <param name="intStartIndex">宛先情報リストを更新する場合のインデックス</param>
        /// <returns>書き込んだ項目数</returns>
        public static  int MoveCollection( DataObjectV66s.Device.Address.CAbbrCollection sourceList
                                           ,ref DataObjectV711.Device.Address.CAbbrCollection destList
                                           ,  int                                             intStartIndex
                                          )
        {
          
           // Holds the destList indices flagged Appended or Modified, in ascending order; it stays
           // null until the first match.
           int[]   intChgTargetArray = null;
           int     intChgCount       = 0;    
           // Counts both the slots filled and the source entries written, and becomes the return
           // value.
           int     intWriteIndx      = 0;
           
           // Alias of the ref parameter; destList is never reassigned, so every write lands in
           // elements of the caller's existing list.
           DataObjectV711.Device.Address.CAbbrCollection _destList = destList;
           
           // A start index past the last element does nothing and returns 0. For example, with
           // Count 5, start index 5 writes nothing, while start index 4 scans index 4.
           if ( intStartIndex <= _destList.Count - 1)
           {
              //変換元リストから、変更対象アイテムを検出する
              for ( int intIndx = intStartIndex; intIndx <= ( _destList.Count - 1 ) ; intIndx++)
              {
                // Only the destination flags choose the slots; the source list is not read until
                // this scan is finished.
                DataObjectV711.Device.Common.CEnumDefine.EEditFlag _EditFlag = _destList[intIndx].EditFlag;

                //AddまたはModifyのアイテムがあれば、そのインデックスを保持しておく。
                if (    ( _EditFlag == CEnumDefine.EEditFlag.Appended ) 
                     || ( _EditFlag == CEnumDefine.EEditFlag.Modified )  )
                {
                    // Grows the array by one per match by copying into a fresh array. Math.Min
                    // always resolves to arr.Length here, because arr holds exactly intChgCount
                    // items. Example: after matches at indices 2 and 3 the array is {2, 3} and
                    // intChgCount is 2.
                    int[] arr = intChgTargetArray;
                    intChgTargetArray = new int[intChgCount + 1];
                    if (arr != null)
                    {
                        Array.Copy(arr, intChgTargetArray, Math.Min(intChgCount + 1, arr.Length));
                    }
                    intChgTargetArray[intChgCount] = intIndx;
                    intChgCount++;
                }
              }
              
               //変更対象アイテムが１件以上存在するなら、変更を反映する。
               if ( intChgCount > 0 )
               {
                   // Worked example: destList has Count 5, the start index is 1, and the flags are
                   // Appended, Registered, Modified, Appended, Registered. The scan covers indices
                   // 1 to 4 and records slots 2 and 3. The first two source entries flagged
                   // Registered or Deleted with an enabled send mode then overwrite slots 2 and 3
                   // in that order, and 2 is returned.
                   foreach (DataObjectV66s.Device.Address.CAbbr source in sourceList)
                   {
                        DataObjectV66s.Device.Common.CEnumDefine.EEditFlag _editFlg = source.EditFlag;
              
                        // Only source entries flagged Registered or Deleted can be written; a
                        // source entry with any other flag is skipped without using a slot.
                        if (   _editFlg == DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered 
                            || _editFlg == DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered 
                            || _editFlg == DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Deleted)
                        {
                              // A slot is used only when the entry also passes IsEnableSendMode,
                              // so skipped entries leave no gaps among the recorded slots.
                              if (IsEnableSendMode(source) && intWriteIndx < intChgCount)
                              {
                                // Qualifying source entries beyond the Add/Modify slots are not
                                // written.
                                DataObjectV711.Device.Address.CAbbr addAbbr = _destList[intChgTargetArray[intWriteIndx]];
                                // The slot element is converted in place, so the list element
                                // itself changes. Its EditFlag is replaced by the mapping of the
                                // source flag, so a slot that was Appended or Modified ends up
                                // with the source's mapped flag.
                                CAbbr.ConvertItem(source, ref addAbbr);
                                intWriteIndx++;
                              }
                        }
                    }
               }
           }
           
           // Returns 0 when the start index is past the end, when no slot is Appended or Modified,
           // or when no source entry qualifies; the value never exceeds intChgCount.
           return intWriteIndx;
        }

        /// <summary>
        /// 設定禁止判定 (送信機能情報設定可能フラグ のみチェック)
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(DataObjectV66s.Device.Address.CAbbr source)
        {
            // Only the send mode reported by WhatIsMySendMode is checked. NotRegistered and Fax
            // give false and any other value gives true, and both CreateCollection and
            // MoveCollection skip entries that get false.
            DataObjectV66s.Device.Common.CEnumDefine.SendModeType eSendMode = source.WhatIsMySendMode();
            if (eSendMode == DataObjectV66s.Device.Common.CEnumDefine.SendModeType.NotRegistered
             || eSendMode == DataObjectV66s.Device.Common.CEnumDefine.SendModeType.Fax
             || eSendMode == DataObjectV66s.Device.Common.CEnumDefine.SendModeType.Fax)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// 宛先情報(Device内)を宛先情報IIへ変換します。
        /// </summary>
        /// <param name="source">宛先情報(Device内)</param>
        /// <param name="dest">宛先情報II</param>
        /// <returns>宛先情報II</returns>
        public static DataObjectV711.Device.Address.CAbbr ConvertItem(
                                                          DataObjectV66s.Device.Address.CAbbr source
                                                         ,ref DataObjectV711.Device.Address.CAbbr dest)
        {
            // When dest is null a new entry is created and handed back through the ref parameter
            // as well as the return value. A non-null dest is overwritten in place, which is how
            // MoveCollection updates the elements of its list.
            if (dest == null) dest = new DataObjectV711.Device.Address.CAbbr();

            DataObjectV711.Device.Address.CAbbr _dest = dest;
            _dest.AbbrNo = source.AbbrNo;
            _dest.Name = source.Name;
            _dest.SearchKey = source.SearchKey;
            _dest.IsWellUse = source.IsWellUse;
            _dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is replaced by a new object on every call. UseReferLicence and
            // ReferGroupNo are set to fixed values and only ReferPossibleLevel comes from the
            // source, so the source's other licence settings are not carried over.
            _dest.ReferLicence = new DataObjectV711.Device.Address.Parameter.CReferLicence();
            _dest.ReferLicence.UseReferLicence = "Level";
            _dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            _dest.ReferLicence.ReferGroupNo = "0";

            // From here on the nested V711 objects are read from dest and filled in place:
            // SendConfiguration, NotificationMode, EmailInfo, AddressInfo with the mode objects
            // under it, and FaxConfiguration with its parts. None of them is created here, so dest
            // must already hold them, and each matching source object must be non-null.
            DataObjectV711.Device.Address.Parameter.CSendConfiguration _dest_SendConfiguration
                = _dest.SendConfiguration;
            _dest_SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            DataObjectV711.Device.Address.Parameter.CNotificationMode _dest_SendConfiguration_NotificationMode
                = _dest_SendConfiguration.NotificationMode;
            _dest_SendConfiguration_NotificationMode.IsNotification
                = source.SendConfiguration.NotificationMode.IsNotification;
            _dest_SendConfiguration_NotificationMode.EmailMode.ToInfo
                = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            DataObjectV711.Device.Address.Parameter.CEmailInfo _dest_SendConfiguration_EmailInfo
                = _dest_SendConfiguration.EmailInfo;
            _dest_SendConfiguration_EmailInfo.SubjectNo
                = source.SendConfiguration.EmailInfo.SubjectNo;
            _dest_SendConfiguration_EmailInfo.ContentsNo
                = source.SendConfiguration.EmailInfo.ContentsNo;

            _dest_SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            DataObjectV711.Device.Address.Parameter.CAddressInfo _dest_SendConfiguration_AddressInfo
                = _dest_SendConfiguration.AddressInfo;

            _dest_SendConfiguration_AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            _dest_SendConfiguration_AddressInfo.EmailMode.ToInfo
                = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            DataObjectV711.Device.Address.Parameter.CFtpServerMode _dest_SendConfiguration_AddressInfo_FtpServerMode
                = _dest_SendConfiguration_AddressInfo.FtpServerMode;
            _dest_SendConfiguration_AddressInfo_FtpServerMode.User
                = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            _dest_SendConfiguration_AddressInfo_FtpServerMode.Password
                = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            _dest_SendConfiguration_AddressInfo_FtpServerMode.Folder
                = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            _dest_SendConfiguration_AddressInfo_FtpServerMode.Address
                = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            _dest_SendConfiguration_AddressInfo_FtpServerMode.PortNo
                = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            _dest_SendConfiguration_AddressInfo_FtpServerMode.IsProxy
                = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            _dest_SendConfiguration_AddressInfo_FtpServerMode.IsAnonymous
                = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            _dest_SendConfiguration_AddressInfo_FtpServerMode.IsPassive
                = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            DataObjectV711.Device.Address.Parameter.CSmbMode _dest_SendConfiguration_AddressInfo_SmbMode
                = _dest_SendConfiguration_AddressInfo.SmbMode;
            _dest_SendConfiguration_AddressInfo_SmbMode.Host
                = source.SendConfiguration.AddressInfo.SmbMode.Host;
            _dest_SendConfiguration_AddressInfo_SmbMode.User
                = source.SendConfiguration.AddressInfo.SmbMode.User;
            _dest_SendConfiguration_AddressInfo_SmbMode.Password
                = source.SendConfiguration.AddressInfo.SmbMode.Password;
            _dest_SendConfiguration_AddressInfo_SmbMode.Folder
                = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            DataObjectV711.Device.Address.Parameter.CBoxMode _dest_SendConfiguration_AddressInfo_BoxMode
                = _dest_SendConfiguration_AddressInfo.BoxMode;
            _dest_SendConfiguration_AddressInfo_BoxMode.Name
                = source.SendConfiguration.AddressInfo.BoxMode.Name;
            _dest_SendConfiguration_AddressInfo_BoxMode.BoxID
                = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            _dest_SendConfiguration_AddressInfo.FaxMode.PhoneNumber
                = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            _dest_SendConfiguration_AddressInfo.IfaxMode.ToInfo
                = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            _dest_SendConfiguration_AddressInfo.SipFaxMode.PhoneNumber
                = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            DataObjectV711.Device.Address.Parameter.CIPAddressFaxMode _dest_SendConfiguration_AddressInfo_IPAddressFaxMode
                = _dest_SendConfiguration_AddressInfo.IPAddressFaxMode;
            _dest_SendConfiguration_AddressInfo_IPAddressFaxMode.Host
                = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            _dest_SendConfiguration_AddressInfo_IPAddressFaxMode.PortNo
                = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            DataObjectV711.Device.Address.Parameter.CWebDavMode _dest_SendConfiguration_AddressInfo_WebDavMode
                = _dest_SendConfiguration_AddressInfo.WebDavMode;
            _dest_SendConfiguration_AddressInfo_WebDavMode.Address
                = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            _dest_SendConfiguration_AddressInfo_WebDavMode.Folder
                = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            _dest_SendConfiguration_AddressInfo_WebDavMode.IsProxy
                = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            _dest_SendConfiguration_AddressInfo_WebDavMode.IsSsl
                = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            _dest_SendConfiguration_AddressInfo_WebDavMode.Password
                = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            _dest_SendConfiguration_AddressInfo_WebDavMode.PortNo
                = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            _dest_SendConfiguration_AddressInfo_WebDavMode.User
                = source.SendConfiguration.AddressInfo.WebDavMode.User;

            _dest_SendConfiguration_AddressInfo.AbbrNo
                = source.SendConfiguration.AddressInfo.AbbrNo;
            _dest_SendConfiguration_AddressInfo.GroupAbbrNo
                = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            _dest_SendConfiguration_AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            _dest_SendConfiguration_AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            _dest_SendConfiguration_AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            _dest_SendConfiguration_AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            _dest_SendConfiguration_AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            DataObjectV711.Device.Address.Parameter.CFaxConfiguration _dest_FaxConfiguration
                = _dest.FaxConfiguration;

            _dest_FaxConfiguration.NetworkFaxMode.Model
                = source.FaxConfiguration.NetworkFaxMode.Model;

            DataObjectV711.Device.Address.Parameter.CFaxCommonMode _dest_FaxConfiguration_FaxCommonMode
                 = _dest_FaxConfiguration.FaxCommonMode;

            _dest_FaxConfiguration_FaxCommonMode.FaxCapability
                = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            DataObjectV711.Device.Address.Parameter.CCommLine _dest_FaxConfiguration_FaxCommonMode_CommLine
                = _dest_FaxConfiguration_FaxCommonMode.CommLine;
            _dest_FaxConfiguration_FaxCommonMode_CommLine.IsAutoInfo
                = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            _dest_FaxConfiguration_FaxCommonMode_CommLine.Line
                = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            _dest_FaxConfiguration_FaxCommonMode.IsOverseas
                = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            _dest_FaxConfiguration_FaxCommonMode.IsEcmOFF
                = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            _dest_FaxConfiguration_FaxCommonMode.IsV34ModemOFF
                = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            DataObjectV711.Device.Address.Parameter.CInOutSide _dest_FaxConfiguration_FaxCommonMode_InOutSide
                = _dest_FaxConfiguration_FaxCommonMode.InOutSide;
            _dest_FaxConfiguration_FaxCommonMode_InOutSide.Enable
                = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            _dest_FaxConfiguration_FaxCommonMode_InOutSide.Side
                = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            _dest_FaxConfiguration_FaxCommonMode.NumberOfOriginal
                = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            _dest_FaxConfiguration_FaxCommonMode.IsCheck
                = source.FaxConfiguration.FaxCommonMode.IsCheck;

            DataObjectV711.Device.Address.Parameter.CFaxSendMode _dest_FaxConfiguration_FaxSendMode
                    = _dest_FaxConfiguration.FaxSendMode;

            _dest_FaxConfiguration_FaxSendMode.IsQuickSend
                = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            _dest_FaxConfiguration_FaxSendMode.IsPasswordSend
                = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            _dest_FaxConfiguration_FaxSendMode.IsPollingSend
                = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            _dest_FaxConfiguration_FaxSendMode.IsFCode
                = source.FaxConfiguration.FaxSendMode.IsFCode;
            _dest_FaxConfiguration_FaxSendMode.IdSend
                = source.FaxConfiguration.FaxSendMode.IdSend;

            DataObjectV711.Device.Address.Parameter.CTimer _dest_FaxConfiguration_FaxSendMode_Timer
                = _dest_FaxConfiguration_FaxSendMode.Timer;
            _dest_FaxConfiguration_FaxSendMode_Timer.IsEnable
                = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            DataObjectV711.Device.Address.Parameter.CTimeAccessValue _dest_FaxConfiguration_FaxSendMode_Timer_TimeAccessValue
                = _dest_FaxConfiguration_FaxSendMode_Timer.TimeAccessValue;
            _dest_FaxConfiguration_FaxSendMode_Timer_TimeAccessValue.Hour
                = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            _dest_FaxConfiguration_FaxSendMode_Timer_TimeAccessValue.Minute
                = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            _dest_FaxConfiguration_FaxSendMode.TxSUB
                = source.FaxConfiguration.FaxSendMode.TxSUB;
            _dest_FaxConfiguration_FaxSendMode.TxPWD
                = source.FaxConfiguration.FaxSendMode.TxPWD;

            // This capability object is dest.FaxConfiguration.IfaxMode.Capability, the same path
            // the source values below are read from.
            DataObjectV711.Device.Address.Parameter.CCapability _dest_FaxConfiguration_FaxSendMode_IfaxMode_Capability
                = _dest_FaxConfiguration.IfaxMode.Capability;
            _dest_FaxConfiguration_FaxSendMode_IfaxMode_Capability.IfaxCapability
                = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            DataObjectV711.Device.Address.Parameter.CResolutionCapability _dest_FaxConfiguration_FaxSendMode_FaxSendMode_Capability_ResolutionCapability
                 = _dest_FaxConfiguration_FaxSendMode_IfaxMode_Capability.ResolutionCapability;

            // The source resolution flags are strings, converted through ChengeBoolean so that an
            // empty string becomes false; the paper and compression flags below are assigned
            // directly.
            _dest_FaxConfiguration_FaxSendMode_FaxSendMode_Capability_ResolutionCapability.IsResol200_100 
                = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            _dest_FaxConfiguration_FaxSendMode_FaxSendMode_Capability_ResolutionCapability.IsResol200_200
                = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            _dest_FaxConfiguration_FaxSendMode_FaxSendMode_Capability_ResolutionCapability.IsResol300_300
                = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            _dest_FaxConfiguration_FaxSendMode_FaxSendMode_Capability_ResolutionCapability.IsResol400_400
                = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            _dest_FaxConfiguration_FaxSendMode_FaxSendMode_Capability_ResolutionCapability.IsResol600_600
                = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            DataObjectV711.Device.Address.Parameter.CPaperCapability _dest_FaxConfiguration_FaxSendMode_IfaxMode_Capability_PaperCapability
                 = _dest_FaxConfiguration_FaxSendMode_IfaxMode_Capability.PaperCapability;

            _dest_FaxConfiguration_FaxSendMode_IfaxMode_Capability_PaperCapability.IsFaxOriginalWidth1
                = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            _dest_FaxConfiguration_FaxSendMode_IfaxMode_Capability_PaperCapability.IsFaxOriginalWidth2
                = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            _dest_FaxConfiguration_FaxSendMode_IfaxMode_Capability_PaperCapability.IsFaxOriginalWidth3
                = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            DataObjectV711.Device.Address.Parameter.CCompression _dest_FaxConfiguration_FaxSendMode_IfaxMode_Capability_Compression
                = _dest_FaxConfiguration_FaxSendMode_IfaxMode_Capability.Compression;
            _dest_FaxConfiguration_FaxSendMode_IfaxMode_Capability_Compression.IsMh
                = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            _dest_FaxConfiguration_FaxSendMode_IfaxMode_Capability_Compression.IsMr
                = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            _dest_FaxConfiguration_FaxSendMode_IfaxMode_Capability_Compression.IsMmr
                = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            _dest_FaxConfiguration_FaxSendMode_IfaxMode_Capability_Compression.IsJbig
                = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // Set last, mapping the V66s edit flag enum to the V711 enum through
            // CCommon.GetEditFlag.
            _dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

        /// <summary>
        /// 文字列から計算します。
        /// </summary>
        /// <param name="strParam">計算対象の文字列</param>
        /// <returns>計算の結果を表すBoolean値。trueまたはfalse。</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string is treated as false. Any other value goes to Convert.ToBoolean,
            // which accepts "True" or "False" in any letter case, returns false for null, and
            // throws FormatException for other text such as "1".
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
        /// 宛先情報(Device内)を宛先情報IIへ変換します。
        /// </summary>
        /// <param name="sourceList">宛先情報(Device内)</param>
        /// <returns>宛先情報II</returns>
        public static DataObjectV711.Device.Address.CAbbrCollection Convert(
                        DataObjectV66s.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every source entry is kept, including NotRegistered and Fax
            // ones, and each one is copied by reflection rather than by ConvertItem; source order
            // is preserved.
            DataObjectV711.Device.Address.CAbbrCollection dest
                = new DataObjectV711.Device.Address.CAbbrCollection();

            foreach (DataObjectV66s.Device.Address.CAbbr source in sourceList)
            {
                dest.Add(CAbbr.Convert(source));
            }

            return dest;
        }

        /// <summary>
        /// 宛先情報(Device内)を宛先情報IIへ変換します。
        /// </summary>
        /// <param name="source">宛先情報(Device内)</param>
        /// <returns>宛先情報II</returns>
        public static DataObjectV711.Device.Address.CAbbr Convert(DataObjectV66s.Device.Address.CAbbr source)
        {
            // SetDefault(true) runs before the transfer, so any member the transfer writes
            // replaces its default, and members it does not reach keep the V711 default.
            DataObjectV711.Device.Address.CAbbr dest = new DataObjectV711.Device.Address.CAbbr();
            dest.SetDefault(true);

            // Transfer takes its target as ref object. Because CAbbr is a class (ConvertItem
            // assigns it null), objTrans refers to the same instance as dest, which is what gets
            // returned.
            object objTrans = (object)dest;
            CTransferByReflection.Transfer(source, ref objTrans, CTransferByReflection.CopyMethod.PropToField);

            // Set after the transfer, so the mapped V711 flag is the final value whatever the
            // transfer wrote to EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
