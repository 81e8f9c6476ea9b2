/*
 * Converts V77 group abbreviation entries into V67 ones. The collection method converts every
 * entry in order, without filtering. The item method starts from SetDefault(true) and then assigns
 * each value explicitly rather than by reflection. The abbreviation-number list is rebuilt item by
 * item, and the edit flag is mapped through CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV77.Device;
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV67.Common;
using DataObjectV77_Address = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using DataObjectV77_Parameter = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.Parameter;
using DataObjectV67_Parameter = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter;
using DataObjectV67_Device = DRADEVIO.bt.psa.v4.DataObjectV67.Device;
using DataObjectV77_Device = DRADEVIO.bt.psa.v4.DataObjectV77.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV67.Address
{
    public class CGroupAbbr
    {

        public static DataObjectV67_Device.Address.CGroupAbbrCollection
            Convert(DataObjectV77_Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV67_Device.Address.CGroupAbbrCollection result = new DataObjectV67_Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV77_Device.Address.CGroupAbbr item in sourceList)
            {
                result.Add(Convert(item));
            }
            return result;


        }


        public static DataObjectV67_Device.Address.CGroupAbbr
            Convert(DataObjectV77_Device.Address.CGroupAbbr source)
        {
            DataObjectV67_Device.Address.CGroupAbbr result = new DataObjectV67_Device.Address.CGroupAbbr();

            // SetDefault(true) must run first: ReferLicence is written into below, not replaced,
            // so it has to be non-null by then.
            result.SetDefault(true);
            // コピー避けて代入でいいだろう。

            result.GroupAbbrNo = source.GroupAbbrNo;
            result.Name = source.Name;
            result.SendGroup = source.SendGroup;

            // A new list is filled item by item, so adding to or removing from either list later
            // does not affect the other. A null source.AbbrNoList throws in the foreach.
            result.AbbrNoList = new DataObjectV67_Parameter.CAbbrNoList();
            foreach (string item in source.AbbrNoList)
            {
                result.AbbrNoList.Add(item);
            }
            result.Model = source.Model;

            // Unlike the abbreviation conversion, all three licence values here come from the
            // source rather than being fixed.
            result.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            result.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            result.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return result;
        }
    }
}
