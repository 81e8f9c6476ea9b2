// Written from the V79toV62 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV62;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV62.Address
{
	/// <summary>
	/// Converts V719 address groups into new V62 group entries, field by field.
	/// </summary>
	public class CGroupAbbr
	{
		#region メソッド

		#region Convertメソッド

		/// <summary>
		/// 機器情報アドレスデータの変換を行います
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbrCollection
			Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection sourceList)
		{
			// Converts every group in source order, one new V62 group per V719 group; an empty
			// source gives an empty collection.
			CGroupAbbrCollection dest = new CGroupAbbrCollection();

			foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr source in sourceList)
			{
				dest.Add(Convert(source));
			}

			return dest;
		}

		/// <summary>
		/// 機器情報アドレスデータの変換を行います
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr source)
		{
			DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbr();

			//SetDefaultしないと，詰められるプロパティが少なすぎて死に至ります...
			dest.SetDefault(true);

			// After SetDefault(true), the named fields are overwritten one by one here rather than
			// through a reflection copy.
			dest.GroupAbbrNo = source.GroupAbbrNo;
			dest.Name = source.Name;
			dest.SendGroup = source.SendGroup;

			// A new list is built and filled item by item, so the V62 group does not share the
			// V719 list object; an empty source list leaves it empty.
			dest.AbbrNoList = new CAbbrNoList();
			foreach (string sAbbr in source.AbbrNoList)
			{
				dest.AbbrNoList.Add(sAbbr);
			}
			dest.Model = source.Model;
			// Unlike CAbbr.ConvertItem, all three reference-licence values here, including the
			// group number, come from the source.
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
			dest.EditFlag = UnityToUnity.V719toV62.Common.CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}
		#endregion

		#endregion
	}
}
