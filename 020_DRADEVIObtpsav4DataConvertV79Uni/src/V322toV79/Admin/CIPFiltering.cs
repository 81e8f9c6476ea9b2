/*
 * Converts V322 IP filtering settings, made of an admission part and a rejection part, into the
 * V79 model. ConvertItem fills an existing or new V79 object. For each part it copies the enable
 * flag and appends one converted address range per source range, each built by ConvertList.
 */
using System;

using V79LunchTime = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CLunchTime;
using V79OverTime = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.COverTime;
using V79WeeklyTimer = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer;
using V79WeeklyTimerSetting = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting;
using V79WeeklyTimerSettingCollection = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection;
using V79NWFilterRejection = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.Parameter.CRejection;
using V79NWFilterAdmission = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.Parameter.CAdmission;
using V79NWFilterAddressRange = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.Parameter.CFilteringAddressRange;
using V79IPFilter = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.CIPFiltering;

using V322LunchTime = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime;
using V322OverTime = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime;
using V322WeeklyTimer = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer;
using V322WeeklyTimerSetting = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting;
using V322WeeklyTimerSettingCollection = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection;
using V322NWFilterRejection = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CRejection;
using V322NWFilterAdmission = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CAdmission;
using V322NWFilterAddressRange = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange;
using V322IPFilter = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V322toV79.Admin
{
    public class CIPFiltering
    {
        /// <summary>
        /// Ranges are appended, not replaced. If dest already holds ranges, they stay and the
        /// source ranges follow them. Example: dest with 2 admission ranges and a source with 3
        /// ends with 5. A null dest is replaced by a new object handed back through ref. The
        /// Admission and Rejection objects on dest must already exist.
        /// </summary>
        public static V79IPFilter ConvertItem(V322IPFilter source, ref V79IPFilter dest)
        {
            int count = 0;

            if (dest == null)
            {
                dest = new V79IPFilter();
            }

            V79IPFilter input = dest;

            //共通設定
            V79NWFilterAdmission objAdmission = input.Admission;
            objAdmission.IsEnable = source.Admission.IsEnable;
            // Count - 1 is used as an inclusive upper bound; an empty list gives -1, so the loop
            // body never runs.
            int count10 = source.Admission.AddressRangeList.Count - 1;
            for (count = 0; count <= count10; count += 1)
            {
                    objAdmission.AddressRangeList.Add(
                        ConvertList(source.Admission.AddressRangeList[count]));
            }
            V79NWFilterRejection objRejection = input.Rejection;
            objRejection.IsEnable = source.Rejection.IsEnable;
            // The rejection list is walked the same way, with the same inclusive bound and the
            // same empty-list behaviour.
            int count12 = source.Rejection.AddressRangeList.Count - 1;
            for (count = 0; count <= count12; count += 1)
            {
                objRejection.AddressRangeList.Add(
                    ConvertList(source.Rejection.AddressRangeList[count]));
            }
            return dest;
        }

        /// <summary>
        /// A new range object is built on every call. Index is copied rather than recomputed, so
        /// after appending, the source numbering is kept even when it repeats the numbering of
        /// ranges already in dest.
        /// </summary>
        public static V79NWFilterAddressRange ConvertList(V322NWFilterAddressRange source)
        {
            V79NWFilterAddressRange objDest = new V79NWFilterAddressRange();
            objDest.Index = source.Index;
            objDest.StartAddress = source.StartAddress;
            objDest.EndAddress = source.EndAddress;
            return objDest;
        }
    }
}
