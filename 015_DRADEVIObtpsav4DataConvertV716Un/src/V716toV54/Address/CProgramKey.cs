/*
 * Converts V716 program key entries to V54. The list overload converts each entry in order without
 * filtering. The item overload defaults a new V54 object, copies into it by reflection through
 * CTransferByReflection, then maps the edit flag.
 */
using System;

using Inherit = DRADEVIO.bt.psa.v4.DataObjectV54;
using Source = DRADEVIO.bt.psa.v4.DataObjectV716;
using DRADEVIO.bt.psa.v4.DataObjectV54;
using DRADEVIO.bt.psa.v4.DataObjectV716;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV54.Address
{
    /// <summary>
    /// プログラムキーデータを変換するクラス。
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// プログラムキー一時データ一覧の変換
        /// </summary>
        /// <param name="sourceList">変換元プログラムキー一時リスト</param>
        /// <returns>作成されたプログラムキー一時リスト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CProgramKeyCollection sourceList)
        {
            // Precondition: sourceList is non-null; the output gets one entry per source entry.
            DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKeyCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKeyCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CProgramKey _sourceGroupAbbr in sourceList)
            {
                destList.Add(Convert(_sourceGroupAbbr));
            }
            return destList;
        }

        /// <summary>
        /// プログラムキー一時データ変換関数
        /// </summary>
        /// <param name="source">変換元プログラムキー一時データ</param>
        /// <returns>変換されたプログラムキー一時データ</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CProgramKey source)
        {
            Inherit.Device.Address.CProgramKey dest = new Inherit.Device.Address.CProgramKey();
            // Defaults are applied before the reflection copy, so members the copy leaves alone
            // keep their V54 defaults.
            dest.SetDefault(true);
            Object o = (Object)dest;
            CTransferByReflection.Transfer(source, ref o, CTransferByReflection.CopyMethod.FieldToProp);

            // The edit flag is set after the copy, so the GetEditFlag result is what the returned
            // entry carries.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
