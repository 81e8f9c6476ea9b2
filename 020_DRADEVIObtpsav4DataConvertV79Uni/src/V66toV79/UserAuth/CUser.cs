/*
 * Converts user authentication records from the V66 data objects into the V79 data objects.
 * CreateCollection builds a new V79 list, while MoveCollection writes into rows that already exist
 * in a V79 list. Both call ConvertItem for each record. ConvertItem calls ConvertAuthUserSetting
 * for the settings and ConvertTypeCounter or ConvertSizeCounter for each counter entry. On
 * monochrome devices, "BlackOnly" function modes are changed to "All".
 */
#region  Imports 
#endregion

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V66toV79.UserAuth
{
    using SourceUserAuth = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth;
    using SourceParameter = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter;
    using SourceCommon = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common;
    using DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using DestParameter = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
    using DestCommon = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

	/// <summary>
	/// CUser
	/// </summary>
	/// <remarks></remarks>
	public class CUser
	{

#region  Methods 

		/// <summary>
		/// ユーザーコレクションオブジェクトを生成します
		/// </summary>
		/// <param name="sourceList">コピー元ユーザーコレクション</param>
		/// <param name="oAppOption">カスタマイズ情報</param>
		/// <param name="IsMonochrome">デバイス仕様</param>
		/// <returns>ユーザーコレクションクラスのインスタンス</returns>
		/// <remarks></remarks>
		public static DestUserAuth.CUserInfoCollection CreateCollection(SourceUserAuth.CUserInfoCollection sourceList, CAppOption oAppOption, bool IsMonochrome)
		{
			// Each converted entry is added in source order. ConvertItem gets a null destination
			// here, so every entry is a newly created object. An empty source gives an empty
			// collection, and a null source item is added as null because ConvertItem returns null
			// for it.
			DestUserAuth.CUserInfoCollection destList = new DestUserAuth.CUserInfoCollection();

			foreach (SourceUserAuth.CUserInfo source in sourceList)
			{
				destList.Add(CUser.ConvertItem(source, null, oAppOption, IsMonochrome));
			}

			return destList;
		}

		/// <summary>
		/// CUserInfoCollectionオブジェクトの内容をコピーします
		/// </summary>
		/// <param name="sourceList">コピー元</param>
		/// <param name="destList">コピー先</param>
		/// <param name="intStartIndex">コピー元の開始行インデックス(0から)</param>
		/// <param name="oAppOption">カスタマイズ情報</param>
		/// <param name="IsMonochrome">デバイス仕様</param>
		/// <remarks>destList.Countの値が自動で増えることはありません</remarks>
		public static int MoveCollection(SourceUserAuth.CUserInfoCollection sourceList, ref DestUserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption, bool IsMonochrome)
		{
			// Overwrites existing destination rows in place and never adds rows. The return value
			// is the number of rows that were overwritten.
			int[] arySelectedIndex = null;
			int intAddCollectionCount = 0;
			int intSelectCount = 0;
			int idx = default(int);
			DestCommon.CEnumDefine.EEditFlag flag = default(DestCommon.CEnumDefine.EEditFlag);

			//追加先リストの終了行が開始行より下にある場合
			if (intStartIndex <= destList.Count - 1)
			{

				//追加対象リストの選択行をかき集める
				for (idx = intStartIndex; idx <= destList.Count - 1; idx++)
				{
					// A row becomes a target only if it is at or after intStartIndex and is
					// flagged Modified or Appended. Target indexes are collected in ascending
					// order, and the array grows by one element each time.
					flag = destList[idx].EditFlag;
					if (flag == DestCommon.CEnumDefine.EEditFlag.Modified ||  flag == DestCommon.CEnumDefine.EEditFlag.Appended)
					{
						//選択されていればidxをリストに入れる
						System.Array.Resize(ref arySelectedIndex, intAddCollectionCount + 1);
						arySelectedIndex[intAddCollectionCount] = idx;
						intAddCollectionCount += 1;
					}
				}

				//追加対象アイテムが存在したら処理開始
				if (intAddCollectionCount > 0)
				{
					// Example: destination flags are [Registered, Appended, Modified, Registered]
					// and intStartIndex is 1, so the targets are rows 1 and 2. Source flags are
					// [Deleted, Registered, Modified]. Source 1 fills row 1, source 2 fills row 2,
					// and the method returns 2.
					foreach (SourceUserAuth.CUserInfo source in sourceList)
					{
						// Stops once every target row is filled; any remaining source rows are
						// ignored.
						if (intSelectCount >= intAddCollectionCount)
						{
							break;
						}
						SourceCommon.CEnumDefine.EEditFlag sourceFlag = source.EditFlag;
						// A source row with any other flag is skipped and does not use up a target
						// row.
						if (sourceFlag == SourceCommon.CEnumDefine.EEditFlag.Modified ||  sourceFlag == SourceCommon.CEnumDefine.EEditFlag.Appended ||  sourceFlag == SourceCommon.CEnumDefine.EEditFlag.Registered)
						{
							// ConvertItem fills the existing object, so the row changes without
							// its reference being replaced; destList itself is never reassigned.
							CUser.ConvertItem(source, destList[arySelectedIndex[intSelectCount]], oAppOption, IsMonochrome);
							intSelectCount += 1;
						}
					}
				}
			}

			// Returns 0 when intStartIndex is past the last row or when no row qualifies.
			return intSelectCount;
		}

		/// <summary>
		/// 内容をコピーします
		/// </summary>
		/// <param name="source">コピー元</param>
		/// <param name="dest">コピー先</param>
		/// <param name="oAppOption">カスタマイズ情報</param>
		/// <param name="IsMonochrome">デバイス仕様</param>
		/// <returns>生成されたインスタンス</returns>
		/// <remarks></remarks>
		public static DestUserAuth.CUserInfo ConvertItem(SourceUserAuth.CUserInfo source, DestUserAuth.CUserInfo dest, CAppOption oAppOption, bool IsMonochrome)
		{
			// A null source returns null even when a dest was passed in, and that dest is left
			// unchanged.
			if (source == null) { return null; }
			if (dest == null) { dest = new DestUserAuth.CUserInfo(); }

				// Because this reference is null, ConvertAuthUserSetting creates a new settings
				// object. dest.AuthUserSetting is therefore replaced, not updated, even when an
				// existing dest was passed in.
				DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
				dest.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);

				if (source.UserAuthData != null)
				{
						// Card data is copied only when the method string is exactly "CardAuth".
						// For any other value, dest.UserAuthData keeps what it already held.
						if (source.UserAuthData.DeviceAuthMethod == "CardAuth") //スタイラス認証のユーザー認証データの存在をチェックする場合のみセット
						{
							dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
							dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
							dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
							dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
							dest.UserAuthData.CardType = source.UserAuthData.CardType;
							// ConvertAuthUserSetting does not set CardAuthData. This line must
							// stay after the AuthUserSetting assignment above, or the value would
							// be written into the object that assignment replaces.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
						}
				}

				// When the source counter is null, dest.AuthCounter keeps its current value.
				// Otherwise a new counter replaces it, and each of its five lists is rebuilt with
				// new entries.
				if (source.AuthCounter != null)
				{
					dest.AuthCounter = new DestParameter.CAuthCounter();
						dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
						dest.AuthCounter.UserType = source.AuthCounter.UserType;
						int i = 0;

						dest.AuthCounter.TotalCounterList = new DestParameter.CTypeCounterCollection();
						// The loop condition i <= Count - 1 means an empty source list gives an
						// empty destination list.
						for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
							dest.AuthCounter.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
						}

						dest.AuthCounter.CopyCounterList = new DestParameter.CTypeCounterCollection();
						for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
							dest.AuthCounter.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
						}

						dest.AuthCounter.PrintCounterList = new DestParameter.CTypeCounterCollection();
						for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
							dest.AuthCounter.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
						}

						dest.AuthCounter.ScanFaxCounterList = new DestParameter.CTypeCounterCollection();
						for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
							dest.AuthCounter.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
						}

						dest.AuthCounter.TotalSizeCounterList = new DestParameter.CSizeCounterCollection();
						for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
							dest.AuthCounter.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
						}

					/// 集約リミット設定時、REFERレベル初期値の設定 '''
					// ADD 2011/01/28 本体FeliCa機能追加(障害管理票No.392)
						// ReferLicence is not copied in ConvertAuthUserSetting, so the refer level
						// is taken from the source here. This block runs only when the source has
						// an AuthCounter.
						dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
						dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
					// ADD 2011/01/28 本体FeliCa機能追加(障害管理票No.392)

					/// 個別リミット設定時、REFERグループ設定の初期化 '''
					// ADD 2011/01/05 REFERレベルUI対応(障害管理票No.376)
					// MOD 2011/03/03 集約個別対応
						DestParameter.CUserReferLicenceGroup referGroup = default(DestParameter.CUserReferLicenceGroup);
						// Appends twenty refer groups numbered "1" to "20" as strings. The
						// do-while checks its condition after each pass, so it stops once
						// referGroupNo reaches 21. The groups go into the settings object created
						// earlier in this call.
						int referGroupNo = 1;
						do
						{
							referGroup = new DestParameter.CUserReferLicenceGroup();
							referGroup.ReferGroupNo = referGroupNo.ToString();
							dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(referGroup);
							referGroupNo += 1;
						} while (!(referGroupNo > 20));
					// ADD 2011/01/05 REFERレベルUI対応(障害管理票No.376)
				}

				// The flag is mapped through the shared helper rather than assigned directly,
				// because the source and destination enums are different types.
				dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
				dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


			return dest;
		}

		/// <summary>
		/// コピーを行います
		/// </summary>
		/// <param name="source">コピー元</param>
		/// <param name="dest">コピー先</param>
		/// <param name="oAppOption">カスタマイズ情報</param>
		/// <param name="IsMonochrome">デバイス仕様</param>
		/// <returns>生成されたインスタンス</returns>
		/// <remarks></remarks>
		public static DestParameter.CAuthUserSetting ConvertAuthUserSetting(SourceParameter.CAuthUserSetting source, ref DestParameter.CAuthUserSetting dest, CAppOption oAppOption, bool IsMonochrome)
		{

			// A supplied dest is filled in place and returned; a null dest is replaced by a new
			// object, which the caller also sees through ref. Nested parts such as TotalPrint and
			// FunctionLimit are written field by field, so they must already exist on dest.
			if (dest == null) { dest = new DestParameter.CAuthUserSetting(); }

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

					dest.TotalPrint.Limit = source.TotalPrint.Limit;
					dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

					dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
					dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
					dest.BwPrint.Limit = source.BwPrint.Limit;

					dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
					dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
					dest.ColorPrint.Limit = source.ColorPrint.Limit;

					dest.ColorSend.IsSend = source.ColorSend.IsSend;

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

					//モノクロ機の場合、機能制限を「モノクロのみ」のものは「すべて」にしておく
					if ((!IsMonochrome))
					{
						// On colour devices the three per-function modes are copied unchanged.
						dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
						dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
						dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
					}
					else
					{
						// Example: a source value of "BlackOnly" becomes "All". Any other value,
						// compared exactly and case-sensitively, is copied as it is.
						if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
						{
							dest.FunctionLimit.EnableCopy2 = "All";
						}
						else
						{
							dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
						}
						if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
						{
							dest.FunctionLimit.EnablePrint2 = "All";
						}
						else
						{
							dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
						}
						if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
						{
							dest.FunctionLimit.EnablePrintSend2 = "All";
						}
						else
						{
							dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
						}
					}

					// The scan and fax-send modes are copied the same way for both device types.
					dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
					dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

					dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
					dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
					dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
					dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

			return dest;
		}

		/// <summary>
		/// プロパティをコピーします
		/// </summary>
		/// <param name="source">コピー元</param>
		/// <param name="dest">コピー先</param>
		/// <returns>生成されたインスタンス</returns>
		/// <remarks></remarks>
		public static DestParameter.CTypeCounter ConvertTypeCounter(SourceParameter.CTypeCounter source, ref DestParameter.CTypeCounter dest)
		{
			// Copies the counter type and count, creating dest when it is null. ConvertItem always
			// passes null, so each call it makes gets a new object.
			if (dest == null) { dest = new DestParameter.CTypeCounter(); }
				dest.CounterType = source.CounterType;
				dest.Count = source.Count;
			return dest;
		}

		/// <summary>
		/// プロパティをコピーします
		/// </summary>
		/// <param name="source">コピー元</param>
		/// <param name="dest">コピー先</param>
		/// <returns>生成されたインスタンス</returns>
		/// <remarks></remarks>
		public static DestParameter.CSizeCounter ConvertSizeCounter(SourceParameter.CSizeCounter source, ref DestParameter.CSizeCounter dest)
		{
			// Same as ConvertTypeCounter, but copies the paper size code and its count.
			if (dest == null) { dest = new DestParameter.CSizeCounter(); }
				dest.SizeCode = source.SizeCode;
				dest.Count = source.Count;
			return dest;
		}

#endregion

	}
}
