/*
 * Converts a V40 IP filtering setting into the V727 type by filling a destination that the caller
 * supplies or that is created here. ConvertItem copies the enable flags for admission and
 * rejection. It converts each source address range with ConvertList and appends the result to the
 * destination's existing range lists. The destination is passed by ref, so a null argument comes
 * back to the caller as the created object, which is also the return value.
 */
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V40toV727.Admin
{
	/// <summary>
	/// IPフィルタリングに関するデータコンバート機能を実装するクラスです
	/// </summary>
	public class CIPFiltering
	{
		/// <summary>
		/// IPフィルタリングデータのデータコンバートを行います
		/// </summary>
		/// <returns>変換後IPフィルタリングデータ</returns>
		public static DataObjectV727.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering source,
			ref DataObjectV727.Device.AdminSetting.Network.CIPFiltering dest)
		{
			int intCount = 0;

			// A null dest is replaced here. From this point destResult and dest refer to the same
			// object, so the writes below show up in the returned value.
			if (dest == null)
			{
				dest = new DataObjectV727.Device.AdminSetting.Network.CIPFiltering();
			}

			DataObjectV727.Device.AdminSetting.Network.CIPFiltering destResult = dest;

			// The admission settings are written through the Admission object that dest already
			// holds, so that object must be non-null.
			CAdmission admission = destResult.Admission;
			admission.IsEnable = source.Admission.IsEnable;

			// The ranges are appended, not replaced. Entries already in dest's list stay in front,
			// and an empty source list adds nothing.
			for (intCount = 0; intCount <= (source.Admission.AddressRangeList.Count - 1); intCount++)
			{
				admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[intCount]));
			}

			CRejection rejection = destResult.Rejection;
			rejection.IsEnable = source.Rejection.IsEnable;

			// Rejection ranges follow the same append rule as admission ranges, each converted
			// separately through ConvertList.
			for (intCount = 0; intCount <= (source.Rejection.AddressRangeList.Count - 1); intCount++)
			{
				rejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[intCount]));
			}

			return dest;
		}

		/// <summary>
		/// IPフィルタリング_ルールに関するデータコンバートを行います
		/// </summary>
		public static CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
		{
			// A new V727 range is built on every call, so the result shares no object with the
			// source. Only the index and the start and end addresses are carried over.
			CFilteringAddressRange result = new CFilteringAddressRange();

			result.Index = source.Index;
			result.StartAddress = source.StartAddress;
			result.EndAddress = source.EndAddress;

			return result;
		}
	}
}
