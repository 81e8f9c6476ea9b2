// Written from the V722toV30 copy of this class in DataConvertV722 (017), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV30.Admin
{
    /// <summary>
    /// クラスデータを移送するクラス
    /// </summary>
    public class CIPFiltering
    {
        /// <summary>
        /// 1件のデータを変換
        /// </summary>
        /// <returns>変換処理成功時CIPFiltering/変換処理失敗時nullを返却</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // iIndex is reused by both the admission loop and the rejection loop.
            Int32 iIndex = new Int32();

            if (dest == null)
            {
                // Because dest is passed by reference, a destination created here is also handed
                // back to the caller's variable.
                dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering();
            }

            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering destTemp = dest;

            // Admission and Rejection are taken from dest and are not recreated, so they must
            // already exist. New ranges are appended after any ranges already there. Example: a
            // dest holding one range and a source holding two gives three.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CAdmission tmpAdmission = destTemp.Admission;
            tmpAdmission.IsEnable = source.Admission.IsEnable;

            for (iIndex = 0; iIndex <= source.Admission.AddressRangeList.Count - 1; iIndex++)
            {
                // Each source range becomes a new V3.0 object, and the source order is kept.
                tmpAdmission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[iIndex]));
            }

            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CRejection tmpRejection = destTemp.Rejection;
            // Rejection is handled the same way as Admission: its enable flag is copied and its
            // ranges are appended.
            tmpRejection.IsEnable = source.Rejection.IsEnable;

            for (iIndex = 0; iIndex <= source.Rejection.AddressRangeList.Count - 1; iIndex++)
            {
                tmpRejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[iIndex]));
            }

            return (dest);
        }

        /// <summary>
        /// （子項目）IP アドレスへのアクセス制限をする情報
        /// </summary>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
        {
            // ConvertList converts a single range and returns a new object each time, with only
            // Index, StartAddress and EndAddress copied.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange result = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange();
            result.Index = sourceList.Index;
            result.StartAddress = sourceList.StartAddress;
            result.EndAddress = sourceList.EndAddress;
            return (result);
        }
    }
}
