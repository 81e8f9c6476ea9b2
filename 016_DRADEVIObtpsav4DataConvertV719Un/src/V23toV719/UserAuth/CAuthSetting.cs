/*
 * Converts V23 user-authentication settings and Active Directory domain info into V719 form in two
 * chained steps, V23 to V30 and then V30 to V719. Each method keeps its V30 object in a local and
 * returns what the final converter returns.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V23toV719.UserAuth
{
	using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;

	using ConvertV3 = DRADEVIO.bt.psa.v3.DataConvertV30;
	using DataObjectV3 = DRADEVIO.bt.psa.v3.DataObjectV30;
	using DataObjectV4 = DRADEVIO.bt.psa.v4.DataObjectV719;

	using ConvertV4 = DRADEVIO.bt.psa.v4.DataConvertV719;


    public class CAuthSetting
    {
		public static DataObjectV4.Device.UserAuth.CAuthSetting ConvertItem
			(
			DataObjectV23.Device.UserAuth.CAuthSetting source,
			ref DataObjectV4.Device.UserAuth.CAuthSetting dest,
			bool IsMonochrom
			)
		{
			// V3.0
			DataObjectV3.Device.UserAuth.CAuthSetting Temp30 = null;
			// The V30 target starts as null and is passed by ref; the next step uses the returned
			// value.
			Temp30 = ConvertV3.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( source, ref Temp30 );

            // IsMonochrom reaches only this step, and because dest is by ref the caller's variable
            // may be replaced.
            return ConvertV4.UnityToUnity.V30toV719.UserAuth.CAuthSetting.ConvertItem(Temp30, ref dest, IsMonochrom);
		}

		public static DataObjectV4.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList
			(
			DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source,
			ref DataObjectV4.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest
			)
		{
			// V3.0
			DataObjectV3.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo Temp30List = null;
			Temp30List = ConvertV3.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( source, ref Temp30List );

            return ConvertV4.UnityToUnity.V30toV719.UserAuth.CAuthSetting.ConvertList(Temp30List, ref dest);
		}
    }

}
