/*
 * Passes V23 authentication settings and Active Directory domain info straight to the
 * DataConvertV30 converters. The V20-to-V77 chain calls those converters directly rather than
 * going through this class.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V23toV30.UserAuth
{
	public class CAuthSetting
	{
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting dest)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, ref dest);
		}
		/// <summary>
		/// Both methods take dest by reference, so a replacement object assigned downstream is
		/// visible to the caller.
		/// </summary>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, ref dest);
		}
	}
}
