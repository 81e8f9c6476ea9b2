/*
 * Copies IP filtering settings from the 3.1 object model into the 7.11 one. ConvertItem fills the
 * admission and rejection parts of dest, creating dest when it is null. It hands each address
 * range to ConvertList, which builds one new 7.11 range per source range.
 */
using BaseV31f = DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network;

using BaseV71a = DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Network;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Admin
{
    /// <summary>
    /// IPフィルタリング
    /// </summary>
    public class CIPFiltering
    {
        /// <summary>
        /// データの変換
        /// </summary>
        /// <param name="source">元データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns>変換後データ</returns>
        public static BaseV71a.CIPFiltering ConvertItem(BaseV31f.CIPFiltering source, ref BaseV71a.CIPFiltering dest)
        {
            int i = 0;
            if (dest == null)
            {
                dest = new BaseV71a.CIPFiltering();
            }

            //許可
            BaseV71a.Parameter.CAdmission oAdmission = dest.Admission;
            // Admission and Rejection are read from dest, not created here, so any dest, whether
            // passed in or built just above, must already hold both.
            oAdmission.IsEnable = source.Admission.IsEnable;
            //開始アドレス～終了アドレス
            for (i = 0; i <= source.Admission.AddressRangeList.Count - 1; i++)
            {
                // Ranges are appended in source order without clearing the list first: a dest that
                // already holds 2 ranges ends with 5 after a source of 3.
                oAdmission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[i]));
            }

            //拒否
            BaseV71a.Parameter.CRejection oRejection = dest.Rejection;
            oRejection.IsEnable = source.Rejection.IsEnable;
            //開始アドレス～終了アドレス
            for (i = 0; i <= source.Rejection.AddressRangeList.Count - 1; i++)
            {
                oRejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[i]));
            }

            return dest;
        }

        /// <summary>
        /// IPフィルタリング許可・拒否アドレスのコンバート
        /// </summary>
        /// <param name="source">元許可・拒否アドレス</param>
        /// <returns>変換した後の許可・拒否アドレス</returns>
        public static BaseV71a.Parameter.CFilteringAddressRange ConvertList(BaseV31f.Parameter.CFilteringAddressRange source)
        {
            // Index, StartAddress and EndAddress are copied as they are, with no check of their
            // order or format.
            BaseV71a.Parameter.CFilteringAddressRange dest = new BaseV71a.Parameter.CFilteringAddressRange
            {
                //許可設定要素
                Index = source.Index,
                //開始アドレス
                StartAddress = source.StartAddress,
                //終了アドレス
                EndAddress = source.EndAddress
            };
            return dest;
        }

    }
}
