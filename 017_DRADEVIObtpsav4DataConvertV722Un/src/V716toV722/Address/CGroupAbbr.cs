// Written from the V716toV719 copy of this class in DataConvertV719 (016), read as V7.22.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address;
using DataObjectV716 = DRADEVIO.bt.psa.v4.DataObjectV716;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V716toV722.Address
{
    /// <summary>
    /// Converts V716 group entries into V722 group entries field by field, one output per input.
    /// </summary>
    public class CGroupAbbr
    {
        public static DataObjectV722.Device.Address.CGroupAbbrCollection Convert(DataObjectV716.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV722.Device.Address.CGroupAbbrCollection destList = new DataObjectV722.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV716.Device.Address.CGroupAbbr source in (System.Collections.CollectionBase)sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        public static DataObjectV722.Device.Address.CGroupAbbr Convert(DataObjectV716.Device.Address.CGroupAbbr source)
        {
            DataObjectV722.Device.Address.CGroupAbbr returnvalue = new DataObjectV722.Device.Address.CGroupAbbr();

            // Defaults cover any V722 group field that has no V716 counterpart.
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
