/*
 * Converts V711 group address entries into new V401 group entries, one per source item, in source
 * order and with no filtering. Each entry starts from SetDefault(true). It then receives its
 * number, name, send group, model, list of member numbers and refer-licence values from the
 * source, and finally its edit flag is mapped through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV401.Common;

using AddressV711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
using ParamV711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter;
using TypeV711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;
using AddressV401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address;
using ParamV401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter;
using TypeV401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine;


namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV401.Address
{
    /// <summary>
    /// CGroupAbbr Convert class
    /// </summary>
    public class CGroupAbbr
    {
        #region Convert (Dest Factory)
        /// <summary>
        /// conver form DataObjectV711.Device.Address.CGroupAbbrCollection to DataObjectV401.Device.Address.CGroupAbbrCollection
        /// </summary>
        /// <param name="sourceList">DataObjectV711.Device.Address.CGroupAbbrCollection</param>
        /// <returns>DataObjectV401.Device.Address.CGroupAbbrCollection</returns>
        public static AddressV401.CGroupAbbrCollection Convert(AddressV711.CGroupAbbrCollection sourceList)
        {
            AddressV401.CGroupAbbrCollection ret = new AddressV401.CGroupAbbrCollection();

            foreach (AddressV711.CGroupAbbr source in sourceList)
            {
                ret.Add(Convert(source));
            }

            return ret;
        }

        /// <summary>
        /// convert form DataObjectV711.Device.Address.CGroupAbbr to DataObjectV401.Device.Address.CGroupAbbr
        /// </summary>
        /// <param name="source">DataObjectV711.Device.Address.CGroupAbbr</param>
        /// <returns>DataObjectV401.Device.Address.CGroupAbbr</returns>
        public static AddressV401.CGroupAbbr Convert(AddressV711.CGroupAbbr source)
        {
            AddressV401.CGroupAbbr dest = new AddressV401.CGroupAbbr();

            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // The default list is replaced with a new one, and each member-number string is
            // appended in source order, so the V401 list holds the same strings in a list object
            // of its own.
            dest.AbbrNoList = new ParamV401.CAbbrNoList();
            foreach (string data in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(data);
            }

            dest.Model = source.Model;

            // Unlike CAbbr.ConvertItem, which writes fixed refer-licence values, all three values
            // are copied from the source into dest's existing ReferLicence object.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // Mapped rather than copied because the V711 and V401 edit flags are separate enum
            // types.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion
    }
}
