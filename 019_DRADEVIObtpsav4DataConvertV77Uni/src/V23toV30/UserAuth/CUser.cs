/*
 * Forwards V23 user info to the DataConvertV30 CUser converters. Collections, single users, the
 * authentication user setting, and the type and size counters each have a wrapper with the same
 * signature as the method it calls, and results are returned unchanged.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V23toV30.UserAuth
{
	public class CUser
	{
		public static psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList);
		}
		/// <summary>
		/// intStartIndex and the returned int pass through untouched, so they follow the rules of
		/// the V30 MoveCollection.
		/// </summary>
		public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList, ref psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection destList, int intStartIndex)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, ref destList, intStartIndex);
		}
		/// <summary>
		/// dest is taken by value here, so the V30 converter can fill the object it is given but
		/// cannot rebind the caller's variable; read the returned object instead.
		/// </summary>
		public static psa.v3.DataObjectV30.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo source, psa.v3.DataObjectV30.Device.UserAuth.CUserInfo dest)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest);
		}
		public static psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting source, ref psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting dest)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref dest);
		}
		/// <summary>
		/// These counter types are the same V23 and V30 classes that CTrack converts, but the calls
		/// go to the V30 layer's CUser converters, not its CTrack ones.
		/// </summary>
		public static psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source, ref psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter dest)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, ref dest);
		}
		public static psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source, ref psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter dest)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, ref dest);
		}
	}
}
