// Written from the V54toV79 copy of this class in DataConvertV79 (020), read as V7.27.
using System;

using DRADEVIO.bt.psa.v4.DataObjectV727.Device;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V54toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V54toV727.Address
{
	/// <summary>
	/// Builds new V7.27 group-abbreviation objects from V54 ones, field by field; the source
	/// objects are only read.
	/// </summary>
	public class CGroupAbbr
	{
		/// <summary>
		/// Convert<br/>
		/// Collection specification
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static DataObjectV727.Device.Address.CGroupAbbrCollection Convert(DataObjectV54.Device.Address.CGroupAbbrCollection sourceList)
		{
			DataObjectV727.Device.Address.CGroupAbbrCollection _dest = new DataObjectV727.Device.Address.CGroupAbbrCollection();
			// Source order is kept and each item goes through the single-item overload; an empty
			// source gives an empty collection.
			foreach (DataObjectV54.Device.Address.CGroupAbbr _source in sourceList)
			{
				_dest.Add(Convert(_source));
			}
			return _dest;
		}

		public static DataObjectV727.Device.Address.CGroupAbbr Convert(DataObjectV54.Device.Address.CGroupAbbr source)
		{
			DataObjectV727.Device.Address.CGroupAbbr _dest = new DataObjectV727.Device.Address.CGroupAbbr();
			// SetDefault(true) runs first, so any V7.27 field not assigned below keeps the value
			// it set.
			_dest.SetDefault(true);
			_dest.GroupAbbrNo = source.GroupAbbrNo;
			_dest.Name = source.Name;
			_dest.SendGroup = source.SendGroup;
			// A fresh V7.27 list is filled string by string because the two versions use different
			// list types; an empty source list gives an empty one.
			_dest.AbbrNoList = new DataObjectV727.Device.Address.Parameter.CAbbrNoList();
			foreach (string _AbbrNo in source.AbbrNoList)
				_dest.AbbrNoList.Add(_AbbrNo);
			_dest.Model = source.Model;

			//ReferLicence
			_dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			// ReferLicence on the new object is written into, never created here, so it must
			// already exist after construction.
			_dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			_dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
			// EditFlag goes through CCommon.GetEditFlag, which maps by member name.
			_dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return _dest;
		}

	}
}
