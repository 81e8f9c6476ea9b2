// Written from the V67toV77 copy of this class in DataConvertV77 (019), read as V7.19.



namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V67toV719.Address
{
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V67toV719.Common;


    public class CGroupAbbr
    {
        /// <summary>
        /// Builds a new V719 collection by converting each V67 group in enumeration order; an empty
        /// source gives an empty collection.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CGroupAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr();
            // SetDefault(true) runs first so the field copies below overwrite the defaults; fields
            // not copied here keep their default values.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A fresh list is created and filled string by string, so dest never shares the
            // source's abbreviation list object.
            dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CAbbrNoList();
            foreach (string abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }

            dest.Model = source.Model;

            // ReferLicence is not replaced; its three values are written into the object dest
            // already holds, which must be non-null at this point.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // EditFlag is mapped through GetEditFlag; a V67 flag with no matching case there
            // becomes the V719 enum default.
            dest.EditFlag = DataConvertV719.UnityToUnity.V67toV719.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
