using V34Address = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address;
using V40Address = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter;

using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV40.Common;
using DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV40.Address
{
	/// <summary>
	/// Class that converts CGroupAbbr Class.
	/// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// The method that converts CGroupAbbr Class.
        /// </summary>
        /// <param name="sourceList">Convert source</param>
        /// <returns>Converted CGroupAbbr Class</returns>
        public static V40Address.CGroupAbbrCollection Convert(V34Address.CGroupAbbrCollection sourceList)
        {
            V40Address.CGroupAbbrCollection destList = new V40Address.CGroupAbbrCollection();

            foreach (V34Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// The method that converts CGroupAbbr Class.
        /// </summary>
        /// <param name="source">Convert source</param>
        /// <returns>Converted CGroupAbbr Class</returns>
        public static V40Address.CGroupAbbr Convert(V34Address.CGroupAbbr source)
        {
            V40Address.CGroupAbbr dest = new V40Address.CGroupAbbr();
            // Defaults are set before copying so that the ReferLicence object written to below
            // already exists.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // Abbreviated property settings
            dest.AbbrNoList = new CAbbrNoList();
            foreach (string value in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(value);
            }

            dest.Model = source.Model;

            // ReferLicence settings
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // Edit flag settings
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
