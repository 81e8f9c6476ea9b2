/*
 * Converts Ver2.0 IP filtering settings to Ver7.19. CIPFiltering sends each call down the
 * V2.0→V2.3→V3.0→V7.19 converter chain. CIPv6Filtering instead maps the same Ver2.0 admission and
 * rejection lists straight onto the IPv6 admission and rejection sections of a Ver7.19 object,
 * skipping the intermediate versions.
 */
using System;

using DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter;
using DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin;
using DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Common;

using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719.Admin;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719.Common;

using CEnumDeviceDefine = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine;
using CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.Parameter;

using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
using V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V20toV719.Admin
{
    /// <summary>
    /// unity to unity convert IP filtering
    /// </summary>
    [CLSCompliant(false)]
    public class CIPFiltering
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.CIPFiltering dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering v23Filtering = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering v30Filtering = null;
            // The chain order is fixed: the V2.0→V2.3 result feeds V2.3→V3.0, whose result feeds
            // V3.0→V7.19 together with the caller's dest.
            return V30toV719.Admin.CIPFiltering.ConvertItem(V23toV30.Admin.CIPFiltering.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, ref v23Filtering), ref v30Filtering), ref dest);
        }

        /// <summary>
        /// Converts one address range through the same three steps. It takes no destination
        /// argument and returns what the last step produces.
        /// </summary>
        public static CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            return V30toV719.Admin.CIPFiltering.ConvertList(V23toV30.Admin.CIPFiltering.ConvertList(DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)));
        }
    }
    [CLSCompliant(false)]
    public class CIPv6Filtering
    {
        /// <summary>
        /// Writes only the IPv6 admission and rejection parts of dest and leaves every other part
        /// of dest as it was.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.CIPFiltering dest)
        {
            int index = 0;
            // A null dest is replaced with a new object. Because dest is passed by ref, the
            // caller's variable then points to that new object.
            if (dest == null) dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.CIPFiltering();

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.CIPFiltering setDest = dest;

            CIPv6Admission dstV6Admission = setDest.IPv6Admission;
            dstV6Admission.IsEnable = source.Admission.IsEnable;
            // Ranges are appended, not merged: entries already in the destination list stay, and
            // an empty source list adds nothing. For example, two source ranges added to a list
            // that already holds one give three.
            for (index = 0; index <= source.Admission.AddressRangeList.Count - 1; index++)
            {
                // This unqualified ConvertList resolves to this class's own method below, not to
                // CIPFiltering.ConvertList.
                dstV6Admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[index]));

            }

            // The rejection section is filled the same way as admission, from the source's
            // Rejection settings.
            CIPv6Rejection dstV6Rejection = setDest.IPv6Rejection;
            dstV6Rejection.IsEnable = source.Rejection.IsEnable;
            for (index = 0; index <= source.Rejection.AddressRangeList.Count - 1; index++)
            {
                dstV6Rejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[index]));
            }

            return dest;

        }

        /// <summary>
        /// Copies Index, StartAddress and EndAddress directly into a new Ver7.19 range. A null
        /// source throws on the first property read.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            return new DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            {
                Index = source.Index,
                StartAddress = source.StartAddress,
                EndAddress = source.EndAddress
            };
        }

    }
}
