/*
 * Converts V521 group address entries, and lists of them, into V727 form. The list method converts
 * each entry in order with no filtering. The item method starts from defaults, then copies the
 * number, name, send group, member numbers, model and reference licence, and maps the edit flag
 * last.
 */
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;
using V521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device;
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V521toV727.Address
{
    /// <summary>
    /// a class that converts a V521 CGroupAbbr to a V72 CGroupAbbr
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// Function to convert a V521 CGroupAbbrCollection to a V72 CGroupAbbrCollection
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static CGroupAbbrCollection Convert(V521.Address.CGroupAbbrCollection sourceList)
        {
            // Produces one output entry per source entry and keeps their order. sourceList must
            // not be null, because the foreach dereferences it.
            CGroupAbbrCollection cGroupAbbrList = new CGroupAbbrCollection();

            foreach (V521.Address.CGroupAbbr V521_CGroupAbbr in sourceList)
            {
                cGroupAbbrList.Add(Convert(V521_CGroupAbbr));
            }
         

            return cGroupAbbrList;
        }

        /// <summary>
        /// Function to convert a V521 CGroupAbbr to a V72 CGroupAbbr
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV727.Device.Address.CGroupAbbr Convert(V521.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbr V727_cGroupAbbr = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbr();
            // Defaults are set before any copying, so fields not assigned below keep them.
            V727_cGroupAbbr.SetDefault(true);

            V727_cGroupAbbr.GroupAbbrNo = source.GroupAbbrNo;
            V727_cGroupAbbr.Name = source.Name;
            V727_cGroupAbbr.SendGroup = source.SendGroup;


            // A new member list is built and filled string by string, so the V727 entry does not
            // share the source's list object. Members keep their source order.
            V727_cGroupAbbr.AbbrNoList = new CAbbrNoList();
            foreach (string strParam in source.AbbrNoList)
            {
                V727_cGroupAbbr.AbbrNoList.Add(strParam);
            }



            V727_cGroupAbbr.Model = source.Model;
            // All three reference-licence values come from the source here, unlike the
            // abbreviation converter, which fixes the mode and the group number. The values are
            // written into the existing ReferLicence object rather than a new one.
            V727_cGroupAbbr.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            V727_cGroupAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;

            V727_cGroupAbbr.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;



            // The edit flag is mapped last, after all other values have been copied.
            V727_cGroupAbbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return V727_cGroupAbbr;
        }
    }
}
