// Written from the V722toV31 copy of this class in DataConvertV722 (017), read as V7.16.
using System;

using V3Device = DRADEVIO.bt.psa.v3.DataObjectV31.Device;
using V4Device = DRADEVIO.bt.psa.v4.DataObjectV716.Device;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV31.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV31.Address {
    public class CGroupAbbr {
        /// <summary>
        /// Converts each V716 group entry in enumeration order through the single-item Convert and
        /// adds the result to a new V3 collection; an empty source gives an empty collection.
        /// </summary>
        public static V3Device.Address.CGroupAbbrCollection Convert(V4Device.Address.CGroupAbbrCollection sourceList) {
			V3Device.Address.CGroupAbbrCollection changeList = new V3Device.Address.CGroupAbbrCollection();
			foreach (V4Device.Address.CGroupAbbr source in sourceList) {
				changeList.Add(Convert(source));
			}
			return changeList;
        }

        public static V3Device.Address.CGroupAbbr Convert(V4Device.Address.CGroupAbbr source) {
            V3Device.Address.CGroupAbbr changeGroup = new V3Device.Address.CGroupAbbr();
            // SetDefault(true) runs before any copy, so any V3 member that is not assigned below
            // keeps the value SetDefault gives it.
            changeGroup.SetDefault(true);

            changeGroup.GroupAbbrNo = source.GroupAbbrNo;
            changeGroup.Name = source.Name;
            changeGroup.SendGroup = source.SendGroup;
			
            // The abbreviation number list is replaced with a new V3 list and filled with each
            // source id in order, so a source list of three ids gives a three-entry V3 list in the
            // same order.
            changeGroup.AbbrNoList = new V3Device.Address.Parameter.CAbbrNoList();
            foreach (string addressId in source.AbbrNoList) {
                changeGroup.AbbrNoList.Add(addressId);
            }
            changeGroup.Model = source.Model;
			
            // The three refer licence values are copied one by one into the destination's
            // ReferLicence object rather than replacing that object.
            changeGroup.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            changeGroup.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            changeGroup.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
			
			// The edit flag is mapped through CCommon.GetEditFlag instead of being assigned
			// directly.
			changeGroup.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return changeGroup;
        }
    }
}
