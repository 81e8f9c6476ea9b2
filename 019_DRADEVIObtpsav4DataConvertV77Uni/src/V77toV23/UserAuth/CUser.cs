/*
 * Converts user-authentication users from V77 to V23: the user collection, a single user, the
 * user's auth setting, and its type and size counters. Each method runs the V77toV30 CUser
 * converter, then feeds its V30 result to the V30toV23 CUser converter. The app option reaches
 * only the first step, so any option-dependent choice is made while the V30 data is produced.
 */
using DRADEVIO.bt.psa.v4.DataObjectV77;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;

using DRADEVIO.bt.psa.v2.DataObjectV23;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV23.UserAuth
{
	/// <summary>
	/// ユーザ認証のユーザ情報を変換する処理
	/// </summary>
	public class CUser
	{
		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(
					V77toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption));
		}

		public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection destList,
			int intStartIndex, CAppOption oAppOption)
		{
			// The whole source list is converted to V30 before any element is moved into destList,
			// starting at intStartIndex. The returned int comes straight from the V30toV23
			// MoveCollection.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(
					V77toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption), ref destList, intStartIndex);
		}

		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
		{
			// The V30 step is given null as its destination and dest is passed by value, so the
			// caller should take the converted user from the return value.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(
					V77toV30.UserAuth.CUser.ConvertItem(source, null, oAppOption), dest);
		}

		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
		{
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting DestV30 = null;
			// The V30 destination is a null local dropped after the call; only dest, which is by
			// ref, and the return value reach the caller.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(
					V77toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref DestV30, oAppOption), ref dest);

		}

		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter dest)
		{
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter DestV30 = null;
			// Counter conversion needs no app option, unlike the user-level methods above.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(
					V77toV30.UserAuth.CUser.ConvertTypeCounter(source, ref DestV30), ref dest);
		}

		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter dest)
		{
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter DestV30 = null;
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(
					V77toV30.UserAuth.CUser.ConvertSizeCounter(source, ref DestV30), ref dest);
		}

	}
}
