/*
 * Exposes V23 to V30 conversions for user info: the collection, a single user, and its auth user
 * setting, type counter and size counter parameters. Each method forwards its arguments unchanged
 * to the same-named method of the DataConvertV30 UserAuth CUser converter and returns that result.
 * No checks or defaults are added here.
 */
using System;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;

using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V23toV30.UserAuth
{
	public class CUser
	{
		#region ConvertItem

		/// <summary>
		/// CUserInfoCollection
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList)
		{
			// Builds nothing itself; the V30 collection comes from the converter and no
			// destination is passed.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList);
		}

		/// <summary>
		/// CUserInfoCollection(リスト)
		/// </summary>
		/// <param name="sourceList"></param>
		/// <param name="destList"></param>
		/// <param name="intStartIndex"></param>
		/// <returns></returns>
		public static Int32 	MoveCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList
				, ref CUserInfoCollection destList, Int32 intStartIndex)
		{
			// The ref destList and the start index go through as given, and the converter's Int32
			// result is returned unchanged.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, ref destList, intStartIndex);
		}

		/// <summary>
		/// CUserInfo
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static CUserInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo source, CUserInfo dest)
		{
			// dest is passed by value here, not by ref, so the caller's variable is never replaced
			// by this call; use the returned CUserInfo.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest);
		}
		#endregion

		#region Parameter
		/// <summary>
		/// ConvertAuthUserSetting
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest)
		{
			// The auth user setting travels with a ref dest, so the converter may replace the
			// caller's setting object.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref dest);
		}

		/// <summary>
		/// ConvertTypeCounter
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
		{
			// This uses the same ref pattern as ConvertAuthUserSetting, applied to the type
			// counter.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, ref dest);
		}

		/// <summary>
		/// ConvertSizeCounter
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
		{
			// This uses the same ref pattern again for the size counter, returning the converter's
			// CSizeCounter unchanged.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, ref dest);
		}
		#endregion

	}
}
