/*
 * Converts V32 IP filtering settings into the V716 model. ConvertItem writes into the given
 * destination, or a new one when it is null, and returns it. It copies the enable flags of the
 * admission and rejection filters and adds each of their address ranges after converting it with
 * ConvertList.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V32toV716.Admin
{
	/// <summary>
	/// コンバート処理。
	/// </summary>
	public class CIPFiltering {
		/// <summary>
		/// コンバート処理。
		/// </summary>
		/// <param name="source">バージョンタイプ【V32】CIPFiltering</param>
		/// <param name="dest">バージョンタイプ【V716】CIPFiltering</param>
		/// <returns>バージョンタイプ【V716】CIPFiltering</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network.CIPFiltering dest) {
			int i = 0;

			// Because dest is passed by ref, the caller's variable also receives the new object
			// when null was passed.
			if (dest == null) {
				dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network.CIPFiltering();
			}

			// CAdmission
			//--------------
			CAdmission admission = dest.Admission;
			admission.IsEnable = source.Admission.IsEnable;
			// Ranges are appended to the destination list, not swapped in, so entries already
			// there stay and a second call on the same destination adds the ranges again.
			for (i = 0; i <= source.Admission.AddressRangeList.Count - 1; i++) {
				admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[i]));
			}

			// CRejection
			//--------------
			CRejection rejection = dest.Rejection;
			rejection.IsEnable = source.Rejection.IsEnable;
			for (i = 0; i <= source.Rejection.AddressRangeList.Count - 1; i++) {
				rejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[i]));
			}

			return dest;
		}

		/// <summary>
		/// リスト部コンバート処理。
		/// </summary>
		/// <param name="source">バージョンタイプ【V32】CFilteringAddressRange</param>
		/// <returns>バージョンタイプ【V716】CFilteringAddressRange</returns>
		public static CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source) {
			// Each source range gets its own new V716 object, and its Index is copied unchanged
			// rather than renumbered.
			CFilteringAddressRange dest = new CFilteringAddressRange();
			dest.Index = source.Index;
			dest.StartAddress = source.StartAddress;
			dest.EndAddress = source.EndAddress;
			return dest;
		}
	}
}
