/*
 * Converts V63 program keys to V79. The list overload converts every key in source order with no
 * filtering. Each key is built by defaulting a new V79 object, copying members by reflection, and
 * then mapping the edit flag through CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V63toV79.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V63toV79.Address
{
    /// <summary>
    /// プログラムデータ変換をするクラス
    /// </summary>
    public class CProgramKey
    {
        #region static関数 : 旧バージョンからのコンバート
        /// <summary>
        /// コンバートを行います
        /// </summary>
        /// <param name="sourceList">変換前アドレス帳</param>
        /// <returns>変換後のアドレス帳</returns>
        public static DataObjectV79.Device.Address.CProgramKeyCollection Convert(DataObjectV63.Device.Address.CProgramKeyCollection sourceList)
        {
            // The result holds one key per source key, and each source key must be non-null.
            DataObjectV79.Device.Address.CProgramKeyCollection AbbrList = new DataObjectV79.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV63.Device.Address.CProgramKey item in sourceList)
            {
                AbbrList.Add(Convert(item));
            }
            return AbbrList;
        }

        /// <summary>
        /// 旧バージョンのアドレス帳Dataオブジェクトから現在使っているアドレス帳Dataオブジェクトに変換する場合の関数です。
        /// </summary>
        /// <param name="source">移行元データ</param>
        /// <returns>移行先データ</returns>
        public static DataObjectV79.Device.Address.CProgramKey Convert(DataObjectV63.Device.Address.CProgramKey source)
        {
            DataObjectV79.Device.Address.CProgramKey dest = new DataObjectV79.Device.Address.CProgramKey();
            // Defaults come first, so members the reflective copy leaves untouched keep their
            // default values.
            dest.SetDefault(true);

            object refdest = dest;
            // Transfer takes ref object, so the key is passed through the refdest variable. dest
            // is what gets returned.
            CTransferByReflection.Transfer(source, ref refdest, CTransferByReflection.CopyMethod.PropToField);
            // This is set after the copy, so the mapped edit flag replaces anything Transfer wrote
            // to it.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion
    }
}
