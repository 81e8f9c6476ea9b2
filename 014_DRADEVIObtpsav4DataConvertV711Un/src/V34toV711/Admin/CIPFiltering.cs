/*
 * Converts V34 IP filtering settings into V711 ones. ConvertItem copies the admission and
 * rejection enable flags and passes each address range in both lists to ConvertList, which builds
 * a new V711 range from the source index, start address and end address.
 */
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Network.Parameter;
using CIPFilteringV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering;
using CFilteringAddressRangeV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange;
using CIPFilteringV711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Network.CIPFiltering;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V34toV711.Admin
{
	/// <summary>
	/// CIPFiltering
	/// </summary>
	/// <remarks>
	///【機能】<br></br>
	/// データの変換<br></br>
	/// <br></br>
	/// </remarks>
	public class CIPFiltering
	{
		/// <summary>
		/// CIPFilteringクラスの変換です。
		/// </summary>
		/// <param name="source">IPFilteringクラス情報</param>
		/// <remarks>変換先のCIPFilteringクラスです。</remarks>
		public static CIPFilteringV711 ConvertItem(CIPFilteringV34 source, ref CIPFilteringV711 dest)
		{
			int Index;
			if (dest == null)
			{
				dest = new CIPFilteringV711();
			}
			CIPFilteringV711 tempDest = dest;
			CAdmission objAdmission = tempDest.Admission;
			objAdmission.IsEnable = source.Admission.IsEnable;
			// Ranges are appended to the existing destination list, which is not cleared first, so
			// converting into a reused dest adds the source ranges after any already there. An
			// empty source list leaves the destination unchanged, because the loop bound is -1.
			int tempLoopTo = source.Admission.AddressRangeList.Count - 1;
			for (Index = 0; Index <= tempLoopTo; Index++)
			{
				objAdmission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[Index]));
			}

			CRejection objRejection = tempDest.Rejection;
			objRejection.IsEnable = source.Rejection.IsEnable;
			// The rejection list is handled the same way as the admission list, with the same
			// appending behaviour.
			int tempLoopTo1 = source.Rejection.AddressRangeList.Count - 1;
			for (Index = 0; Index <= tempLoopTo1; Index++)
			{
				objRejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[Index]));
			}
			return dest;
		}

		/// <summary>
		/// CIPFilteringコレクションの変換です。
		/// </summary>
		/// <param name="source">IPFilteringリストクラス情報</param>
		/// <remarks>変換先のCIPFilteringリストクラスです。</remarks>
		public static CFilteringAddressRange ConvertList(CFilteringAddressRangeV34 source)
		{
			// Each call returns a new range object, so every source range gets its own destination
			// instance.
			return new CFilteringAddressRange()
			{
				Index = source.Index,
				StartAddress = source.StartAddress,
				EndAddress = source.EndAddress
			};
		}
	}
}
