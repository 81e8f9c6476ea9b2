/*
 * Converts V41 group address-book entries into V719 entries. The collection overload maps each
 * source entry in order through the single-item Convert, without filtering. Each entry starts from
 * SetDefault(true), and then its number, name, send group, model, member list and refer-licence
 * settings are copied explicitly.
 */
using System;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;
using V41 = DRADEVIO.bt.psa.v4.DataObjectV41;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V41toV719.Address
{
    /// <summary>
    /// グループアドレス帳クラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// Conver
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static V719.Device.Address.CGroupAbbrCollection Convert(V41.Device.Address.CGroupAbbrCollection sourceList)
        {
            V719.Device.Address.CGroupAbbrCollection destList = new V719.Device.Address.CGroupAbbrCollection();

            foreach (V41.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }
        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static V719.Device.Address.CGroupAbbr Convert(V41.Device.Address.CGroupAbbr source)
        {
            V719.Device.Address.CGroupAbbr n = new V719.Device.Address.CGroupAbbr();

            n.SetDefault(true);
            // Fields are assigned by hand here, not by reflection, so any member not listed below
            // keeps its default.
            n.GroupAbbrNo = source.GroupAbbrNo;
            n.Name = source.Name;
            n.SendGroup = source.SendGroup;
            // A new member list is built and filled item by item, so the result does not share the
            // source's list. A null source list throws in the foreach.
            n.AbbrNoList = new V719.Device.Address.Parameter.CAbbrNoList();
            foreach (string item in source.AbbrNoList)
            {
                n.AbbrNoList.Add(item);
            }
            n.Model = source.Model;
            // The refer-licence values are written into the object that SetDefault left in place.
            // All three values are copied from the source, unlike the fixed values used for single
            // address entries.
            n.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            n.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            n.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            // The edit flag is mapped to the V719 enumeration rather than copied, and it is
            // assigned last.
            n.EditFlag = DataConvertV719.UnityToUnity.V41toV719.Common.CCommon.GetEditFlag( source.EditFlag );

            return n;
        }
    }
}
