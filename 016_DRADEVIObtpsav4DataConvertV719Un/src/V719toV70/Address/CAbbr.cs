// Written from the V79toV70 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using KOBA = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using KOBAP = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;
using VOBA = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address;
using VOBAP = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.Parameter;
using VBCEDEF = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine;
using BCEDEF = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV70.Address
{
    /// <summary>
    /// アドレス帳データの変換クラス
    /// </summary>
    public class CAbbr
    {

        /// <summary>
        /// V719→V70に変換するメソッド
        /// 送信モードが[TWAINスキャン]、[パソコンで取り込み]の場合はListに格納されません。
        /// </summary>
        /// <param name="sourceList">この形が与えられます。V719</param>
        /// <returns>この形を返却してください。V70</returns>
        public static VOBA.CAbbrCollection
            CreateCollection(KOBA.CAbbrCollection sourceList)
        {
            // Builds a fresh list, so the caller's V719 collection is never changed; an empty
            // source gives an empty result, and kept items stay in source order.
            VOBA.CAbbrCollection destList =
                new VOBA.CAbbrCollection();

            foreach (KOBA.CAbbr source in sourceList)
            {
                // Passing a null dest makes ConvertItem allocate the V70 item itself.
                VOBA.CAbbr dest = null;

                // 送信モード判定
                if (IsEnableSendMode(source))
                {
                    // 送信モードから V719→V70
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            // Items whose send mode IsEnableSendMode rejects are simply absent, so the result can
            // be shorter than the source.
            return destList;
        }



        /// <summary>
        /// V719→V70　編集分のみListを差し替えて返します
        /// 送信モードが[TWAINスキャン]、[パソコンで取り込み]の場合はListに格納されません。
        /// </summary>
        /// <param name="sourceList">この形が与えられます。V719</param>
        /// <param name="destList">データを差し替える変換後のクラスをこのListに差し込んでください。 V70（参照渡し）</param>
        /// <param name="intStartIndex">差し替え開始位置を与えます。</param>
        /// <returns>
        /// 変換された編集数を返却してください。この値を元に開始位置を算出します。<br/>
        /// （ListAt()メソッドのオーバーロード請求:送信モードによって変換出力が異なるため。）<br/>
        /// - オーバーロードが存在しない場合は、２つとも同じ内容を返却してください。<br/>
        /// （例：フォルダデフォルト->パソコンで取り込みでINDEXを+1しないとちゃんとListに入りません。）
        /// </returns>
        public static int
            MoveCollection(KOBA.CAbbrCollection sourceList,
                            ref VOBA.CAbbrCollection destList,
                            int intStartIndex)
        {
            // Holds the destList indices, in ascending order, of the items flagged Appended or
            // Modified from intStartIndex onward; IntEditIndex is their count and IntConvCounter
            // the number already overwritten.
            int[] IntEditArray = null;
            int IntEditIndex = 0;
            int IntConvCounter = 0;

            //　①最初編集フラグのみを Index を算出する
            if (intStartIndex <= destList.Count - 1)
            {
                // Example: with five destination items, intStartIndex 1 and items 2 and 4 flagged
                // Appended or Modified, the array ends as [2, 4] and IntEditIndex as 2. If
                // intStartIndex is past the last index, nothing is scanned and the method returns
                // 0.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    VBCEDEF.EEditFlag flg = destList[i].EditFlag;
                    if (flg == VBCEDEF.EEditFlag.Appended
                            || flg == VBCEDEF.EEditFlag.Modified)
                    {
                        // The array grows by one slot per match: a new array one longer is made
                        // and the earlier indices are copied in. Min always equals the old length
                        // here, because the old array held exactly IntEditIndex entries.
                        int[] OldArray = IntEditArray;
                        IntEditArray = new int[IntEditIndex + 1];
                        if (OldArray != null)
                        {
                            Array.Copy(OldArray, IntEditArray, Math.Min(IntEditIndex + 1, OldArray.Length));
                        }
                        IntEditArray[IntEditIndex] = i;
                        IntEditIndex += 1;
                    }
                }

                //　②次：ｉｆ配列（件数ゼロ以上）
                if (IntEditIndex > 0)
                {
                    // Source items are matched to edited slots purely by order. In the example
                    // above, the first two qualifying source items are written into destList[2]
                    // and destList[4], and the loop stops once both slots are filled.
                    foreach (KOBA.CAbbr source in sourceList)
                    {
                        if (IntConvCounter >= IntEditIndex) break;
                        BCEDEF.EEditFlag flg = source.EditFlag;
                        // Only source items flagged Registered or Appended take part; items with
                        // any other flag, Modified included, are passed over without using up a
                        // slot.
                        if (flg == BCEDEF.EEditFlag.Registered
                                || flg == BCEDEF.EEditFlag.Appended
                                || flg == BCEDEF.EEditFlag.Appended)
                        {
                            if (IsEnableSendMode(source))
                            {
                                // Qualifying source items beyond the edited slots are not
                                // written.
                                VOBA.CAbbr dest = destList[IntEditArray[IntConvCounter]];
                                // dest is the object already stored in destList, so ConvertItem
                                // overwrites that item in place. The list itself is never
                                // reassigned or resized, even though it is passed by ref. This
                                // also replaces the item's edit flag with the one mapped from the
                                // source.
                                ConvertItem(source, ref dest);
                                IntConvCounter += 1;
                            }
                        }
                    }
                }
            }

            // The count of items overwritten, at most the number of edited slots found. It can be
            // smaller when too few source items qualify.
            return IntConvCounter;
        }

        /// <summary>
        /// 送信モードが使用可能なものか判定する
        /// </summary>
        /// <param name="source">調査するデータ</param>
        /// <returns>使用可能なら true</returns>
        private static bool IsEnableSendMode(KOBA.CAbbr source)
        {
            // The decision rests entirely on the send mode the V719 item reports about itself.
            BCEDEF.SendModeType InMode
                = source.WhatIsMySendMode();

            // Every comparison tests the same value, so the method returns false only for
            // NotRegistered and true for every other send mode.
            if (InMode == BCEDEF.SendModeType.NotRegistered
                    || InMode == BCEDEF.SendModeType.NotRegistered
                    || InMode == BCEDEF.SendModeType.NotRegistered)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// プロパティ単位での変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        public static VOBA.CAbbr
            ConvertItem(KOBA.CAbbr source, ref VOBA.CAbbr dest)
        {
            // When dest is null a new V70 item is created and handed back through the ref
            // parameter as well as the return value. Otherwise the caller's existing object is
            // filled in.
            if (dest == null) dest = new VOBA.CAbbr();

            // Parent is the same instance as dest, so every assignment below lands on the object
            // the caller holds, or on the list element in MoveCollection.
            VOBA.CAbbr Parent = dest;

            // Top-level scalar properties are assigned one to one without any conversion.
            Parent.AbbrNo = source.AbbrNo;
            Parent.Name = source.Name;
            Parent.SearchKey = source.SearchKey;
            Parent.IsWellUse = source.IsWellUse;
            Parent.EnableCommunicationSetting
                = source.EnableCommunicationSetting;
            // A new CReferLicence replaces whatever dest held; the V719 use setting and group
            // number are not carried over, only the level.
            Parent.ReferLicence = new VOBAP.CReferLicence();

            // Whatever the source's setting, the V70 item is always set to level-based reference
            // permission.
            Parent.ReferLicence.UseReferLicence = "Level";

            Parent.ReferLicence.ReferPossibleLevel
                = source.ReferLicence.ReferPossibleLevel;
            Parent.ReferLicence.ReferGroupNo = "0";

            // The nested V70 objects are written through the existing instances on dest, so they
            // must already be non-null; the V719 source chain must be non-null as well or this
            // throws.
            VOBAP.CSendConfiguration Child = Parent.SendConfiguration;

            // From here the send configuration is copied branch by branch: the notification
            // settings, the e-mail subject and contents numbers, then every per-mode block under
            // AddressInfo (FTP, SMB, box, fax, IFAX, SIP fax, IP address fax, WebDAV).
            Child.SendGroup = source.SendConfiguration.SendGroup;

            VOBAP.CNotificationMode GrandChild
                = Child.NotificationMode;

            GrandChild.IsNotification
                = source.SendConfiguration.NotificationMode
                        .IsNotification;
            GrandChild.EmailMode.ToInfo
                = source.SendConfiguration.NotificationMode
                        .EmailMode.ToInfo;

            VOBAP.CEmailInfo GrandChild2
                = Child.EmailInfo;

            GrandChild2.SubjectNo
                = source.SendConfiguration.EmailInfo.SubjectNo;
            GrandChild2.ContentsNo
                = source.SendConfiguration.EmailInfo.ContentsNo;

            Child.TargetAddressType
                = source.SendConfiguration.TargetAddressType;

            VOBAP.CAddressInfo GrandChild3
                = Child.AddressInfo;

            // The send mode value is copied unchanged, so the V70 item records the same mode that
            // IsEnableSendMode examined on the V719 side.
            GrandChild3.SendMode
                = source.SendConfiguration.AddressInfo.SendMode;

            GrandChild3.EmailMode.ToInfo
                = source.SendConfiguration.AddressInfo
                        .EmailMode.ToInfo;

            VOBAP.CFtpServerMode GrandChild4
                = GrandChild3.FtpServerMode;

            GrandChild4.User
                = source.SendConfiguration.AddressInfo
                        .FtpServerMode.User;
            GrandChild4.Password
                = source.SendConfiguration.AddressInfo
                        .FtpServerMode.Password;
            GrandChild4.Folder
                = source.SendConfiguration.AddressInfo
                        .FtpServerMode.Folder;
            GrandChild4.Address
                = source.SendConfiguration.AddressInfo
                        .FtpServerMode.Address;
            GrandChild4.PortNo
                = source.SendConfiguration.AddressInfo
                        .FtpServerMode.PortNo;
            GrandChild4.IsProxy
                = source.SendConfiguration.AddressInfo
                        .FtpServerMode.IsProxy;
            GrandChild4.IsAnonymous
                = source.SendConfiguration.AddressInfo
                        .FtpServerMode.IsAnonymous;
            GrandChild4.IsPassive
                = source.SendConfiguration.AddressInfo
                        .FtpServerMode.IsPassive;

            VOBAP.CSmbMode GrandChild5
                = GrandChild3.SmbMode;

            GrandChild5.Host
                = source.SendConfiguration.AddressInfo
                        .SmbMode.Host;
            GrandChild5.User
                = source.SendConfiguration.AddressInfo
                        .SmbMode.User;
            GrandChild5.Password
                = source.SendConfiguration.AddressInfo
                        .SmbMode.Password;
            GrandChild5.Folder
                = source.SendConfiguration.AddressInfo
                        .SmbMode.Folder;

            VOBAP.CBoxMode GrandChild6
                = GrandChild3.BoxMode;

            GrandChild6.Name
                = source.SendConfiguration.AddressInfo
                        .BoxMode.Name;
            GrandChild6.BoxID
                = source.SendConfiguration.AddressInfo
                        .BoxMode.BoxID;

            VOBAP.CFaxMode GrandChild7
                = GrandChild3.FaxMode;
            GrandChild7.PhoneNumber
                = source.SendConfiguration.AddressInfo
                        .FaxMode.PhoneNumber;

            VOBAP.CIfaxMode GrandChild8
                = GrandChild3.IfaxMode;
            GrandChild8.ToInfo
                = source.SendConfiguration.AddressInfo
                        .IfaxMode.ToInfo;

            VOBAP.CSipFaxMode GrandChild9
                = GrandChild3.SipFaxMode;
            GrandChild9.PhoneNumber
                = source.SendConfiguration.AddressInfo
                        .SipFaxMode.PhoneNumber;

            VOBAP.CIPAddressFaxMode GrandChild10
                = GrandChild3.IPAddressFaxMode;

            GrandChild10.Host
                = source.SendConfiguration.AddressInfo
                        .IPAddressFaxMode.Host;
            GrandChild10.PortNo
                = source.SendConfiguration.AddressInfo
                        .IPAddressFaxMode.PortNo;

            VOBAP.CWebDavMode GrandChild11
                = GrandChild3.WebDavMode;

            GrandChild11.Address
                = source.SendConfiguration.AddressInfo
                        .WebDavMode.Address;
            GrandChild11.Folder
                = source.SendConfiguration.AddressInfo
                        .WebDavMode.Folder;
            GrandChild11.IsProxy
                = source.SendConfiguration.AddressInfo
                        .WebDavMode.IsProxy;
            GrandChild11.IsSsl
                = source.SendConfiguration.AddressInfo
                        .WebDavMode.IsSsl;
            GrandChild11.Password
                = source.SendConfiguration.AddressInfo
                        .WebDavMode.Password;
            GrandChild11.PortNo =
                source.SendConfiguration.AddressInfo
                        .WebDavMode.PortNo;
            GrandChild11.User
                = source.SendConfiguration.AddressInfo
                        .WebDavMode.User;

            GrandChild3.AbbrNo
                = source.SendConfiguration.AddressInfo.AbbrNo;
            GrandChild3.GroupAbbrNo
                = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // The S/MIME setting is written field by field into dest's existing object, while
            // SmimeData is assigned as a whole value.
            GrandChild3.SmimeSetting.AddressNo =
                source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            GrandChild3.SmimeSetting.AddressType =
                source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            GrandChild3.SmimeSetting.CertSize =
                source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            GrandChild3.SmimeSetting.CertData =
                source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            GrandChild3.SmimeData =
                source.SendConfiguration.AddressInfo.SmimeData;

            // The fax configuration is copied the same way: network fax model, common fax options
            // with line and side settings, send options with their timer, then the IFAX capability
            // block.
            VOBAP.CFaxConfiguration Child2
                = Parent.FaxConfiguration;

            VOBAP.CNetworkFaxMode GrandChild12
                = Child2.NetworkFaxMode;

            GrandChild12.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            VOBAP.CFaxCommonMode GrandChild13
                = Child2.FaxCommonMode;

            GrandChild13.FaxCapability =
                source.FaxConfiguration.FaxCommonMode.FaxCapability;


            VOBAP.CCommLine GrandChild13_1
                = GrandChild13.CommLine;

            GrandChild13_1.IsAutoInfo
                = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            GrandChild13_1.Line
                = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            GrandChild13.IsOverseas
                = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            GrandChild13.IsEcmOFF
                = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            GrandChild13.IsV34ModemOFF
                = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            VOBAP.CInOutSide GrandChild13_2
                = GrandChild13.InOutSide;
            GrandChild13_2.Enable
                = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            GrandChild13_2.Side
                = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;


            GrandChild13.NumberOfOriginal =
                source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            GrandChild13.IsCheck
                = source.FaxConfiguration.FaxCommonMode.IsCheck;

            VOBAP.CFaxSendMode GrandChild14
                = Child2.FaxSendMode;

            GrandChild14.IsQuickSend
                = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            GrandChild14.IsPasswordSend
                = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            GrandChild14.IsPollingSend
                = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            GrandChild14.IsFCode
                = source.FaxConfiguration.FaxSendMode.IsFCode;
            GrandChild14.IdSend
                = source.FaxConfiguration.FaxSendMode.IdSend;

            VOBAP.CTimer GrandChild14_1
                = GrandChild14.Timer;

            GrandChild14_1.IsEnable
                = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            VOBAP.CTimeAccessValue GrandChild14_1_1
                = GrandChild14_1.TimeAccessValue;

            GrandChild14_1_1.Hour
                = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            GrandChild14_1_1.Minute
                = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;


            GrandChild14.TxSUB
                = source.FaxConfiguration.FaxSendMode.TxSUB;
            GrandChild14.TxPWD
                = source.FaxConfiguration.FaxSendMode.TxPWD;

            // This reaches through Child2.IfaxMode, so dest's IfaxMode must already hold an object
            // as well.
            VOBAP.CCapability GrandChild15
                = Child2.IfaxMode.Capability;

            GrandChild15.IfaxCapability =
                source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            VOBAP.CResolutionCapability GrandChild15_1
                = GrandChild15.ResolutionCapability;

            // V719 holds the resolution capabilities as strings while V70 holds booleans; see
            // ChengeBoolean.
            GrandChild15_1.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            GrandChild15_1.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            GrandChild15_1.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            GrandChild15_1.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            GrandChild15_1.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            VOBAP.CPaperCapability GrandChild15_2
                = GrandChild15.PaperCapability;

            GrandChild15_2.IsFaxOriginalWidth1
                = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            GrandChild15_2.IsFaxOriginalWidth2
                = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            GrandChild15_2.IsFaxOriginalWidth3
                = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;


            VOBAP.CCompression GrandChild15_3
                = GrandChild15.Compression;
            GrandChild15_3.IsMh
                = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            GrandChild15_3.IsMr
                = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            GrandChild15_3.IsMmr
                = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            GrandChild15_3.IsJbig
                = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;


            // The edit flag is not assigned directly because the two enum types differ. It goes
            // through the V70 common helper, so the result depends on that helper's mapping.
            Parent.EditFlag
                = UnityToUnity.V719toV70.Common.CCommon
                        .GetEditFlag(source.EditFlag);

            return dest;
        }
        /// <summary>
        /// An empty string gives false. Any other value is parsed by Convert.ToBoolean: "True" or
        /// "false" in any letter case parse, a null string gives false, and text such as "yes"
        /// throws FormatException, which would abort the whole conversion.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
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
        /// V719→V70　無条件変換の場合
        /// </summary>
        /// <param name="sourceList">この形が与えられます。V719</param>
        /// <returns>この形を返却してください。V70</returns>
        public static VOBA.CAbbrCollection
            Convert(KOBA.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, no item is filtered: every V719 item, whatever its send
            // mode or edit flag, produces one V70 item in the same order.
            VOBA.CAbbrCollection destList =
                new VOBA.CAbbrCollection();

            foreach (KOBA.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }


        /// <summary>
        /// 無条件変換のメソッドを切り出す
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static VOBA.CAbbr
            Convert(KOBA.CAbbr source)
        {
            // A new V70 item is always made here, so nothing from an earlier destination object
            // survives.
            VOBA.CAbbr dest =
                new VOBA.CAbbr();
            // Defaults are set first so that V70 properties without a matching V719 field keep a
            // defined value after the reflection copy.
            dest.SetDefault(true);

            object objDest = dest;
            // Copies V719 fields onto V70 properties by reflection; the boxed reference lets
            // Transfer hand back the object, and dest is used below on the assumption that it is
            // the same instance.
            CTransferByReflection.Transfer(source
                    , ref objDest
                    , CTransferByReflection.CopyMethod.FieldToProp);

            // EditFlagは別個マッピングしてあげないと
            // 表記の違いでそのままだと使えない
            dest.EditFlag =
                UnityToUnity.V719toV70.Common.CCommon
                    .GetEditFlag(source.EditFlag);

            // The returned item carries defaults, then reflected values, then the mapped edit
            // flag, each layer overwriting the one before where they overlap.
            return dest;
        }
    }
}
