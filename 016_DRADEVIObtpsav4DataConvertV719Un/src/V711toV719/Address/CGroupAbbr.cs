// Written from the V711toV716 copy of this class in DataConvertV716 (015), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DataObjectV711 = DRADEVIO.bt.psa.v4.DataObjectV711;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V711toV719.Address
{
    /// <summary>
    /// Converts V711 group entries into V719 group entries field by field, one output per input.
    /// </summary>
    public class CGroupAbbr
    {
        public static DataObjectV719.Device.Address.CGroupAbbrCollection Convert(DataObjectV711.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV719.Device.Address.CGroupAbbrCollection destList = new DataObjectV719.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV711.Device.Address.CGroupAbbr source in (System.Collections.CollectionBase)sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        public static DataObjectV719.Device.Address.CGroupAbbr Convert(DataObjectV711.Device.Address.CGroupAbbr source)
        {
            DataObjectV719.Device.Address.CGroupAbbr returnvalue = new DataObjectV719.Device.Address.CGroupAbbr();

            // Defaults cover any V719 group field that has no V711 counterpart.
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
