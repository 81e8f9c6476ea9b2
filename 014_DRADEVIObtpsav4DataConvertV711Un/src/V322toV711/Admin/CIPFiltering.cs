/*
 * Converts V3.2.2 IP address filtering settings into V7.1.1 ones. ConvertItem copies the enable
 * switch of the admission and rejection settings and turns each source address range into a new
 * destination range through ConvertList. It creates the destination when none is given.
 */
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Network.Parameter;
using DestIPFiltering = DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Network.CIPFiltering;
using SourceNetwork = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Admin
{
    /// <summary>
    /// ＩＰアドレスフィルタリングクラス
    /// </summary>
    public class CIPFiltering
    {
        /// <summary>
        /// バージョン間で違うデータをコンバート
        /// </summary>
        /// <param name="source">コンバート元データ</param>
        /// <param name="dest">コンバート後データ</param>
        /// <returns>コンバート後データ</returns>
        public static DestIPFiltering ConvertItem(SourceNetwork.CIPFiltering source, ref DestIPFiltering dest)
        {
            int i = 0;

            if (dest == null)
            {
                dest = new DestIPFiltering();
            }

            DestIPFiltering dataDest = dest;

            // 許可設定
            CAdmission dataDestAdmission = dataDest.Admission;
            dataDestAdmission.IsEnable = source.Admission.IsEnable; 

            // Ranges are appended to the destination's existing list. A reused destination that
            // already holds ranges keeps them and gains the source ones after them; an empty
            // source list adds nothing.
            for (i = 0; i <= source.Admission.AddressRangeList.Count - 1; i++)
            {
                dataDestAdmission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[i]));
            }

            // 拒否設定
            CRejection dataDestRejection = dataDest.Rejection;
            dataDestRejection.IsEnable = source.Rejection.IsEnable;

            for (i = 0; i <= source.Rejection.AddressRangeList.Count - 1; i++)
            {
                dataDestRejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[i]));
            }

            return dest;
        }

        /// <summary>
        /// コレクションを詰め直す
        /// </summary>
        /// <param name="source">コンバート元リスト</param>
        /// <returns>コンバート後リスト</returns>
        public static CFilteringAddressRange ConvertList(SourceNetwork.Parameter.CFilteringAddressRange source)
        {
            // Each call returns a new range carrying the source index and the start and end
            // addresses, without checking the addresses.
            return new CFilteringAddressRange
            {
                Index = source.Index,
                StartAddress = source.StartAddress,
                EndAddress = source.EndAddress
            };
        }
    }
}
