/*
 * Converts V719 program-key entries into V50 entries one for one, with no filtering. Each target
 * is set to defaults and then filled by a reflection field-to-property copy. The V50 edit flag is
 * then set from the mapped V719 flag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV50.Common;
using CProgramKeyV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey;
using CProgramKeyCollectionV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection;
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV50.Address
{
    /// <summary>
    /// プログラムキー操作を変換するクラスです。
    /// </summary>
    public class CProgramKey
    {
        #region プログラムキー操作コレクションを変換します
        /// <summary>
        /// プログラムキー操作コレクションを変換します
        /// </summary>
        /// <param name="sourceList">送信元</param>
        /// <returns>送信先</returns>
        public static CProgramKeyCollectionV50 Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection sourceList)
        {
            CProgramKeyCollectionV50 tgtList = new CProgramKeyCollectionV50();
            // Keeps order and count. A null sourceList throws in the foreach.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey source in sourceList)
            {
                tgtList.Add(Convert(source));
            }
            return tgtList;
        }
        #endregion

        #region プログラムキー操作情報を変換します。
        /// <summary>
        /// プログラムキー操作情報を変換します。
        /// </summary>
        /// <param name="source">送信元</param>
        /// <returns>送信先</returns>
        public static CProgramKeyV50 Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey source)
        {
            CProgramKeyV50 tgt = new CProgramKeyV50();
            // Defaults fill whatever the reflection copy leaves unset.
            tgt.SetDefault(true);

            object target = tgt;
            // Boxed as object because Transfer takes the target by ref; tgt still refers to the
            // same instance afterwards.
            CTransferByReflection.Transfer(source, ref target, CTransferByReflection.CopyMethod.FieldToProp);
            // Set after the transfer so the mapped V50 flag always replaces whatever the copy left
            // there.
            tgt.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return tgt;
        }
        #endregion
    }
}
