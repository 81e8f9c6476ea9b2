/*
 * Converts V30 IP filtering settings into the V50 model. ConvertItem fills the admission and
 * rejection sections of a destination object, creating that object when the caller passes null.
 * ConvertList builds one new V50 address range from each V30 range.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV50.Admin
{
    public class CIPFiltering
    {
        /// <summary>
        /// V30をV50にコンバートします。
        /// オブジェクトが無かった場合は生成してから変換します。
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering dest)
        {
            int intIndex = 0;

            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering(); }


                DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CAdmission objAdmission = default(DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CAdmission);
                // The existing Admission object of dest is modified in place and must not be null;
                // clearing the local afterwards does not affect dest.
                objAdmission = dest.Admission;
                objAdmission.IsEnable = source.Admission.IsEnable;
                // Converted ranges are appended to whatever the list already holds, so a dest that
                // already has ranges ends with both old and new ones. An empty source list adds
                // nothing.
                for (intIndex = 0; intIndex <= source.Admission.AddressRangeList.Count - 1; intIndex++)
                {
                    objAdmission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[intIndex]));
                }
                objAdmission = null;

                DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CRejection objRejection = default(DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CRejection);
                objRejection = dest.Rejection;
                objRejection.IsEnable = source.Rejection.IsEnable;
                for (intIndex = 0; intIndex <= source.Rejection.AddressRangeList.Count - 1; intIndex++)
                {
                    objRejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[intIndex]));
                }
                objRejection = null;


            return dest;

        }

        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // Each call creates a new V50 range and copies only Index, StartAddress and
            // EndAddress.
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange dest = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange();

                dest.Index = source.Index;
                dest.StartAddress = source.StartAddress;
                dest.EndAddress = source.EndAddress;

            return dest;
        }
    }
}
