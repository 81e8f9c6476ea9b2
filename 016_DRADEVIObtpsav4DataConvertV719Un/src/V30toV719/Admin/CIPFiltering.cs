// Written from the V30toV722 copy of this class in DataConvertV722 (017), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719.Admin
{
    /// <summary>
    /// CIPFilteringを変換するクラス
    /// </summary>
    public class CIPFiltering
    {
        #region 共通メソッド
        /// <summary>
        /// CIPFilteringを変換する
        /// </summary>
        /// <param name="source">V3変換</param>
        /// <param name="dest">V4変換</param>
        public static DataObjectV719.Device.AdminSetting.Network.CIPFiltering ConvertItem(DataObjectV30.Device.AdminSetting.Network.CIPFiltering source, ref DataObjectV719.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // A single loop counter is shared by the Admission and Rejection loops, and each for
            // statement resets it to 0, so the second loop does not depend on where the first one
            // stopped.
            int dLoop = 0;

            // A null dest gets a new object. Because dest is passed by ref, the caller's variable
            // ends up holding the same instance that is returned.
            if (dest == null)
            {
                dest = new DataObjectV719.Device.AdminSetting.Network.CIPFiltering();
            }

            DataObjectV719.Device.AdminSetting.Network.CIPFiltering v4Adminipfilter = dest;

            #region Admission
            //許可アクセス有効/無効
            DataObjectV719.Device.AdminSetting.Network.Parameter.CAdmission v4Admission = v4Adminipfilter.Admission;
            // Writes go into the Admission object that dest already holds, so no new Admission is
            // created.
            v4Admission.IsEnable = source.Admission.IsEnable;
            //許可アクセスアドレス範囲
            // V3のAddressRangeListのCount取得
            int dAdmissionCount = source.Admission.AddressRangeList.Count - 1;
            // V3のAddressRangeListのカウント文だけ変換
            for (dLoop = 0; dLoop <= dAdmissionCount; dLoop++)
            {
                // Ranges are appended to whatever is already in dest's list, so converting into
                // the same dest twice doubles the entries. With 3 source ranges, dAdmissionCount
                // is 2 and indexes 0 to 2 are copied; with an empty source list it is -1 and the
                // loop is skipped.
                v4Admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[dLoop]));
            }
            #endregion

            #region Rejection
            //拒否アクセス有効/無効
            DataObjectV719.Device.AdminSetting.Network.Parameter.CRejection v4Rejection = v4Adminipfilter.Rejection;
            v4Rejection.IsEnable = source.Rejection.IsEnable;
            //拒否アクセスアドレス範囲
            // V3のAddressRangeListのCount取得
            int dRejectionCount = source.Rejection.AddressRangeList.Count - 1;
            // V3のAddressRangeListのカウント文だけ変換
            for (dLoop = 0; dLoop <= dRejectionCount; dLoop++)
            {
                // This is the same append as for Admission, applied to the Rejection list, which
                // is filled independently of it.
                v4Rejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[dLoop]));
            }
            #endregion

            return dest;
        }

        #region 個別メソッド

        // IPアドレス制限の変換
        public static DataObjectV719.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // Each call builds a fresh range object, so the result shares no object with the
            // source.
            var destFiltering = new DataObjectV719.Device.AdminSetting.Network.Parameter.CFilteringAddressRange();

            // Index is copied unchanged, with no renumbering, so the destination keeps the
            // source's index values even when they have gaps or duplicates.
            destFiltering.Index = source.Index;
            destFiltering.StartAddress = source.StartAddress;
            destFiltering.EndAddress = source.EndAddress;

            return destFiltering;
        }

        #endregion
        #endregion
    }
}
