// Written from the V716toV722 copy of this class in DataConvertV722 (017), read as V7.11 to V7.16.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using DataObjectV711 = DRADEVIO.bt.psa.v4.DataObjectV711;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V711toV716.Address
{
    /// <summary>
    /// Converts V711 group entries into V716 group entries field by field, one output per input.
    /// </summary>
    public class CGroupAbbr
    {
        public static DataObjectV716.Device.Address.CGroupAbbrCollection Convert(DataObjectV711.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV716.Device.Address.CGroupAbbrCollection destList = new DataObjectV716.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV711.Device.Address.CGroupAbbr source in (System.Collections.CollectionBase)sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        public static DataObjectV716.Device.Address.CGroupAbbr Convert(DataObjectV711.Device.Address.CGroupAbbr source)
        {
            DataObjectV716.Device.Address.CGroupAbbr returnvalue = new DataObjectV716.Device.Address.CGroupAbbr();

            // Defaults cover any V716 group field that has no V711 counterpart.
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
