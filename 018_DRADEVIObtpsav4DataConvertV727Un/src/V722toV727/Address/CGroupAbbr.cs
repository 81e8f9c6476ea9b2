// Written from the V716toV722 copy of this class in DataConvertV722 (017), read as V7.22 to V7.27.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DataObjectV722 = DRADEVIO.bt.psa.v4.DataObjectV722;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V722toV727.Address
{
    /// <summary>
    /// Converts V722 group entries into V727 group entries field by field, one output per input.
    /// </summary>
    public class CGroupAbbr
    {
        public static DataObjectV727.Device.Address.CGroupAbbrCollection Convert(DataObjectV722.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV727.Device.Address.CGroupAbbrCollection destList = new DataObjectV727.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV722.Device.Address.CGroupAbbr source in (System.Collections.CollectionBase)sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        public static DataObjectV727.Device.Address.CGroupAbbr Convert(DataObjectV722.Device.Address.CGroupAbbr source)
        {
            DataObjectV727.Device.Address.CGroupAbbr returnvalue = new DataObjectV727.Device.Address.CGroupAbbr();

            // Defaults cover any V727 group field that has no V722 counterpart.
            returnvalue.SetDefault(true);

            returnvalue.GroupAbbrNo = source.GroupAbbrNo;
            returnvalue.Name = source.Name;
            returnvalue.SendGroup = source.SendGroup;
            // The member number list is built fresh and filled item by item, so the new group
            // never shares the source's list object.
            returnvalue.AbbrNoList = new CAbbrNoList();
            foreach (string no in (System.Collections.CollectionBase)source.AbbrNoList)
            {
                returnvalue.AbbrNoList.Add(no);
            }
            returnvalue.Model = source.Model;
            // Unlike address entries, group entries keep the source's refer licence settings as
            // they are.
            returnvalue.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            returnvalue.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            returnvalue.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            // Editing Flag
            returnvalue.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return returnvalue;
        }
    }
}
