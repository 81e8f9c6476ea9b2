/*
 * Converts V611 program key entries into new V79 entries, keeping source order and dropping none.
 * Each entry is defaulted with SetDefault(true) and filled from the source by
 * CTransferByReflection.Transfer in PropToField mode. It is then given its edit flag mapped
 * through CCommon.GetEditFlag.
 */
using System;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;
using V611 = DRADEVIO.bt.psa.v4.DataObjectV611;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V611toV79.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V611toV79.Address
{
    /// <summary>
    /// プログラムキー情報設定データセットクラスに対するクラスです
    /// </summary>
    public class CProgramKey
    {
        #region "--- メソッド ---"
        #region "Convert"
        /// <summary>
        /// CProgramKeyCollection設定情報データセットの変換
        /// </summary>
        /// <param name="sourceList">変換元CProgramKeyCollection設定情報データセット</param>
        /// <returns>CProgramKeyCollection設定情報データセット</returns>
        public static V79.Device.Address.CProgramKeyCollection Convert(V611.Device.Address.CProgramKeyCollection sourceList)
        {
            // 変換後CProgramKeyCollection
            V79.Device.Address.CProgramKeyCollection _Collection = new V79.Device.Address.CProgramKeyCollection();

            // An empty source yields an empty collection, and a null one throws when enumerated.
            foreach (V611.Device.Address.CProgramKey _ProgramKey in sourceList)
            {
                _Collection.Add(Convert(_ProgramKey));
            }

            return _Collection;
        }

        /// <summary>
        /// CProgramKey設定情報データセットの変換
        /// </summary>
        /// <param name="source">変換元CProgramKey設定情報データセット</param>
        /// <returns>CProgramKey設定情報データセット</returns>
        public static V79.Device.Address.CProgramKey Convert(V611.Device.Address.CProgramKey source)
        {
            // 変換後CProgramKey
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey _ProgKey = new V79.Device.Address.CProgramKey();
            // nullフィールド対策
            _ProgKey.SetDefault(true);

            // _Target refers to the defaulted _ProgKey, so the values Transfer writes overlay the
            // defaults in that same instance, which is the object returned.
            object _Target = _ProgKey;
            CTransferByReflection.Transfer(source, ref _Target, CTransferByReflection.CopyMethod.PropToField);

            // This is assigned after the transfer so that the mapped flag, not a raw copied value,
            // ends up in EditFlag.
            _ProgKey.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V611toV79.Common.CCommon.GetEditFlag(source.EditFlag);

            return _ProgKey;
        }
        #endregion
        #endregion
    }
}
