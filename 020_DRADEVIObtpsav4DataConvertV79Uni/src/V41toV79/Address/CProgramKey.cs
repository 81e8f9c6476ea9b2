/*
 * Converts version 41 soft-key short-dial entries (CProgramKey) into version 79 entries. The list
 * overload maps each source entry, in order and without filtering, through the single-entry
 * overload. That overload starts from a defaulted object and copies values by reflection. It then
 * sets the edit flag through Common.CCommon.GetEditFlag.
 */
using System;
using V4 = DRADEVIO.bt.psa.v4;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V41toV79.Address
{
    /// <summary>
    /// ソフトキー短縮クラス
    /// </summary>
    public class CProgramKey
    {
        #region static メソッド

        #region Convert
        /// <summary>
        /// CProgramKey型への変換を行う
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換後のList</returns>
        public static V4.DataObjectV79.Device.Address.CProgramKeyCollection Convert(
                            V4.DataObjectV41.Device.Address.CProgramKeyCollection sourceList)
        {
            // An empty source yields an empty collection, and each element is a new object.
            V4.DataObjectV79.Device.Address.CProgramKeyCollection rltList = new V4.DataObjectV79.Device.Address.CProgramKeyCollection();

            foreach (V4.DataObjectV41.Device.Address.CProgramKey t in sourceList)
            {
                rltList.Add(Convert(t));
            }
            return rltList;
        }

        #endregion

        #region Convert
        /// <summary>
        /// CProgramKey型への変換を行う
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換後のCProgramKey</returns>
        public static V4.DataObjectV79.Device.Address.CProgramKey Convert(V4.DataObjectV41.Device.Address.CProgramKey source)
        {
            //変更しないものは、元のオブジェクトを設定
            V4.DataObjectV79.Device.Address.CProgramKey dest = new V4.DataObjectV79.Device.Address.CProgramKey();
            // Defaults are applied first, so they remain only where the reflection transfer writes
            // no value.
            dest.SetDefault(true);

            object _dest = dest ;
            // _dest refers to the same object as dest. EditFlag is assigned afterwards, so the
            // mapped flag replaces anything the transfer copied there.
            CTransferByReflection.Transfer(source, ref _dest, CTransferByReflection.CopyMethod.PropToField);

            //編集フラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        #endregion

        #endregion

    }
}
