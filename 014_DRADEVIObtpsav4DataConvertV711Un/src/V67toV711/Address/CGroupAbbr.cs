


namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V67toV711.Address
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V67toV711.Common;


    /// <summary>
    /// Converts V67 group address entries to V711, one output entry per input entry, in the same
    /// order.
    /// </summary>
    public class CGroupAbbr
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CGroupAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list is built and filled, so the V711 entry does not share the source's list
            // object. An empty source list gives an empty one.
            dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CAbbrNoList();
            foreach (string abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }

            dest.Model = source.Model;

            // The reference licence is copied as it stands, unlike CAbbr.ConvertItem, which fixes
            // the mode and group number.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = DataConvertV711.UnityToUnity.V67toV711.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
