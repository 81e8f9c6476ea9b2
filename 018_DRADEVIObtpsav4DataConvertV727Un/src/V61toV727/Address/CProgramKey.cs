/*
 * Converts program key entries from the older model to the newer one, per entry or as a whole
 * collection with the same count and order. Each entry gets its defaults, then a reflection-based
 * copy from source properties to destination fields, then its edit flag mapped separately.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V61toV727.Address
{
    /// <summary>プログラムキー</summary>
    public class CProgramKey
    {
        /// <summary>プログラムキーのコレクションでの変換</summary>
        /// <param name="sourceList">変換元のコレクション</param>
        /// <returns>変換先のコレクション</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CProgramKeyCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKeyCollection list =
                new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKeyCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CProgramKey item in sourceList)
            {
                list.Add(Convert(item));
            }

            return list;
        }
        /// <summary>
        /// プログラムキーのコンバート
        /// </summary>
        /// <param name="source">コンバート元</param>
        /// <returns>コンバート先</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKey ret =
                new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKey();
            // Defaults come first, so fields the copy leaves unset keep their default values. The
            // edit flag is set last, so it overrides whatever the copy put there.
            ret.SetDefault(true);
            object set = (object)ret;
            CTransferByReflection.Transfer(source, ref set, CTransferByReflection.CopyMethod.PropToField);
            ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return ret;
        }
    }
}
