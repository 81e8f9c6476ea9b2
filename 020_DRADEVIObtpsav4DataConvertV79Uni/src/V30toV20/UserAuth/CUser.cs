/*
 * Converts V30 user-authentication data down to V20 via V23: user-info collections, single users,
 * auth user settings, and type and size counters. Every method runs the V30-to-V23 converter and
 * feeds its output to the V23-to-V20 converter, returning that final value. Unlike the V23-to-V79
 * user conversions, no CAppOption is passed to any step here.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV20.UserAuth
{
	public class CUser
	{

		/// <summary>
		/// コレクション作成
		/// </summary>
		/// <param name="sourceList">変換元リスト</param>
		public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection sourceList)
		{
			// Only the V23 collection from the first step reaches the V20 CreateCollection.
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection list2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList);

			return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(list2);
		}


		/// <summary>
		/// リスト移動
		/// </summary>
		/// <param name="sourceList">移動元リスト</param>
		/// <param name="destList">移動先のリスト</param>
		/// <param name="intStartIndex">移動を開始するターゲット番号</param>
		/// <returns>移動完了数</returns>
		public static int MoveCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection destList, int intStartIndex)
		{
			// All of sourceList is converted to V23 first. The start index and the returned
			// moved-item count belong to the V23-to-V20 MoveCollection.
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection list2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList);

			return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(list2, ref destList, intStartIndex);
		}

		/// <summary>
		/// ユーザー認証データ
		/// </summary>
		public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo dest)
		{
			// The null second argument gives the V30-to-V23 step no existing V23 user, so the
			// returned one carries the data forward.
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo source2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, null);

			// dest goes by value, so the result comes from the return value, not from the caller's
			// variable.
			return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(source2, dest);
		}



		/// <summary>
		/// ユーザー認証設定
		/// </summary>
		public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting dest)
		{
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting source2 = null;
			// The returned V23 setting replaces source2 before it is passed on.
			source2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, ref source2);

			// dest is forwarded by ref, so the final step can assign the caller's variable;
			// nothing here replaces a null dest.
			return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(source2, ref dest);
		}
		public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
		{
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source2 = null;
			// Type and size counters follow the same null-start, return-value pattern.
			source2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(source, ref source2);

			return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(source2, ref dest);
		}
		public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
		{
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source2 = null;
			source2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(source, ref source2);

			return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(source2, ref dest);
		}

	}
}
