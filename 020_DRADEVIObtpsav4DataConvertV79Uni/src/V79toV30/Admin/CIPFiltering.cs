/*
 * Converts V79 IP filtering settings into the V30 form. ConvertItem copies the admission and
 * rejection enable flags and passes each address range in both lists to ConvertList. ConvertList
 * builds one V30 range from the range's index, start address and end address.
 */
using System;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV30.Admin
{
    public class CIPFiltering
    {
        #region "Methods"
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering ConvertItem( DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering dest)
        {
            int _Idx = 0;
            // A null dest is replaced by a new object, and because dest is ref, the caller's
            // variable then holds it too.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering();
            }
            
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering _Dest = dest; 
            CAdmission _Admission = _Dest.Admission; 
            _Admission.IsEnable = source.Admission.IsEnable;
            
            int _Last = source.Admission.AddressRangeList.Count - 1;
            _Idx = 0;
            // Ranges are appended, so any ranges already in dest stay ahead of the converted ones;
            // with an empty source list, _Last is -1 and the loop does not run.
            while (_Idx <= _Last)
            {
                _Admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[_Idx]));
                _Idx = (_Idx + 1);
            }

            CRejection _Rejection = _Dest.Rejection; 
            _Rejection.IsEnable = source.Rejection.IsEnable;

            _Last = source.Rejection.AddressRangeList.Count - 1;
            _Idx = 0;
            while (_Idx <= _Last)
            {
                _Rejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[_Idx]));
                _Idx = (_Idx + 1);
            }

            return dest; 
        }

        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList( DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
        {
            // Only Index, StartAddress and EndAddress are carried over, with their values
            // unchanged.
            return new DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange() { Index = sourceList.Index, StartAddress = sourceList.StartAddress, EndAddress = sourceList.EndAddress};
        }
        #endregion//method
    }
}
