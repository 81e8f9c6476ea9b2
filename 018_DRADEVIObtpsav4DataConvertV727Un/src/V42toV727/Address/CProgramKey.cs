/*
 * Converts V42 program keys into V727 ones, with one result per source entry, in order and with no
 * filtering. Each item starts from a defaulted V727 key and is filled by a reflection transfer
 * from the source's properties to the target's fields. Its edit flag is then mapped through
 * CCommon.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV727;
using DRADEVIO.bt.psa.v4.DataObjectV42;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V42toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V42toV727.Address
{
    /// <summary>
    /// プログラムキークラス
    /// </summary>
    public class CProgramKey 
    {

        #region public（static）メソッド

        /// <summary>
        /// コレクション変換
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV727.Device.Address.CProgramKeyCollection Convert(DataObjectV42.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV727.Device.Address.CProgramKeyCollection destList = new DataObjectV727.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV42.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// プログラムキー変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV727.Device.Address.CProgramKey Convert(DataObjectV42.Device.Address.CProgramKey source)
        {
            DataObjectV727.Device.Address.CProgramKey dest = new DataObjectV727.Device.Address.CProgramKey();
            dest.SetDefault(true);

            // dest is not reassigned from obj afterwards, so the result depends on Transfer
            // filling this same object in place.
            Object obj = dest;
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);

            // Set after the transfer so that the mapped flag overrides whatever the transfer left
            // in EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion

    }
}
