/*
 * Exposes the V23 to V30 user authentication conversions, forwarding each call to the same-named
 * method of the DataConvertV30 UserAuth CAuthSetting converter and returning its result without
 * change.
 */
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;

using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V23toV30.UserAuth
{
	public class CAuthSetting
	{
		/// <summary>
		/// ユーザ認証(単品)
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting dest)
		{
			// dest is passed by ref, so the converter may set the caller's variable; the V30
			// setting is returned as is.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, ref dest);
		}

		/// <summary>
		/// ActiveDirectoryDomain(リスト)
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
					ConvertList(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source
								, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
		{
			// Although the summary says list, one domain info object is converted and returned,
			// with dest passed by ref as in ConvertItem.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, ref dest);
		}
	}
}
