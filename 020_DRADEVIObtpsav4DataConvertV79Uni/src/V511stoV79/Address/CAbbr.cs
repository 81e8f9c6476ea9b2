/*
 * Converts V511s speed-dial address entries into V79 entries in three ways. CreateCollection
 * builds a new list field by field through ConvertItem, dropping entries whose send mode is
 * NotRegistered. MoveCollection writes V511s entries over rows of an existing V79 list that are
 * flagged as added or changed, matching them up in order. Convert copies each entry by reflection
 * onto a defaulted object without the send-mode filter. Every path sets the edit flag last through
 * CCommon.GetEditFlag.
 */
using System;

using DstClass = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using SrcClass = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V511stoV79.Address
{
	/// <summary>
	/// V511sデータ構造からV79データ構造への変換クラス
	/// </summary>
    public class CAbbr
    {
		/// <summary>
		/// V511sCAbbrCollectionからV79CAbbrCollectionへの変換
		/// </summary>
		/// <param name="sourceList">変換対象となる、V511sCAbbrCollection</param>
		/// <returns>変換後のV79CAbbrCollection</returns>
		public static DstClass.CAbbrCollection CreateCollection(SrcClass.CAbbrCollection sourceList)
		{
			// The result holds only entries that pass IsEnableSendMode, so it can be shorter than
			// the source; an empty source gives an empty list.
			DstClass.CAbbrCollection reslutList = new DstClass.CAbbrCollection();

			foreach (SrcClass.CAbbr item in sourceList)
            {
                // A null dest makes ConvertItem create a fresh object for each entry.
                DstClass.CAbbr dest = null;
                if (IsEnableSendMode(item))
                {
                    reslutList.Add(ConvertItem(item, ref dest));
                }
            }
			return reslutList;
		}

		/// <summary>
		/// V511sCAbbrCollectionをV79CAbbrCollectionの末尾に上書き
		/// </summary>
		/// <param name="sourceList">上書き対象となる、V511sCAbbrCollection</param>
		/// <param name="destList">変換結果の格納先となる、V79CAbbrCollection</param>
		/// <param name="intStartIndex">変換結果の格納先の開始インデックス</param>
		/// <returns>上書きした件数</returns>
		public static int MoveCollection(SrcClass.CAbbrCollection sourceList, ref DstClass.CAbbrCollection destList, int intStartIndex)
		{
			//編集フラグが「追加、変更」の行位置をすべて格納するInt配列
			int[] intArrayPos = null;
			// Counts how many target positions were collected; it also serves as the next write
			// index into intArrayPos while collecting.
			int intListPos = 0;

			//戻り値の返却変数
			int intResultCount = 0;

            //インデックスの開始位置が、一覧の最後以降は何もしない
			if (intStartIndex <= destList.Count - 1)
			{
				//引数の開始位置からループする
				for (int intCounter = intStartIndex; intCounter <= (destList.Count - 1); intCounter++)
				{
					// Only rows flagged Appended or Modified at or after intStartIndex become
					// overwrite targets. All other rows in the list are left untouched.
					if (destList[intCounter].EditFlag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended
						|| destList[intCounter].EditFlag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified)
					{
						//位置格納用のInt配列に現在ポジションを格納
						Array.Resize(ref intArrayPos, intListPos + 1);
						// The array grows by one slot per match, so it holds the target row
						// indexes in ascending order.
						intArrayPos[intListPos] = intCounter;

						//配列のポジションカウントをインクリメント
						intListPos++;
					}
				}

				//上書き更新対象となるデータが存在する場合
				if (intListPos > 0)
				{
					//第一引数の編集フラグを参照しながらループ
					foreach (SrcClass.CAbbr item in sourceList)
					{
						//編集フラグの値を取得
						switch (item.EditFlag)
						{
							#region V511s編集フラグ：追加、変更
							//更新の場合は、既存データの行を更新する
							case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended:		//追加
							// Each added or changed source entry that passes the send-mode check
							// takes the next target row in order. Example: targets at rows 3 and
							// 4, and a source of A Appended, B Deleted, C Modified, D Appended. A
							// overwrites row 3 and C overwrites row 4. D is skipped because all
							// targets are used, and 2 is returned.
							case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified:	//変更
							{
                                // Source entries rejected by the send-mode check do not use up a
                                // target row. The second test stops writes once every collected
                                // position has been filled.
                                if (IsEnableSendMode(item) && intResultCount < intListPos)
                                {
                                    //取得した位置データと対象となる更新行を特定
                                    DstClass.CAbbr updateRow = destList[intArrayPos[intResultCount]];
                                    // updateRow is non-null, so ConvertItem overwrites that
                                    // existing list object in place instead of replacing it. Its
                                    // EditFlag also ends up mapped from the source entry.
                                    ConvertItem(item, ref updateRow);

                                    // The count of rows overwritten doubles as the index of the
                                    // next target position.
                                    intResultCount++;
                                }
								break;
							}
							#endregion

							#region V511s編集フラグ：削除、エラー、なし
							// Deleted, error and unchanged entries are ignored and take no target
							// row. Any other flag value also matches no case and is skipped.
							case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted:  //削除
							case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError:   //エラー
							case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered:    //なし
								//何も処理しない
								break;
							#endregion
						}
					}
				}
			}
			// If intStartIndex is above destList.Count - 1, this returns 0. For example, with
			// Count 5 and a start of 5, no row is examined.
			return intResultCount;
        }

        /// <summary>
        /// SendModeが周辺機連携であるか確認する
        /// </summary>
        /// <param name="source">確認対象のデータ</param>
        /// <returns>true:編集対象</returns>
        private static bool IsEnableSendMode(SrcClass.CAbbr source)
        {
            // Only NotRegistered excludes an entry; every other send mode, including ones not
            // named here, counts as enabled.
            DataObjectV511s.Device.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();
            switch (sendMode)
            {
                case DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered:         //機密拠点
                    return false;
                default:
                    return true;
            }
        }


		/// <summary>
		/// V511sCAbbrからV79CAbbrへの変換
		/// </summary>
		/// <param name="source">変換対象となる、V511sCAbbr</param>
		/// <param name="dest">変換結果の格納先となる、V79CAbbr</param>
		/// <returns>変換後のV79CAbbr</returns>
		public static DstClass.CAbbr ConvertItem(SrcClass.CAbbr source, ref DstClass.CAbbr dest)
		{
            // With an existing dest the fields are written in place. Anything this method does not
            // assign keeps its earlier value.
            if (dest == null) dest = new DstClass.CAbbr();

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            #region ReferLicence
            // ReferLicence is always replaced with a new object that has fixed use-type and group
            // values. Only the reference level comes from the source.
            dest.ReferLicence = new DstClass.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";
            #endregion

            #region SendConfiguration
            // The nested setting objects below are read from dest and written into, never created
            // here. So dest must already hold them, or these lines fail with a null reference.
            DstClass.Parameter.CSendConfiguration destSCfg = dest.SendConfiguration;

            destSCfg.SendGroup = source.SendConfiguration.SendGroup;

            #region NotificationMode
            DstClass.Parameter.CNotificationMode destNCfg = destSCfg.NotificationMode;

            destNCfg.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destNCfg.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            #endregion

            #region EmailInfo
            DstClass.Parameter.CEmailInfo destEInfo = destSCfg.EmailInfo;

            destEInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destEInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            #endregion

            destSCfg.TargetAddressType = source.SendConfiguration.TargetAddressType;

            #region AddressInfo
            DstClass.Parameter.CAddressInfo destAddress = destSCfg.AddressInfo;

            destAddress.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            destAddress.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            #region FtpServerMode
            DstClass.Parameter.CFtpServerMode destFtpServer = destAddress.FtpServerMode;

            destFtpServer.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFtpServer.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFtpServer.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFtpServer.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFtpServer.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFtpServer.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFtpServer.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destFtpServer.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            #endregion

            #region SmbMode
            DstClass.Parameter.CSmbMode destSmbMode = destAddress.SmbMode;

            destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            #endregion

            #region BoxMode
            DstClass.Parameter.CBoxMode destBoxMode = destAddress.BoxMode;

            destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            #endregion

            #region FaxMode
            destAddress.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            #endregion

            destAddress.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            #region SipFaxMode
            destAddress.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            #endregion

            #region IPAddressFaxMode
            DstClass.Parameter.CIPAddressFaxMode destIPAddressFaxMode = destAddress.IPAddressFaxMode;

            destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            #endregion

            #region WebDavMode
            DstClass.Parameter.CWebDavMode destWebDavMode = destAddress.WebDavMode;

            destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            #endregion

            destAddress.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            destAddress.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            #region SmimeSetting
            destAddress.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destAddress.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destAddress.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAddress.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            #endregion

            destAddress.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            #endregion
            #endregion

            #region FaxConfiguration
            DstClass.Parameter.CFaxConfiguration destFaxCfg = dest.FaxConfiguration;

            destFaxCfg.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            #region FaxCommonMode
            DstClass.Parameter.CFaxCommonMode destFaxCommon = destFaxCfg.FaxCommonMode;

            destFaxCommon.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            DstClass.Parameter.CCommLine destCommLine = destFaxCommon.CommLine;

            destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            destFaxCommon.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destFaxCommon.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destFaxCommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            //ECM OFFとV34モデムOFFが両方指定されている場合は、V34モデムOFFを解除する
            if (destFaxCommon.IsV34ModemOFF && destFaxCommon.IsEcmOFF)
            {
                destFaxCommon.IsV34ModemOFF = false;
            }

            DstClass.Parameter.CInOutSide destInOutSide = destFaxCommon.InOutSide;

            destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            destFaxCommon.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            destFaxCommon.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            #endregion

            #region FaxSendMode
            DstClass.Parameter.CFaxSendMode destFaxSend = destFaxCfg.FaxSendMode;

            destFaxSend.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destFaxSend.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destFaxSend.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destFaxSend.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destFaxSend.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            DstClass.Parameter.CTimer destTimer = destFaxSend.Timer;

            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            DstClass.Parameter.CTimeAccessValue destTimeAccess = destTimer.TimeAccessValue;

            destTimeAccess.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destTimeAccess.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            destFaxSend.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destFaxSend.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            #endregion

            #region IfaxMode
            DstClass.Parameter.CCapability destCapability = destFaxCfg.IfaxMode.Capability;

            destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            DstClass.Parameter.CResolutionCapability destResolution = destCapability.ResolutionCapability;

            // The source resolution flags are strings and are turned into booleans through
            // ChengeBoolean.
            destResolution.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destResolution.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destResolution.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destResolution.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destResolution.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            DstClass.Parameter.CPaperCapability destPaper = destCapability.PaperCapability;

            destPaper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destPaper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destPaper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            DstClass.Parameter.CCompression destCompression = destCapability.Compression;

            destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            #endregion
            #endregion

			// Set after all other fields, so the mapped flag is the one the caller sees.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}

        /// <summary>
        /// An empty string gives false. Other text is parsed by Convert.ToBoolean, which accepts
        /// "true" or "false" in any case, returns false for null and throws FormatException for any
        /// other value.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            return (strParam == "") ? false : System.Convert.ToBoolean(strParam);
        }

		/// <summary>
		/// V511sCAbbrCollectionからV79CAbbrCollectionへの変換（リフレクションによる転送）
		/// </summary>
		/// <param name="sourceList">変換対象となる、V511sCAbbrCollection</param>
		/// <returns>変換後のV79CAbbrCollection</returns>
		public static DstClass.CAbbrCollection Convert(SrcClass.CAbbrCollection sourceList)
		{
			// Unlike CreateCollection, no send-mode filter is applied, so the result has one entry
			// per source entry.
			DstClass.CAbbrCollection reslutList = new DstClass.CAbbrCollection();

			foreach (SrcClass.CAbbr item in sourceList)
			{
				reslutList.Add(Convert(item));
			}
			return reslutList;
		}

		/// <summary>
		/// V511sCAbbrからV79CAbbrへの変換（リフレクションによる転送）
		/// </summary>
		/// <param name="source">変換対象となる、V511sCAbbr</param>
		/// <returns>変換後のV79CAbbr</returns>
		public static DstClass.CAbbr Convert(SrcClass.CAbbr source)
		{
			DstClass.CAbbr dest = new DstClass.CAbbr();
			// Defaults are applied before the copy, so any destination field the reflection copy
			// does not fill keeps its default.
			dest.SetDefault(true);

			// Transfer takes an Object by ref. Because CAbbr is compared with null elsewhere and
			// is therefore a reference type, destObj and dest refer to the same instance.
			Object destObj = dest;
			CTransferByReflection.Transfer(source, ref destObj, CTransferByReflection.CopyMethod.PropToField);

			// Runs after the reflection copy, so the mapped edit flag overrides whatever the copy
			// wrote to EditFlag.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}

    }
}
