
/*
 * Converts V79 user-authentication records into V521 objects, either as a new collection or by
 * overwriting chosen entries of an existing one. CreateCollection and MoveCollection pass each
 * source record to ConvertItem. ConvertItem builds the user setting with ConvertAuthUserSetting
 * and rebuilds the counter lists with ConvertTypeCounter and ConvertSizeCounter. The CAppOption
 * argument is handed down this chain and is read only where the three print-type function limits
 * are converted. Each Convert method takes an optional destination: when it is null a new object
 * is created, otherwise the given object is written in place and returned.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV521.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV521.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter;

	/// <summary>
	/// ユーザー認証のデータコンバートを行うクラスです。
	/// </summary>
	public class CUser
	{
		/// <summary>
		/// 指定された認証情報を取得するコレクションのデータをV521に合わせて変換します。
		/// </summary>
		/// <param name="sourceList">変換元のV74. CUserInfoCollection クラスのインスタンス。</param>
		/// <returns>変換した V521. CUserInfoCollection クラスのインスタンス。</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
		{
			// The result holds one converted entry per source entry, in the enumeration order of
			// sourceList; an empty source gives an empty collection.
			CUserInfoCollection destList = new CUserInfoCollection();
			foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo item in sourceList)
			{
				// Passing null as the destination makes ConvertItem allocate a new V521 record for
				// every source record; a null source item is added as a null entry, because
				// ConvertItem returns null for it.
				destList.Add(ConvertItem(item, null, oAppOption));
			}
			return destList;
		}

		/// <summary>
		/// 既存のコレクションに新しい情報の更新を行います。
		/// </summary>
		/// <param name="sourceList">更新したい情報を持っている V74. CUserInfoCollection クラスのインスタンス。</param>
		/// <param name="destList">更新される先の V521. CUserInfoCollection クラスのインスタンス。</param>
		/// <param name="intStartIndex">更新するデータのコレクション内での開始位置。</param>
		/// <returns>更新した情報の数。</returns>
		public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
		{

			// Holds the destination indices that may be overwritten; Array.Resize grows it by one
			// per match, so it stays null until the first match.
			int[] aNewIndex = null;
			int i = 0;
			// Counts matching destination slots in the first pass, then is reset and reused to
			// count the source entries written, which is the value returned.
			int intUpdatedCount = 0;
				// Nothing is written and 0 is returned when intStartIndex is past the last index.
				if (intStartIndex <= destList.Count - 1)
				{
					// Example: with five destination entries, intStartIndex 2, and flags Modified,
					// some other flag, and Appended at indices 2, 3 and 4, the collected indices
					// are 2 and 4.
					for (i = intStartIndex; i <= destList.Count - 1; i++)
					{
						switch (destList[i].EditFlag)
						{
							case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended:
							case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified:
								System.Array.Resize(ref aNewIndex, intUpdatedCount + 1);
								aNewIndex[intUpdatedCount] = i;
								intUpdatedCount += 1;
						    break;
						}
					}
					// With no matching slot the source is never enumerated and 0 is returned.
					if (intUpdatedCount > 0)
					{
						intUpdatedCount = 0;
						// Source entries are paired with the collected slots strictly by order:
						// the first qualifying source entry goes to the first collected index, the
						// second to the second, and so on.
						foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo item in sourceList)
						{
							switch (item.EditFlag)
							{
								case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
								case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
								case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
									// Once all collected slots are used, this break only leaves
									// the switch, so the loop runs on but writes nothing more;
									// continuing the example, a third qualifying source entry is
									// skipped and the method returns 2.
									if (intUpdatedCount >= aNewIndex.Length) break;
									// The return value is discarded because the existing
									// destination object is modified in place; destList itself is
									// never reassigned even though it is passed by ref.
									ConvertItem(item, destList[aNewIndex[intUpdatedCount]], oAppOption);
									intUpdatedCount += 1;
							    break;
							}
						}
					}
				}
			return intUpdatedCount;
		}

		/// <summary>
		/// v74のユーザー認証情報を 521 形式のデータコンバート行います。
		/// </summary>
		/// <param name="source">変換元のv74. CUserInfo クラスのインスタンス。</param>
		/// <param name="dest">変換先のv521. CUserInfo クラスのインスタンス。Nothing の場合は新しいインスタンスの作成と戻り値として返します。</param>
		/// <returns>変換した v521. CUserInfo クラスのインスタンス。</returns>
		public static CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
		{

			// A null source yields null and leaves dest untouched.
			if (source == null)
			{
				return null;
			}

			if (dest == null)
			{
				dest = new CUserInfo();
			}
				// A ref argument needs a variable; passing this null one makes
				// ConvertAuthUserSetting create a new setting, so an existing dest.AuthUserSetting
				// is replaced rather than updated.
				DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
				// This must run before the card-auth and refer-licence steps below, because they
				// write into the setting assigned here and would otherwise be overwritten by it.
				dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);
				if (source.UserAuthData != null)
				{
						// The match is an exact, case-sensitive string comparison; for any other
						// method dest.UserAuthData is left as it was.
						switch (source.UserAuthData.DeviceAuthMethod)
						{
							case "CardAuth":
								dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
								dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
								dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
								dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
								dest.UserAuthData.CardType = source.UserAuthData.CardType;
								// CardAuthData comes from the source user setting, not from
								// UserAuthData, and is written to the newly converted setting.
								dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
						    break;
						}
				}
				// When the source has no counter, dest.AuthCounter is kept as it was; the
				// refer-level copy and the group list below also run only in this case, because
				// they sit inside this block.
				if (source.AuthCounter != null)
				{

					// A new counter object replaces any existing one, so the counter lists are
					// rebuilt rather than merged.
					dest.AuthCounter = new CAuthCounter();
						dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
						dest.AuthCounter.UserType = source.AuthCounter.UserType;

						//トータルカウンターのコピー
						int i = 0;
						dest.AuthCounter.TotalCounterList = new CTypeCounterCollection();
						// Each counter list is copied element by element in order; an empty source
						// list gives an empty destination list.
						for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
						{
							// A fresh null local for each element makes ConvertTypeCounter return
							// a new object every time instead of reusing one.
							DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
							dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
						}
						//コピーカウンターのコピー
						dest.AuthCounter.CopyCounterList = new CTypeCounterCollection();
						for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
							dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
						}
						//プリントカウンター
						dest.AuthCounter.PrintCounterList = new CTypeCounterCollection();
						for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
							dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
						}
						//スキャン＆FAXカウンター
						dest.AuthCounter.ScanFaxCounterList = new CTypeCounterCollection();
						for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
							dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
						}
						//トータル用紙サイズカウンター
						dest.AuthCounter.TotalSizeCounterList = new CSizeCounterCollection();
						for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
							dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
						}



						dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
						dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

						CUserReferLicenceGroup objCUserReferLicenceGroup = default(CUserReferLicenceGroup);
						// Twenty groups numbered "1" to "20" are appended to the group list of the
						// new setting; no group data is read from the source.
						for (i = 1; i <= 20; i++)
						{
							objCUserReferLicenceGroup = new CUserReferLicenceGroup();
							objCUserReferLicenceGroup.ReferGroupNo = i.ToString();
							dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(objCUserReferLicenceGroup);
						}

				}

				// The V79 edit flag is translated by CCommon.GetEditFlag and set after all content
				// has been copied.
				dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
				dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

			return dest;
		}

		/// <summary>
		/// v74のユーザー情報を 521 形式のデータコンバート行います。
		/// </summary>
		/// <param name="source">変換元のV74. CAuthUserSetting クラスのインスタンス。</param>
		/// <param name="dest">変換先のV521. CAuthUserSetting クラスのインスタンス。Nothing の場合は新しいインスタンスの作成と戻り値として返します。</param>
		/// <returns>変換した v521. CAuthUserSetting クラスのインスタンス。</returns>
		public static CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
		{

			// Because dest is passed by ref, a newly created setting is stored in the caller's
			// variable as well as returned.
			if (dest == null)
			{
				dest = new CAuthUserSetting();
			}

				// source is read without a null check, so it must be non-null.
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

				//アカウント停止の設定
				dest.AccountStop = source.AccountStop;

					// Nested parts such as TotalPrint and FunctionLimit are not created here;
					// their values are written into the objects dest already holds.
					dest.TotalPrint.Limit = source.TotalPrint.Limit;
					dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

				//BWプリント
					dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
					dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
					dest.BwPrint.Limit = source.BwPrint.Limit;
				//フルカラープリント
					dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
					dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
					dest.ColorPrint.Limit = source.ColorPrint.Limit;
				//カラー送信設定
				dest.ColorSend.IsSend = source.ColorSend.IsSend;

				//機能制限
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
					// Only these three print-type limits go through
					// CCommon.ConvertFunctionLimitV79toV521forPrint with the app options; the scan
					// and fax limits below are copied unchanged.
					dest.FunctionLimit.EnableCopy2 = V79toV521.Common.CCommon.ConvertFunctionLimitV79toV521forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
					dest.FunctionLimit.EnablePrint2 = V79toV521.Common.CCommon.ConvertFunctionLimitV79toV521forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
					dest.FunctionLimit.EnablePrintSend2 = V79toV521.Common.CCommon.ConvertFunctionLimitV79toV521forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
					dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
					dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

				//ボックスNo.制限設定
					// Both pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied.
					dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
					dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
					dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
					dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

			return dest;

		}

		/// <summary>
		/// Copies the counter type and count into dest, creating dest when it is null; through ref,
		/// the caller's variable receives the new object too.
		/// </summary>
		public static CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
		{
			if (dest == null)
			{
				dest = new CTypeCounter();
			}
				dest.CounterType = source.CounterType;
				dest.Count = source.Count;
			return dest;
		}

		/// <summary>
		/// Copies the size code and count into dest, creating dest when it is null; source must be
		/// non-null.
		/// </summary>
		public static CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
		{
			if (dest == null)
			{
				dest = new CSizeCounter();
			}
				dest.SizeCode = source.SizeCode;
				dest.Count = source.Count;
			return dest;
		}


	}
}
