/*
 * Copies IP filtering settings from a V31 object into a V716 object, creating the destination when
 * it is null. The admission and rejection parts each copy their enable flag and then append every
 * source address range, turned into a new V716 range object by ConvertList. Ranges are appended,
 * not replaced, so a destination that already holds ranges keeps them and gets the source ranges
 * after them.
 */
using System;

using DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V31toV716.Admin
{
    public class CIPFiltering
    {

        /// <summary>
        /// IPフィルタリングに流し込む
        /// </summary>
        /// <param name="source">元オブジェクト</param>
        /// <param name="dest">先オブジェクト</param>
        /// <returns>変換したオブジェクト</returns>
        /// <remarks></remarks>
        public static DataObjectV716.Device.AdminSetting.Network.CIPFiltering ConvertItem(DataObjectV31.Device.AdminSetting.Network.CIPFiltering source, ref DataObjectV716.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // One counter serves both loops; each loop resets it to 0 before use.
            int intCounter = 0;

            if (dest is null)
            {
                dest = new DataObjectV716.Device.AdminSetting.Network.CIPFiltering();
            }

            // IPフィルタリング
            DataObjectV716.Device.AdminSetting.Network.CIPFiltering oIPFiltering = dest;
            // 登録
            DataObjectV716.Device.AdminSetting.Network.Parameter.CAdmission oAdmission = oIPFiltering.Admission;
            // source.Admission and source.Rejection are read without a null check, so the source
            // must have both parts.
            oAdmission.IsEnable = source.Admission.IsEnable;
            // 登録-アドレス範囲の一覧
            for (intCounter = 0; intCounter <= source.Admission.AddressRangeList.Count - 1; intCounter++)
            {
                // Each range becomes a new object, so later edits to the V716 list never touch the
                // V31 ranges.
                oAdmission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[intCounter]));
            }

            // 拒否
            DataObjectV716.Device.AdminSetting.Network.Parameter.CRejection oRejection = oIPFiltering.Rejection;
            // The rejection part follows the same steps as admission, into its own list.
            oRejection.IsEnable = source.Rejection.IsEnable;
            // 拒否-アドレス範囲の一覧
            for (intCounter = 0; intCounter <= source.Rejection.AddressRangeList.Count - 1; intCounter++)
            {
                oRejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[intCounter]));
            }

            // The same object is returned and stored in dest, so the caller's variable and the
            // return value agree.
            return dest;
        }

        /// <summary>
        ///  リストレベルのコンバート処理
        /// </summary>
        /// <param name="source">元オブジェクト</param>
        /// <returns>変換したオブジェクト</returns>
        /// <remarks></remarks>
        public static DataObjectV716.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // アドレス情報のコンストラクタがあり、任意でパラメーターをつめれるコンストラクタがないので、パラメーターのインスタンスを作成して値を反映させる。
            return new DataObjectV716.Device.AdminSetting.Network.Parameter.CFilteringAddressRange { Index = source.Index, StartAddress = source.StartAddress, EndAddress = source.EndAddress };
        }
    }
}
