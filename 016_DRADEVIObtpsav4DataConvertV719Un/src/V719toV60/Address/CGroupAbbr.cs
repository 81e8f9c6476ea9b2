/*
 * Converts V719 group address entries into V60 ones. The list overload converts every entry in
 * source order with no filtering. The item overload starts from a defaulted V60 entry and copies
 * by hand the group number, name, send group, member number list, model, reference licence and
 * mapped edit flag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV60.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV60.Address
{
    /// <summary>
    /// XgGvf[^
    /// </summary>
    public class CGroupAbbr
    {

        /// <summary>
        /// XgGvf[^·éBDCNA·éXgÕêÈ¢gpµÄàµµåëµÜ±ñB
        /// </summary>
        /// <param name="sourceList">ÏXæGvf[^</param>
        /// <returns>ÏXG·essbgvf[^Xg</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection sourceList)
        {
            // An empty source gives an empty list, and a null one throws in the foreach.
            DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbrCollection returnList = new DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr item in sourceList)
            {
                returnList.Add(Convert(item));
            }

            return returnList;
        }

        /// <summary>
        /// XgGvf[^·éBDCNA·éXgÕêÈ¢gpµÄàµµåëµÜ±ñB
        /// </summary>
        /// <param name="source">ÏXæGvf[^</param>
        /// <returns>ÏXG·essbgvf[^Xg</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr source)
        {
            // DataObjectV55§Æ¡Athis()RXgN^©çñuAª¯¶Stpg
            DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbr();
            // SetDefault runs first so that members not assigned below keep the values it sets.
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // AbbrNoList is replaced by a new list and the member numbers are added one by one in
            // source order. The target therefore never shares the source list object.
            dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CAbbrNoList();
            foreach (string item in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(item);
            }
            dest.Model = source.Model;

            // All three ReferLicence values come from the source here, unlike CAbbr.ConvertItem,
            // which fixes UseReferLicence and ReferGroupNo. dest.ReferLicence must already exist
            // after SetDefault, or this throws NullReferenceException.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;


            // EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // The edit flag was mapped last through CCommon.GetEditFlag, as in the other address
            // converters.
            return dest;
        }

    }
}
