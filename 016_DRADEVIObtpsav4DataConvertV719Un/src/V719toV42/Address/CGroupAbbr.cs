/*
 * Converts V719 group abbreviation entries into V42 ones, either as a whole collection in order or
 * one at a time. Each entry starts from defaults and then gets its members copied explicitly.
 */
using DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter;
using DataObject = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DestAddress = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV42.Address
{
    public class CGroupAbbr
    {
        #region メンバ
        
        /// <summary>
        /// Converts every entry in source order; an empty source gives an empty collection.
        /// </summary>
        public static CGroupAbbrCollection Convert(DataObject.CGroupAbbrCollection sourceList)
        {
            CGroupAbbrCollection destList = new CGroupAbbrCollection();

            foreach (DataObject.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        public static DestAddress.CGroupAbbr Convert(DataObject.CGroupAbbr source)
        {
            DestAddress.CGroupAbbr dest = new DestAddress.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // A new list is built and each number string is copied into it in order, so dest does
            // not share the source's list object.
            dest.AbbrNoList = new CAbbrNoList();
            foreach (string abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }

            dest.Model = source.Model;
            // Unlike CAbbr.ConvertItem, all three licence values are copied from the source. They
            // are written through the ReferLicence that SetDefault leaves on dest.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // The edit flag is mapped last, after all other members are copied.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion //メンバ
    }
}
