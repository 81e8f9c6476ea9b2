// Written from the V79toV613 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV613.Common;
using OldObject = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using NewObject = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address;
using ParaType = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV613.Address
{
    /// <summary>
    /// Converts address groups from the V719 format to the V613 format.
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// Converts each group in order into a new collection; an empty source gives an empty
        /// result.
        /// </summary>
        public static NewObject.CGroupAbbrCollection Convert(CGroupAbbrCollection sourceList)
        {
            NewObject.CGroupAbbrCollection destList = new NewObject.CGroupAbbrCollection();
            foreach (OldObject.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        public static NewObject.CGroupAbbr Convert(OldObject.CGroupAbbr source)
        {
            NewObject.CGroupAbbr dest = new NewObject.CGroupAbbr();
            // Defaults are set first, so any field not copied below keeps its default value.
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new AbbrNoList replaces the default one and receives the source's numbers one by
            // one, in the same order.
            dest.AbbrNoList = new NewObject.Parameter.CAbbrNoList();
            foreach (string i in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(i);
            }
            dest.Model = source.Model;
            // All three ReferLicence values are copied from the source into the object dest holds
            // after SetDefault. Address entries differ: there, use is fixed to Level and the group
            // to 0.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // EditFlag goes through GetEditFlag, so the V719 flag becomes its V613 counterpart.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
