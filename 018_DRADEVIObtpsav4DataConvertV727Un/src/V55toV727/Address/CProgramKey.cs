/*
 * Converts program-key entries from the V55 model to V727. The collection method converts every
 * entry in order with no filtering. Each entry becomes a new object set to its defaults and filled
 * by the reflection copy through objDst, which refers to the same object as dest. It is then given
 * the EditFlag mapped by CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V55toV727.Common;
using V727 = DRADEVIO.bt.psa.v4.DataObjectV727;
using V55 = DRADEVIO.bt.psa.v4.DataObjectV55;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V55toV727.Address
{
    public class CProgramKey
    {

        //  PSAv4Common 開始
        #region メソッドのオーバーロード(データほぼコピー / 単独 / PSA v4向けST)

        #region Convert(sourceList) - コレクション変換
        /// <summary>
        /// コレクション変換
        /// </summary>
        /// <param name="sourceList">sourceList変換元リスト</param>
        /// <returns>destList変換後リスト</returns>
        public static V727.Device.Address.CProgramKeyCollection Convert(V55.Device.Address.CProgramKeyCollection sourceList)
        {
            V727.Device.Address.CProgramKeyCollection destList = new V727.Device.Address.CProgramKeyCollection();
            foreach (V55.Device.Address.CProgramKey sourceitem in sourceList)
            {
                destList.Add(Convert(sourceitem));
            }
            return destList;
        }
        #endregion

        #region Convert(source) - 変換
        /// <summary>
        /// 変換
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <returns>変換データ</returns>
        public static V727.Device.Address.CProgramKey Convert(V55.Device.Address.CProgramKey source)
        {
            V727.Device.Address.CProgramKey dest = new V727.Device.Address.CProgramKey();
            dest.SetDefault(true);
            object objDst = dest;
            CTransferByReflection.Transfer(source, ref objDst, CTransferByReflection.CopyMethod.PropToField);
            // The flag is set after the copy because the two models define EEditFlag separately,
            // so the mapped value is the one kept.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
        #endregion

        #endregion

    }
}
