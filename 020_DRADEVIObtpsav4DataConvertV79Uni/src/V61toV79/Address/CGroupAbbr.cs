/*
 * Converts V61 group address entries to V79, keeping collection order and count with no filtering.
 * Each item starts from SetDefault(true) and copies its scalar fields. The member number list is
 * rebuilt as a new CAbbrNoList, so source and result do not share one list. The three licence
 * reference fields are then copied onto the destination's existing ReferLicence, and the edit flag
 * is mapped through CCommon.GetEditFlag.
 */
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using V61 = DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V61toV79.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V61toV79.Address
{
	public class CGroupAbbr
	{
		public static V79.CGroupAbbrCollection Convert(V61.CGroupAbbrCollection sourceList)
		{
			V79.CGroupAbbrCollection destList = new V79.CGroupAbbrCollection();

			foreach (V61.CGroupAbbr source in sourceList)
			{
				destList.Add(Convert(source));
			}
			return destList;
		}
		public static V79.CGroupAbbr Convert(V61.CGroupAbbr source)
		{
			V79.CGroupAbbr dest = new V79.CGroupAbbr();
			dest.SetDefault(true);
			dest.GroupAbbrNo = source.GroupAbbrNo;
			dest.Name = source.Name;
			dest.SendGroup = source.SendGroup;
			dest.AbbrNoList = new CAbbrNoList();
			foreach (string s in source.AbbrNoList)
			{
				dest.AbbrNoList.Add(s);
			}
			dest.Model = source.Model;

			// V61:LicenceLevel -> V79:ReferLicence
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

			// 編集フラグを変換元からコピーする
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}
    }
}
