/*
 * Converts V55 group abbreviation entries into V79 entries. Each V79 object is first defaulted and
 * then has its identity, send group, model and ReferLicence values copied field by field. The
 * abbreviation number list is rebuilt as a new list with each string added in source order, so
 * duplicates stay and the source list is not shared.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V55toV79.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V55toV79.Address
{
	public class CGroupAbbr
	{
		/// <summary>
		/// Convert<br/>
		/// Collection specification
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static DataObjectV79.Device.Address.CGroupAbbrCollection Convert(DataObjectV55.Device.Address.CGroupAbbrCollection sourceList)
		{
			DataObjectV79.Device.Address.CGroupAbbrCollection _dest = new DataObjectV79.Device.Address.CGroupAbbrCollection();
			foreach (DataObjectV55.Device.Address.CGroupAbbr _source in sourceList)
			{
				_dest.Add(Convert(_source));
			}
			return _dest;
		}

		public static DataObjectV79.Device.Address.CGroupAbbr Convert(DataObjectV55.Device.Address.CGroupAbbr source)
		{
			DataObjectV79.Device.Address.CGroupAbbr _dest = new DataObjectV79.Device.Address.CGroupAbbr();
			_dest.SetDefault(true);
			// ReferLicence is later copied onto the object SetDefault left in place. This differs
			// from the abbreviation converter, which fixes two of its values.
			_dest.GroupAbbrNo = source.GroupAbbrNo;
			_dest.Name = source.Name;
			_dest.SendGroup = source.SendGroup;
			_dest.AbbrNoList = new DataObjectV79.Device.Address.Parameter.CAbbrNoList();
			foreach (string _AbbrNo in source.AbbrNoList)
				_dest.AbbrNoList.Add(_AbbrNo);
			_dest.Model = source.Model;

			//ReferLicence
			_dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			_dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			_dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
			// The edit flag is mapped to the V79 enum after all the other fields have been copied.
			_dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return _dest;
		}

	}
}
