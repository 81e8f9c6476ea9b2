/*
 * Converts group-address entries from V79 to V50 objects. The collection overload converts each
 * entry in order with no filtering. The item overload starts from SetDefault(true), then copies
 * the number, name, send group, member address-number list, model and refer-licence settings by
 * hand, and maps EditFlag through CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV50.Address
{
    /// <summary>
    /// グループアドレス情報
    /// </summary>
    public class CGroupAbbr
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection 
                                Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbrCollection sourceList)
        {
            // An empty source gives an empty new collection; a null sourceList throws in the
            // foreach.
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection DestColl 
                = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr sourceItem in sourceList)
            {
                DestColl.Add(Convert(sourceItem));
            }

            return DestColl;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr 
                                Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // The list is replaced with a new one and filled item by item. The target keeps none
            // of the list SetDefault built and holds no reference to the source list.
            dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CAbbrNoList();
            foreach (string vValue in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(vValue);
            }

            dest.Model = source.Model;

            // Unlike CAbbr.ConvertItem, all three refer-licence values come from the source. The
            // ReferLicence object that SetDefault left is kept, not replaced.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // EditFlag is mapped, not copied, because source and target use different enum types.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV50.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
