/*
 * Converts the basic user-authentication settings and the Active Directory domain info from V77 to
 * V23 by passing them through the V30 model. V77toV30 runs first and V30toV23 runs second.
 */
using DRADEVIO.bt.psa.v4.DataObjectV77;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter;

using DRADEVIO.bt.psa.v2.DataObjectV23;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV23.UserAuth
{
	/// <summary>
	/// ユーザ認証の基本的な情報を変換する処理
	/// </summary>
	public class CAuthSetting
	{
		/// <summary>
		/// ユーザ認証情報の変換
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
		{
			// Starts null and stays local; the caller sees only the returned object and dest.
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting DestV30 = null;
			// Only the V77-to-V30 step uses IsNeedTrack. The V30-to-V23 step takes no such
			// parameter, so any track-related choice must already be reflected in convResult.
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting convResult = V77toV30.UserAuth.CAuthSetting.ConvertItem(source, ref DestV30, IsNeedTrack);
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(convResult, ref dest);
		}

		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
		{
			// No flag or destination is involved here; the result is whatever the V30toV23 list
			// converter returns.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(
					V77toV30.UserAuth.CAuthSetting.ConvertList(source));
		}
	}
}
