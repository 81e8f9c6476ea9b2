// Written from the V61toV79 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V61toV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V61toV719.Common;

/// <summary>
/// ﾕｰｻﾞ関連ｺﾝﾊﾞｰﾄｸﾗｽ。
/// </summary>
public class CUser
{

	/// <summary>
	/// 指定された応答コレクションからチェックオブジェクトを生成します
	/// </summary>
	/// <param name="sourceList">取り込み元となる応答コレクション</param>
	/// <returns>チェックコレクション</returns>
	/// <remarks></remarks>
	public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection CreateCollection(CUserInfoCollection sourceList, CAppOption oAppOption, bool IsMonochrome)
	{

		//戻り値
		DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection();

		//sourceListからの変換
		// Each source becomes a new item. A Nothing entry in the source list is added as Nothing.
		foreach (CUserInfo source in sourceList)
		{
			//アイテムについては敢えて直でAddしない
			destList.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfo)source, null, oAppOption, IsMonochrome));
		}

		// Returns the new list, with one entry per source entry in source order.
		return destList;

	}

	/// <summary>
	/// 指定されたコレクションの項目が編集されていた場合、指定されたリストにマージする
	/// </summary>
	/// <param name="sourceList">取り込み元となる応答コレクション</param>
	/// <param name="destList">マージ対象となるコレクション</param>
	/// <returns>処理件数</returns>
	/// <remarks></remarks>
	public static int MoveCollection(CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption, bool IsMonochrome)
	{

		//-----------------------
		//初期設定
		//-----------------------
		int[] editIndex = null;
		// intFirstCnt is the number of target slots found and the length of editIndex.
		int intFirstCnt = 0;
		// intSecondCnt counts the sources written so far and selects the next slot. It is also the
		// return value.
		int intSecondCnt = 0;

		//-----------------------
		//ソース整理
		//-----------------------
			// A start index past the last item leaves the list untouched and makes the function
			// return 0.
			if (intStartIndex <= destList.Count - 1)
			{
				//変更または削除されている項目を抽出
				int i = default(int);
				// Scans from intStartIndex to the end. Only slots whose V719 flag is Modified or
				// Deleted become targets, collected in ascending order.
				for (i = intStartIndex; i <= destList.Count - 1; i++)
				{
					switch (destList[i].EditFlag)
					{
						case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
						case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:

							System.Array.Resize(ref editIndex, intFirstCnt + 1);
							editIndex[intFirstCnt] = i;
							intFirstCnt = intFirstCnt + 1;
					    break;
					}
				}

				//変更または削除されている項目が存在する場合のみ更新
				if (intFirstCnt > 0)
				{
					//-----------------------
					//チェックコレクション更新
					//-----------------------
					foreach (CUserInfo source in sourceList)
					{
						// Only sources flagged Appended, Deleted or Registered are written; a
						// source with any other flag is skipped.
						switch (source.EditFlag)
						{
							case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended:
							case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted:
							case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered:

								//同じ位置にある項目のパラメータを地変更する
								if (intSecondCnt >= intFirstCnt) break;
								// The k-th qualifying source overwrites the object at the k-th
								// target slot, and sources beyond the last slot are skipped by the
								// check above. Example: slots 0 and 3 with sources Registered,
								// Modified, Appended, Deleted write the first to slot 0 and the
								// third to slot 3, skip the rest, and return 2.
								ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfo)source, destList[editIndex[intSecondCnt]], oAppOption, IsMonochrome);
								intSecondCnt = intSecondCnt + 1;

						    break;
						}
					}
				}
			}

		// Returns how many slots were written. This is 0 when no slot or no source qualified.
		return intSecondCnt;

	}

	/// <summary>
	/// 指定されたコレクションの項目をコンバートする
	/// </summary>
	/// <param name="source">変換元項目</param>
	/// <param name="dest">変換先項目（省略可）</param>
	/// <returns>変換先項目</returns>
	/// <remarks></remarks>
	public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo ConvertItem(CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo dest, CAppOption oAppOption, bool IsMonochrome)
	{

		//コピー元がnullの場合nullを返す
		if (source == null) { return null; }

		//コピー先がNothingの場合は初期化
		if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo(); }

		//GUI反映

			//ユーザ認証API用
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
			// refNull1 is null, so a new setting object replaces dest.AuthUserSetting. This must
			// run before the card block, which writes CardAuthData into that new object; run the
			// other way round, that value would be overwritten here.
			dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);

			//　■ICカード情報
			if (source.UserAuthData != null)
			{
				// There is no New here, so the card fields go into whatever UserAuthData object
				// the target already holds.
					//　※2010/06/28時点ではICカードアンマネージドは「認証方法：カード認証」のみのサポートとするため切り替えロジックを追加
					if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
					{
						// Card data is copied only when the method is CardAuth. Any other method
						// leaves dest.UserAuthData unchanged and CardAuthData at the value of the
						// newly built setting.
						dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
						dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
						dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
						dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
						dest.UserAuthData.CardType = source.UserAuthData.CardType;
						// CardAuthData is read from the source's AuthUserSetting, not from its
						// UserAuthData.
						dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
					}
			}

			//　■ユーザカウンタ情報
			if (source.AuthCounter != null)
			{
				// A new counter object replaces any previous one. With no source counters, the
				// dest counters are left as they were.
				dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthCounter();
					dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
					dest.AuthCounter.UserType = source.AuthCounter.UserType;
					int collectionLoop = 0;
					// 合計カウンタ
					dest.AuthCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
					// Each of the five lists is built new and filled in source order; an empty
					// source list gives an empty one.
					for (collectionLoop = 0; collectionLoop <= source.AuthCounter.TotalCounterList.Count - 1; collectionLoop++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
						dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[collectionLoop], ref refNull2));
					}
					// コピーカウンタ
					dest.AuthCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (collectionLoop = 0; collectionLoop <= source.AuthCounter.CopyCounterList.Count - 1; collectionLoop++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
						dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[collectionLoop], ref refNull3));
					}
					// プリントカウンタ
					dest.AuthCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (collectionLoop = 0; collectionLoop <= source.AuthCounter.PrintCounterList.Count - 1; collectionLoop++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
						dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[collectionLoop], ref refNull4));
					}
					// ファクス/スキャンカウンタ
					dest.AuthCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (collectionLoop = 0; collectionLoop <= source.AuthCounter.ScanFaxCounterList.Count - 1; collectionLoop++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
						dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[collectionLoop], ref refNull5));
					}
					// 合計用紙カウンタ
					dest.AuthCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
					for (collectionLoop = 0; collectionLoop <= source.AuthCounter.TotalSizeCounterList.Count - 1; collectionLoop++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
						// Size counters copy SizeCode and Count through ConvertSizeCounter.
						dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[collectionLoop], ref refNull6));
					}

				// 　■他社ライセンス参照設定
				//'V6.1.11.0 以降変更　グループ１９、２０追加
					// The licence reference level is only carried over when the source has counter
					// data, because this block sits inside that check.
					dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
					dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
					//各グループリストを生成後AddにてCollection格納
					DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup Group = default(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup);
					// Appends twenty groups numbered "1" through "20". ReferGroupNo is the only
					// value set on them, and no group data is read from the source.
					for (int i = 1; i <= 20; i++)
					{
						Group = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup();
						Group.ReferGroupNo = i.ToString();
						// Add appends, so any entries already in this list stay ahead of the
						// twenty added here.
						dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(Group);
					}
			}

			// EditFlag comes from the source through GetEditFlag, so a slot filled by
			// MoveCollection takes the source's flag in place of Modified or Deleted.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			// The counter clear request is copied as is.
			dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


		return dest;

	}

	/// <summary>
	/// Copies the V61 user settings into dest, creating dest when it is null and handing it back
	/// through ref. The nested objects such as TotalPrint, FunctionLimit and BoxNumberLimit are
	/// written into, not created, so dest must already hold them.
	/// </summary>
	public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption, bool IsMonochrome)
	{
		if (dest == null)
		{
			dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting();
		}


			// ユーザ認証API用データーの作成
			dest.AuthNo = source.AuthNo;
			dest.UserType = source.UserType;
			dest.Address = source.Address;
			dest.UserName = source.UserName;
			dest.OverWritePassword = source.OverWritePassword;
			dest.Password = source.Password;
			dest.TargetTrackType = source.TargetTrackType;
			dest.TrackID = source.TrackID;
			dest.TrackName = source.TrackName;
			dest.IconID = source.IconID;
			dest.AccountStop = source.AccountStop;

			// 　■印刷枚数制限
				dest.TotalPrint.Limit = source.TotalPrint.Limit;
				dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

			// 　■白黒印刷枚数制限
				dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
				dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
				dest.BwPrint.Limit = source.BwPrint.Limit;

			// 　■カラー印刷枚数制限
				dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
				dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
				dest.ColorPrint.Limit = source.ColorPrint.Limit;

			// 　■カラー送信枚数制限
			dest.ColorSend.IsSend = source.ColorSend.IsSend;

			// 　■機能制限設定

				dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
				dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
				dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
				dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
				dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
				dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
				dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
				dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
				dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
				dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
				dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
				dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
				dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
				dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
				//白黒コピー・プリント・プリントセンド可効否データのカスタマイズ
				if (IsMonochrome == false)
				{
					//for Color
					dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
					dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
					dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
				}
				else
				{
					//for Monochrome
					//'コピー２
					if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
					{
						// Example: with IsMonochrome true, an EnableCopy2 of BlackOnly is stored
						// as All. Any other value is copied unchanged, and print and print send
						// follow the same rule.
						dest.FunctionLimit.EnableCopy2 = "All";
					}
					else
					{
						dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
					}
					//プリント
					if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
					{
						dest.FunctionLimit.EnablePrint2 = "All";
					}
					else
					{
						dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
					}
					//プリントセンド
					if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
					{
						dest.FunctionLimit.EnablePrintSend2 = "All";
					}
					else
					{
						dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
					}
				}
				// Scan and fax send values are copied on both colour and monochrome devices.
				dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
				dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
			// 　■ボックス数制限設定
				dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
				// Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, four
				// fields in all.
				dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
				dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
				dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


		// Returns the same object that the caller's ref variable now holds.
		return dest;

	}

	/// <summary>
	///  カウンタタイプ情報
	/// </summary>
	/// <param name="source"></param>
	/// <param name="dest"></param>
	/// <returns></returns>
	/// <remarks></remarks>
	public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
	{
		// Callers here always pass a null dest, so each counter is new. A non-null dest would be
		// overwritten in place.
		if (dest == null)
		{
			dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter();
		}

			dest.CounterType = source.CounterType;
			dest.Count = source.Count;

		return dest;

	}

	/// <summary>
	///  用紙サイズカウンタ
	/// </summary>
	/// <param name="source"></param>
	/// <param name="dest"></param>
	/// <returns></returns>
	/// <remarks></remarks>
	public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
	{
		// Works like ConvertTypeCounter but copies SizeCode and Count.
		if (dest == null)
		{
			dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter();
		}

			dest.SizeCode = source.SizeCode;
			dest.Count = source.Count;

		return dest;
	}

}
}
