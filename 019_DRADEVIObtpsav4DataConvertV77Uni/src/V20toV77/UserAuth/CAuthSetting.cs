/*
 * Lifts V20 authentication settings and Active Directory domain info to V77 by chaining three
 * converters in a fixed order: V20-to-V23, V23-to-V30, then V30-to-V77. Each stage consumes the
 * object returned by the one before it. Only the last stage receives the caller's dest, and
 * ConvertItem's monochrome flag also goes only to that stage.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V20toV77.UserAuth
{
	public class CAuthSetting
	{
		public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting dest, bool IsMonochrome)
		{
			// These null locals exist only to fill the ref parameters of the two intermediate
			// stages. They are dropped when the method returns, so the caller never sees the V23
			// or V30 objects.
			psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting cauthSetting = null;
			psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting cauthSetting2 = null;
			return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, ref cauthSetting), ref cauthSetting2), ref dest, IsMonochrome);
		}
		public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
		{
			// As in ConvertItem, the intermediate objects are not kept. Only dest, passed by
			// reference to the final stage, can be reassigned for the caller.
			psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo cactiveDirectoryDomainInfo = null;
			psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo cactiveDirectoryDomainInfo2 = null;
			return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, ref cactiveDirectoryDomainInfo), ref cactiveDirectoryDomainInfo2), ref dest);
		}
	}
}
