/*
 * Converts V30 user information, its collection and its auth-user-setting, type-counter and
 * size-counter parameters down to V20 through V23. No app option is involved in this direction,
 * and each call holds its V23 object only in a local. A null dest is passed on unchanged rather
 * than replaced here.
 */
using DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject;
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using ConvertV2 = DRADEVIO.bt.psa.v2.DataConvertV23;
using DataObjectV3 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataObjectV4 = DRADEVIO.bt.psa.v4.DataObjectV719;
using ConvertV4 = DRADEVIO.bt.psa.v4.DataConvertV719;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV20.UserAuth
{
  public class CUser
  {
	public static DataObjectV2.Device.UserAuth.CUserInfoCollection CreateCollection( DataObjectV3.Device.UserAuth.CUserInfoCollection sourceList )
	  {
	  DataObjectV23.Device.UserAuth.CUserInfoCollection Temp23List = null;
	  // The V23 list is built in full before the V20 collection is created from it.
	  Temp23List = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( sourceList );

	  return  ConvertV2.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection( Temp23List );
	  }


	public static int MoveCollection( DataObjectV3.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV2.Device.UserAuth.CUserInfoCollection destList, int intStartIndex )
	  {
	  DataObjectV23.Device.UserAuth.CUserInfoCollection Temp23List = null;
	  // Moving still builds a whole V23 list through CreateCollection. Only the V23-to-V20
	  // MoveCollection places items into destList starting at intStartIndex, and its int result is
	  // returned as is.
	  Temp23List = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( sourceList );

	  return  ConvertV2.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection( Temp23List, ref destList, intStartIndex );
	  }

	public static DataObjectV2.Device.UserAuth.CUserInfo ConvertItem( DataObjectV3.Device.UserAuth.CUserInfo source, DataObjectV2.Device.UserAuth.CUserInfo dest )
	  {
	  DataObjectV23.Device.UserAuth.CUserInfo Temp23 = null;
	  // Temp23 is null and passed by value, so the result is read only from the return value.
	  Temp23 = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem( source, Temp23 );

	  // dest is not by ref, so the caller keeps its own reference whatever the converter returns.
	  return ConvertV2.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem( Temp23, dest );
	  }

	public static DataObjectV2.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting( DataObjectV3.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV2.Device.UserAuth.Parameter.CAuthUserSetting dest )
	  {
	  DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting Temp23 = null;
	  // Temp23 goes in by ref while null and is then set from the return value, as in the counter
	  // methods below.
	  Temp23 = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting( source, ref Temp23 );

	  // With dest by ref, the caller's variable may be reassigned by the V20 converter.
	  return ConvertV2.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting( Temp23, ref dest );
	  }

	public static DataObjectV2.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter( DataObjectV3.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV2.Device.UserAuth.Parameter.CTypeCounter dest )
	  {
	  DataObjectV23.Device.UserAuth.Parameter.CTypeCounter Temp23 = null;
	  Temp23 = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter( source, ref Temp23 );

	  return ConvertV2.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter( Temp23, ref dest );
	  }

	public static DataObjectV2.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter( DataObjectV3.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV2.Device.UserAuth.Parameter.CSizeCounter dest )
	  {
	  DataObjectV23.Device.UserAuth.Parameter.CSizeCounter Temp23 = null;
	  Temp23 = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter( source, ref Temp23 );

	  return ConvertV2.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter( Temp23, ref dest );
	  }
  }
}
