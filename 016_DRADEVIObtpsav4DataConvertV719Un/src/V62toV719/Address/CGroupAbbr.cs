/*
 * Converts V62 group address entries into V719 ones. The collection overload converts each source
 * entry in order and adds it to a new list; the single-entry overload starts from defaults and
 * copies each field explicitly.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V62toV719.Address
{
    public class CGroupAbbr
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(CGroupAbbr.Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// Members are assigned after SetDefault(true), so only those not set below keep their
        /// defaults. dest.ReferLicence is used without being created here, and all three of its
        /// values come from the source.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // AbbrNoList is rebuilt as a new list and filled with each number string in source
            // order, so the result does not share the source's list object.
            dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CAbbrNoList();
            foreach (string abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }

            dest.Model = source.Model;

            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V62toV719.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;

        }
    }
}
