// Written from the V71toV79 copy of this class in DataConvertV79 (020), read as V7.27.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V71toV727.Address
{
    /// <summary>
    /// ÎÛfIuWFN^XÌÀ½
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// {lÅÏ Ò
		/// </summary>
        ///<remarks>
		/// 2007/07/07
		///</remarks>
		/// <param name="sourceList">WÌÝè¬</param>
        /// <returns>ÏÜèÁ½CAbbrÌÝè¬</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbrCollection Convert(DataObjectV71.Device.Address.CGroupAbbrCollection sourceList)
		{
			// Every group entry is converted, with no filtering, into a new object appended in
			// source order. An empty source gives an empty collection.
			DataObjectV727.Device.Address.CGroupAbbrCollection s_DestList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbrCollection();
			foreach (DataObjectV71.Device.Address.CGroupAbbr s in sourceList)
			{
				s_DestList.Add(Convert(s));
			}
			return s_DestList;
		}

		/// <summary>
		/// R[h {
		/// </summary>
        /// <remarks>
		/// 2007/07/07
		///</remarks>
		/// <param name="source">OR[hÌÝè</param>
        /// <returns>ÏÜèÁ½OR[hÌÝè</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbr Convert(DataObjectV71.Device.Address.CGroupAbbr source)
		{
			// SetDefault(true) runs before the copies below, so its defaults survive only for
			// members this method does not assign.
			DataObjectV727.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbr();
			//vpeB
			dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // AbbrNoList is replaced with a new list and filled string by string, so the V727
            // group does not share the V71 list object. Order and duplicates are kept.
            dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CAbbrNoList();
            foreach (string Temp in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(Temp);
            }
            dest.Model = source.Model;

            // Unlike CAbbr.ConvertItem, which forces UseReferLicence to "Level" and ReferGroupNo
            // to "0", group records copy all three ReferLicence values from the source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            

            //ÒW]­²¯C
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V71toV727.Common.CCommon.GetEditFlag(source.EditFlag);
	
			return dest;
		}
      }
}
