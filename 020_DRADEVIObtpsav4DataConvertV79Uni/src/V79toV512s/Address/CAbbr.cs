/*
 * Converts V79 abbreviated-dial address entries into V512s entries along two paths. ConvertItem
 * copies field by field; CreateCollection and MoveCollection use it and drop entries whose send
 * mode is NotRegistered. Convert fills defaults, copies by reflection and keeps every entry.
 * MoveCollection does not append: it writes converted sources, in order, into existing destination
 * slots from a start index onward whose edit flag is NotRegistered or Registered. Every path
 * finishes by mapping the V79 edit flag through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV512s.Common;
using DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV512s.Address
{
    /// <summary>
    /// 短縮データコンバートクラス
    /// </summary>
	public class CAbbr
	{
        /// <summary>
        /// コレクション生成
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換先</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            // Filtered-out entries are skipped rather than left as gaps, so the result can be
            // shorter than the source. Later entries then move to lower positions.
            var destList = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source in sourceList)
            {
                // This is reset to null on each pass so that ConvertItem allocates a new entry
                // instead of overwriting the one added last time.
                DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr dest = null;
                if(IsEnableSendMode(source))
                {
                    destList.Add(ConvertItem(source,ref dest));
                }
            }
            return destList;
        }
        /// <summary>
        /// コレクション移動
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <param name="destList">変換先</param>
        /// <param name="intStartIndex">開始位置</param>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // intIndexList holds the destination positions that may receive data, and intEditCount
            // is its length. intExecCount counts the slots actually written and is the return
            // value.
            int[] intIndexList = null;
            int intEditCount = 0;
            int intExecCount = 0;

            // This is the same collection object as destList, so entries are changed in place and
            // the caller's reference is never reassigned.
            DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection currentList = destList;
            
            //マシンアドレス帳の件数の方が少ない場合
            if (intStartIndex <= currentList.Count - 1)
            {
                //未編集のデータ数取得
                for (int intLoopCnt = intStartIndex; intLoopCnt <= currentList.Count - 1; intLoopCnt++)
                {
                    // Only slots flagged NotRegistered or Registered are collected, and other
                    // flags fall through untouched. For example, with intStartIndex 2, a count of
                    // 5 and flags NotRegistered, Modified, Registered at positions 2 to 4,
                    // intIndexList becomes {2, 4} and intEditCount becomes 2.
                    switch (currentList[intLoopCnt].EditFlag)
                    {
                        case CEnumDefine.EEditFlag.NotRegistered:  //空白データ
                        case CEnumDefine.EEditFlag.Registered:   //ロックデータ
                            {
                                //配列サイズを拡張
                                int[] intStrList = intIndexList;
                                // The array is reallocated one element larger on each hit. The
                                // copy brings over the earlier positions, because the old length
                                // equals intEditCount and so is smaller than the new size.
                                intIndexList = new int[intEditCount + 1];
                                if (intStrList != null)
                                {
                                    Array.Copy(intStrList, intIndexList, Math.Min(intEditCount + 1, intStrList.Length));
                                }

                                //位置を配列に設定
                                intIndexList[intEditCount] = intLoopCnt;

                                //件数加算
                                intEditCount++;
                                break;
                            }
                    }
                }

                //編集データ数
                if (intEditCount > 0)
                {
                    //変換元リスト分処理
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source in sourceList)
                    {
                        // Sources flagged Registered, Appended or Modified are candidates, and any
                        // other flag is passed over without using a slot.
                        switch (source.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended://新規データ
                            case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified://編集テータ
                                {
                                    // Slots are used in ascending order until they run out, and
                                    // later sources are dropped. A source rejected by
                                    // IsEnableSendMode does not use a slot. For example, with
                                    // slots {2, 4} and three eligible sources, the first two go to
                                    // positions 2 and 4 and the method returns 2.
                                    if (intExecCount < intIndexList.Length && IsEnableSendMode(source))
                                    {
                                        //変換先変更
                                        var Address = currentList[intIndexList[intExecCount]];

                                        //コンバート
                                        ConvertItem(source, ref Address);

                                        //件数加算
                                        intExecCount++;
                                        break;
                                    }
                                    else
                                    {
                                        // Both branches only leave the switch, so the loop still
                                        // moves on to the next source.
                                        break;
                                    }
                                }
                        }

                    }
                }
            }
            //変換件数取得
            return intExecCount;
        }

        /// <summary>
        /// V79→V512s　アドレス帳サービス未対応の「ToDesktop」と「ToIkey」は削除する
        /// </summary>
        /// <param name="source">V79のアドレス帳個別データ</param>
        /// <returns>true:出力対象にする　false:出力対象から削除する</returns>
        /// <remarks></remarks>
         private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source)
        {
            // Only the NotRegistered send mode is excluded; every other value that
            // WhatIsMySendMode returns keeps the entry.
            var sendMode = source.WhatIsMySendMode();
            
            switch(sendMode)
            {
                // アドレス帳サービスの送り先に対応していない
                case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered: 
                    return false;
                default:
                    return true;
            }

        }

        /// <summary>
        /// 1件コンバートする
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
		public static DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr dest)
        {
            // When dest is null, a new entry is created and also handed back to the caller through
            // ref. Otherwise the caller's existing object is overwritten, and that same object is
            // returned.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr();
            }

            //各クラスにコンバートを実装
			{
				DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr withBlock = dest;
					withBlock.AbbrNo = source.AbbrNo;
					withBlock.Name = source.Name;
					withBlock.SearchKey = source.SearchKey;
					withBlock.IsWellUse = source.IsWellUse;
					withBlock.EnableCommunicationSetting = source.EnableCommunicationSetting;

					// ReferLicence is replaced rather than filled. UseReferLicence is fixed to
					// "Level" and ReferGroupNo to "0", so only the permitted level comes from the
					// source and the source's group number is not carried over.
					withBlock.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.Parameter.CReferLicence();
					withBlock.ReferLicence.UseReferLicence = "Level";
					withBlock.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
					withBlock.ReferLicence.ReferGroupNo = "0";
					{
						// The nested objects from SendConfiguration downward are read from dest
						// and never created here, so they must already be non-null on the
						// destination entry.
						var withBlock1 = withBlock.SendConfiguration;
							withBlock1.SendGroup = source.SendConfiguration.SendGroup;
							{
								var withBlock2 = withBlock1.NotificationMode;
									withBlock2.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
									withBlock2.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
							}

							{
								var withBlock3 = withBlock1.EmailInfo;
									withBlock3.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
									withBlock3.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
							}
							withBlock1.TargetAddressType = source.SendConfiguration.TargetAddressType;
							{
								var withBlock4 = withBlock1.AddressInfo;
									// Each destination-specific block below is copied whatever
									// SendMode holds, so data for inactive send modes is carried
									// over as well.
									withBlock4.SendMode = source.SendConfiguration.AddressInfo.SendMode;
									withBlock4.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
									{
										var withBlock5 = withBlock4.FtpServerMode;
											withBlock5.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
											withBlock5.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
											withBlock5.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
											withBlock5.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
											withBlock5.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
											withBlock5.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
											withBlock5.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
											withBlock5.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
									}

									{
										var withBlock6 = withBlock4.SmbMode;
											withBlock6.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
											withBlock6.User = source.SendConfiguration.AddressInfo.SmbMode.User;
											withBlock6.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
											withBlock6.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
									}

									{
										var withBlock7 = withBlock4.BoxMode;
											withBlock7.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
											withBlock7.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
									}
									{
										var withBlock8 = withBlock4.FaxMode;
											withBlock8.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
									}
									{
										var withBlock9 = withBlock4.IfaxMode;
											withBlock9.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
									}
									{
										var withBlock10 = withBlock4.SipFaxMode;
											withBlock10.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
									}
									{
										var withBlock11 = withBlock4.IPAddressFaxMode;
											withBlock11.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
											withBlock11.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
									}
									{
										var withBlock12 = withBlock4.WebDavMode;
											withBlock12.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
											withBlock12.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
											withBlock12.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
											withBlock12.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
											withBlock12.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
											withBlock12.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
											withBlock12.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
									}
									withBlock4.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
									withBlock4.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
									withBlock4.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
									withBlock4.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
									withBlock4.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
									withBlock4.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
									//既存処理のままではコンバートされないので明示的に代入
									withBlock4.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
							}
					}

					//FaxConfiguration
					{
					    var withBlock13 = withBlock.FaxConfiguration;
						//NetworkFaxMode
						//2014.10.01 機種情報追加 ここから
						withBlock13.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
						//2014.10.01 機種情報追加 ここまで

						//FaxCommonMode
						{
							var withBlock14 = withBlock13.FaxCommonMode;
							withBlock14.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
							{
							    var withBlockLine = withBlock14.CommLine;
								withBlockLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
								withBlockLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
							}
							withBlock14.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
							withBlock14.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
							withBlock14.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
							// ECM cannot stay off while the V.34 modem is still on, so in that
							// case ECM is forced back on. For example, source IsEcmOFF true with
							// IsV34ModemOFF false gives IsEcmOFF false. If both are true, the
							// value stays true.
							if (withBlock14.IsV34ModemOFF == false && withBlock14.IsEcmOFF == true)
							{
							    withBlock14.IsEcmOFF = false;
							}
							{
							    var withBlock15 = withBlock14.InOutSide;
								withBlock15.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
								withBlock15.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
							}
							withBlock14.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
							withBlock14.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
						}

						//FaxSendMode
						{
                            var withBlock16 = withBlock13.FaxSendMode;
							withBlock16.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
							withBlock16.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
							withBlock16.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
							withBlock16.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
							withBlock16.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
							{
							    var withBlock17 = withBlock16.Timer;
								withBlock17.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
								// 日にち指定－－－通常
								{
								    var withBlock18 = withBlock17.TimeAccessValue;
									// Only the hour and minute of the timer are copied, and the
									// enable flag comes from the line above.
									withBlock18.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
									withBlock18.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
								}
							}
							withBlock16.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
							withBlock16.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
						}

						//転送（インターネットFAXメール送信）
						{
						// From IfaxMode only Capability and its sub-objects are converted.
						var withBlock19 = withBlock13.IfaxMode.Capability;
							withBlock19.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

						//解像度
						{
							var withBlock20 = withBlock19.ResolutionCapability;
							// The V79 resolution flags are strings and the V512s flags are bools,
							// so each one goes through ChengeBoolean. An empty string becomes
							// false.
							withBlock20.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
							withBlock20.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
							withBlock20.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
							withBlock20.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
							withBlock20.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
						}

						//用紙サイズ
						{
						var withBlock21 = withBlock19.PaperCapability;
						// The paper-width flags already share a type, so they are assigned
						// directly.
						withBlock21.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
						withBlock21.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
						withBlock21.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
						}

						//圧縮形式
						{
						var withBlock22 = withBlock19.Compression;
							withBlock22.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
							withBlock22.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
							withBlock22.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
							withBlock22.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
						}
						}
					}

					// The edit flag is set last and converted between the two versions' enum sets
					// rather than copied.
					withBlock.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			}

            return dest;
		}

        /// <summary>
		/// boolの値を変換する
        /// </summary>
        /// <param name="strParam">値</param>
        /// <returns>変換結果</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string counts as false. For any other text, System.Convert.ToBoolean takes
            // "True" or "False" in any case with surrounding white space, returns false for null,
            // and throws FormatException for anything else.
            if (strParam == "")
            {
                return false;
            }

            return System.Convert.ToBoolean(strParam);
        }

        #region "Convert"
        /// <summary>
        /// アドレス帳短縮データ情報をコンバートする
        /// </summary>
        /// <param name="sourceList">変換元アドレス情報</param>
        /// <returns>変換先アドレス情報</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this applies no send-mode filter, so the output keeps the
            // source's count and order. An empty source gives an empty list.
            var destList = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection();

            //変換元リスト分処理
            foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// アドレス帳短縮データ情報をコンバートする
        /// </summary>
        /// <param name="source">変換元アドレス情報</param>
        /// <returns>変換先アドレス情報</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source)
		{
			// SetDefault(true) runs first so that members the reflection copy does not match still
			// start from defaults.
			var dest = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr();
			dest.SetDefault(true);

			//同一のプロパティ構造を持つ場合はリフレクションで自動変換する
			{
				// Transfer takes the target as a ref object, so dest is passed through discard.
				// Because dest itself is returned, any object Transfer puts into discard is not
				// used.
				object discard = dest;
				CTransferByReflection.Transfer(source, ref discard, CTransferByReflection.CopyMethod.FieldToProp);
				// EditFlag is set after the reflection copy so that the mapped value replaces
				// whatever the copy wrote.
				dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			}

			return dest;
		}
		
		#endregion "Convert"
    }
}
