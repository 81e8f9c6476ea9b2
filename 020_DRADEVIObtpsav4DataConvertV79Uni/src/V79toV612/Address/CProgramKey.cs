/*
 * Converts program key entries from the older data objects to the newer ones. The list overload
 * converts each entry in order, with no filtering. Each entry is defaulted, filled by a reflection
 * copy from the source's fields to the target's properties, then given its edit flag through
 * GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV612.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV612.Address
{
    /// <summary>
    /// ショートカットキー更新データ変換クラス
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// データ情報変換(データを一括で)
        /// </summary>
        /// <param name="sourceList">変換元データ</param>
        /// <returns>変換後データ</returns>
        public static DataObjectV612.Device.Address.CProgramKeyCollection Convert(DataObjectV79.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV612.Device.Address.CProgramKeyCollection retCollection = new DataObjectV612.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV79.Device.Address.CProgramKey sorceData in sourceList)
            {
                retCollection.Add(Convert(sorceData));
            }

            return retCollection;
        }

        /// <summary>
        /// データ情報変換(一つだけ)
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <returns>変換後データ</returns>
        public static DataObjectV612.Device.Address.CProgramKey Convert(DataObjectV79.Device.Address.CProgramKey source)
        {
            DataObjectV612.Device.Address.CProgramKey retProgramKey = new DataObjectV612.Device.Address.CProgramKey();
            retProgramKey.SetDefault(true);

            object transferTarget = retProgramKey;
            // retProgramKey, not transferTarget, is returned, so the copied values have to land on
            // the object passed in.
            CTransferByReflection.Transfer(source, ref transferTarget, CTransferByReflection.CopyMethod.FieldToProp);

            // Setting EditFlag after the transfer makes the mapped flag replace any value the copy
            // wrote.
            retProgramKey.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return retProgramKey;
        }
    }
}
