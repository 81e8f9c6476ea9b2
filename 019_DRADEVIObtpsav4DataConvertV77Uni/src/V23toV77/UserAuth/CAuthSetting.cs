/*
 * Converts V23 user-authentication objects to V77 by chaining two existing converters, V23toV30
 * and then V30toV77. The V30 object exists only inside each call. ConvertItem does this for the
 * auth setting and forwards the monochrome flag to the second stage only. ConvertList does the
 * same for Active Directory domain info.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V23toV77.UserAuth
{
	using V20 = DRADEVIO.bt.psa.v2;
	using V30 = DRADEVIO.bt.psa.v3;
	using V77 = DRADEVIO.bt.psa.v4;
	using V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;

	using DRADEVIO.bt.psa.v2.DataObjectV23;
	using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
	using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;
	using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth;
	using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
	using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;
	using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth;
	using DRADEVIO.bt.psa.v4.DataObjectV77;
	using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter;

	/// <summary>
	/// CAuthSettingのV23toV77変換クラス
	/// </summary>
	public class CAuthSetting
	{
		/// <summary>
		/// V23からV77へ変換
		/// </summary>
		/// <param name="source">変換元データ</param>
		/// <param name="dest">変換先データ</param>
		/// <returns>変換後データ</returns>
		public static V77.DataObjectV77.Device.UserAuth.CAuthSetting ConvertItem(
			V20.DataObjectV23.Device.UserAuth.CAuthSetting source,
			ref V77.DataObjectV77.Device.UserAuth.CAuthSetting dest, bool IsMonochrom)
		{
			// tmp only fills the first stage's ref parameter; the value passed on is that stage's
			// return value, not tmp.
			V30.DataObjectV30.Device.UserAuth.CAuthSetting tmp = null;
			// Because dest is passed by ref, the second stage may replace the caller's variable,
			// and its return value is what this method returns.
			return V30toV77.UserAuth.CAuthSetting.ConvertItem(V23toV30.UserAuth.CAuthSetting.ConvertItem(source, ref tmp), ref dest, IsMonochrom);
		}

        /// <summary>
        /// AD情報一覧変換出力クラス
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns>変換後データ</returns>
        public static V77.DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(V20.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref V77.DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            V30.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo tmp = null;
            // Same two-step order as ConvertItem, with no flag involved; dest again goes by ref to
            // the V30toV77 stage only.
            return V30toV77.UserAuth.CAuthSetting.ConvertList(V23toV30.UserAuth.CAuthSetting.ConvertList(source, ref tmp), ref dest);
        }
    }
}
