/*
 * Converts IP filtering settings and filtering address ranges from V77 to V23 by chaining two
 * converters. V77toV30 turns the V77 object into its V30 form, and V30toV23 turns that into the
 * V23 object that is returned. Neither method holds logic of its own, so the results depend
 * entirely on those two steps.
 */
using DRADEVIO.bt.psa.v4.DataObjectV77;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.Parameter;

using DRADEVIO.bt.psa.v2.DataObjectV23;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV23.Admin
{
	/// <summary>
	/// IPフィルタリング機能のクラスをV77からV23へ変換するコンバート処理
	/// </summary>
	public class CIPFiltering
	{
		/// <summary>
		/// アドレス情報
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering dest)
		{
			// The intermediate V30 object is a local that starts null and is dropped after the
			// call. Only dest, which is passed by ref to the second step, and the return value can
			// reach the caller.
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering DestV30 = null;
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(
					V77toV30.Admin.CIPFiltering.ConvertItem(source, ref DestV30), ref dest);
		}

		/// <summary>
		/// IPフィルタリング情報リストを変換する
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(
					V77toV30.Admin.CIPFiltering.ConvertList(sourceList));
		}
	}
}
