/*
 * Converts V79 CGroupAbbr objects and collections into V40 ones by explicit property copying, one
 * output item per input item in source order, with no filtering.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV40.Address
{
	public class CGroupAbbr
	{
		/// <summary>
		/// V79データオブジェクトをV40データオブジェクトに変換
		/// </summary>
		/// <param name="sourceList">変換元</param>
		/// <returns>変換データ</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbrCollection sourceList)
		{

			DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbrCollection returnValue = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbrCollection();

			foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr source in sourceList)
			{
				returnValue.Add(Convert(source));
			}

			return returnValue;
		}


		/// <summary>
		/// V79データオブジェクトをV40データオブジェクトに変換
		/// </summary>
		/// <param name="source">変換元</param>
		/// <returns>変換データ</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr source)
		{

			DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbr returnValue = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbr();

			// Defaults are applied first, so members not copied below keep their V40 default
			// values.
			returnValue.SetDefault(true);

			returnValue.GroupAbbrNo = source.GroupAbbrNo;
			returnValue.Name = source.Name;
			returnValue.SendGroup = source.SendGroup;

			// A new list is built and filled one number at a time, so the V40 item does not share
			// the source list object.
			returnValue.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter.CAbbrNoList();
			foreach (string wk in source.AbbrNoList)
			{
				returnValue.AbbrNoList.Add(wk);
			}
			returnValue.Model = source.Model;

			// All three ReferLicence values come from the source here, unlike CAbbr.ConvertItem,
			// and they are written into the ReferLicence that returnValue holds after SetDefault.
			returnValue.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			returnValue.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			returnValue.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

			// EditFlag is mapped through GetEditFlag after all other members are set.
			returnValue.EditFlag = DataConvertV79.UnityToUnity.V79toV40.Common.CCommon.GetEditFlag(source.EditFlag);
			return returnValue;
		}

	}
}
