/*
 * Converts V23 user information, its collection and its auth-user-setting, type-counter and
 * size-counter parameters into V719 objects through V30. The V23-to-V30 step never sees the app
 * option; the methods that take oAppOption hand it only to the V30-to-V719 step. The type and size
 * counter methods take no app option at all.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using ConvertV3 = DRADEVIO.bt.psa.v3.DataConvertV30;
using DataObjectV3 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataObjectV4 = DRADEVIO.bt.psa.v4.DataObjectV719;
using ConvertV4 = DRADEVIO.bt.psa.v4.DataConvertV719;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V23toV719.UserAuth
{
  public class CUser
  {
	public static DataObjectV4.Device.UserAuth.CUserInfoCollection CreateCollection( DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption )
	  {
	  DataObjectV3.Device.UserAuth.CUserInfoCollection Temp30List = null;
	  // The V30 step gets only the source list, so the app option cannot affect the intermediate
	  // collection.
	  Temp30List = ConvertV3.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( sourceList );

	  return ConvertV4.UnityToUnity.V30toV719.UserAuth.CUser.CreateCollection( Temp30List, oAppOption );
	  }


	/// <summary>
	/// The V30 step builds a complete intermediate collection with CreateCollection. Only the V719
	/// step moves items into destList starting at intStartIndex, and its int result is returned as
	/// is.
	/// </summary>
	public static int MoveCollection( DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV4.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption )
	  {
	  DataObjectV3.Device.UserAuth.CUserInfoCollection Temp30List = null;
	  Temp30List = ConvertV3.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( sourceList );

	  return ConvertV4.UnityToUnity.V30toV719.UserAuth.CUser.MoveCollection( Temp30List, ref destList, intStartIndex, oAppOption );
	  }

	public static DataObjectV4.Device.UserAuth.CUserInfo ConvertItem( DataObjectV23.Device.UserAuth.CUserInfo source, DataObjectV4.Device.UserAuth.CUserInfo dest, CAppOption oAppOption )
	  {
	  DataObjectV3.Device.UserAuth.CUserInfo temp30 = null;
	  // temp30 is null going in, so the result comes from the return value; dest is passed by
	  // value, so the caller's reference is not reassigned.
	  temp30 = ConvertV3.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( source, temp30 );

	  return ConvertV4.UnityToUnity.V30toV719.UserAuth.CUser.ConvertItem( temp30, dest, oAppOption );
	  }

	public static DataObjectV4.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting( DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV4.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption )
	  {
	  DataObjectV3.Device.UserAuth.Parameter.CAuthUserSetting Temp30 = null;
	  // Temp30 is passed by ref while null and then set from the return value, the same pattern
	  // the counter methods below follow.
	  Temp30 = ConvertV3.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( source, ref Temp30 );

	  // dest is by ref, so the caller's variable may point to a different object afterwards.
	  return ConvertV4.UnityToUnity.V30toV719.UserAuth.CUser.ConvertAuthUserSetting( Temp30, ref dest, oAppOption );
	  }

	public static DataObjectV4.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter( DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV4.Device.UserAuth.Parameter.CTypeCounter dest )
	  {
	  DataObjectV3.Device.UserAuth.Parameter.CTypeCounter Temp30 = null;
	  Temp30 = ConvertV3.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( source, ref Temp30 );

	  return ConvertV4.UnityToUnity.V30toV719.UserAuth.CUser.ConvertTypeCounter( Temp30, ref dest );
	  }

	public static DataObjectV4.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter( DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV4.Device.UserAuth.Parameter.CSizeCounter dest )
	  {
	  DataObjectV3.Device.UserAuth.Parameter.CSizeCounter Temp30 = null;
	  Temp30 = ConvertV3.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( source, ref Temp30 );

	  return ConvertV4.UnityToUnity.V30toV719.UserAuth.CUser.ConvertSizeCounter( Temp30, ref dest );
	  }
  }
}
