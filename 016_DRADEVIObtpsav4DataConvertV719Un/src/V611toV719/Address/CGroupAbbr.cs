/*
 * Converts V611 group address entries into V719 ones, making one new object per source entry in
 * source order. Each entry starts from SetDefault(true) and then has its number, name, send group,
 * model, reference-licence values and member list copied explicitly, with the edit flag mapped
 * through CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V611toV719.Common;
using DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;

using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V611toV719.Address
{
    public class CGroupAbbr
    {
        #region Address
        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="sourceList">Source data</param>
        /// <returns>Converted data</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection retList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection();

            // An empty source gives an empty collection; a null one makes the foreach throw.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbr sourceItem in sourceList)
            {
                retList.Add(Convert(sourceItem));
            }

            return retList;
        }

        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="source">Source data</param>
        /// <returns>Converted data</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // AbbrNoList becomes a new list filled item by item, so the result does not share the
            // source's list object.
            dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CAbbrNoList();
            foreach (string item in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(item);
            }
            dest.Model = source.Model;
            // All three licence values come from the source, unlike the abbreviated-entry
            // conversion, which fixes two of them; dest.ReferLicence must be non-null after
            // SetDefault for these lines.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // The flag is mapped last, so no earlier step can leave a different value.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }


        #endregion
    }
}
