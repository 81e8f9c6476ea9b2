/*
 * Converts V515s group-abbreviation entries into V711 entries. Convert on a collection maps every
 * element through the single-entry Convert, with no filtering, and keeps the source order. The
 * single-entry version starts from a defaulted V711 object and copies the group number, name, send
 * group, member-number list, model and reference-licence values explicitly. It then maps the edit
 * flag through CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V515stoV711.Common;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;


namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V515stoV711.Address
{
    public class CGroupAbbr
    {
        public static DataObjectV711.Device.Address.CGroupAbbrCollection Convert(
            DataObjectV515s.Device.Address.CGroupAbbrCollection sourceList)
        {
            // 戻り値
            var returnValue =
                new DataObjectV711.Device.Address.CGroupAbbrCollection();

            // プロパティをコピーする
            foreach (DataObjectV515s.Device.Address.CGroupAbbr source in sourceList)
            {
                returnValue.Add(Convert(source));
            }

            return returnValue;
        }

        public static DataObjectV711.Device.Address.CGroupAbbr Convert(
            DataObjectV515s.Device.Address.CGroupAbbr source)
        {
            // 戻り値
            DataObjectV711.Device.Address.CGroupAbbr returnValue =
                new DataObjectV711.Device.Address.CGroupAbbr();

            // SetDefault(true) runs before the copy. Fields that are not copied below therefore
            // keep their default values, and ReferLicence must exist afterwards because it is
            // dereferenced later.
            returnValue.SetDefault(true);

            // プロパティをコピーする
            returnValue.GroupAbbrNo = source.GroupAbbrNo;
            returnValue.Name = source.Name;
            returnValue.SendGroup = source.SendGroup;
            // The member list is rebuilt as a new list, string by string, so the result never
            // shares the source's list object.
            returnValue.AbbrNoList = new DataObjectV711.Device.Address.Parameter.CAbbrNoList();

            foreach (string str in source.AbbrNoList)
            {
                returnValue.AbbrNoList.Add(str);
            }

            returnValue.Model = source.Model;

            // Unlike CAbbr.ConvertItem, which fixes two of these values, all three
            // reference-licence values here are taken from the source.
            returnValue.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            returnValue.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            returnValue.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            returnValue.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return returnValue;
        }
    }
}
