namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV62.Address
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV62.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address;
    using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter;
    using V711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;

    /// <summary>
    /// Converts V711 group entries to V62; every group is kept, with no send-mode filtering.
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// This method is used to convert V711 collection to V62 collection.
        /// </summary>
        /// <param name="sourceList">The V711 collection.</param>
        /// <returns>The V62 collection.</returns>
        public static CGroupAbbrCollection Convert(V711.CGroupAbbrCollection sourceList)
        {
            CGroupAbbrCollection list = new CGroupAbbrCollection();
            foreach (V711.CGroupAbbr sourceItem in sourceList)
            {
                list.Add(Convert(sourceItem));
            }

            return list;
        }

        /// <summary>
        /// This method is used to convert V711 item to V62 item.
        /// </summary>
        /// <param name="source">The V711 item.</param>
        /// <returns>The V62 item.</returns>
        public static DataObjectV62.Device.Address.CGroupAbbr Convert(V711.CGroupAbbr source)
        {
            DataObjectV62.Device.Address.CGroupAbbr dest = new DataObjectV62.Device.Address.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // The member list is rebuilt from scratch so the number order of the source list is
            // preserved.
            dest.AbbrNoList = new CAbbrNoList();
            foreach (string strAbbrItem in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(strAbbrItem);
            }

            dest.Model = source.Model;
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
