// Written from the V711toV60 copy of this class in DataConvertV711 (014), read as V7.7.
using System;
using DataObjectV77Address = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using DataObjectV60Address = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV60.Address
{
    /// <summary>
    /// ProgramKey変換
    /// </summary>
    public class CProgramKey
    {

        /// <summary>
        /// ProgramKeyコレクションデータ変換
        /// </summary>
        /// <param name="sourceList">変換元データ</param>
        /// <returns>変換結果</returns>
        public static DataObjectV60Address.CProgramKeyCollection Convert(DataObjectV77Address.CProgramKeyCollection sourceList)
        {
            // The result is always a new collection. An empty source gives an empty one, and items
            // keep the source's enumeration order.
            DataObjectV60Address.CProgramKeyCollection retList = new DataObjectV60Address.CProgramKeyCollection();

            foreach (DataObjectV77Address.CProgramKey source in sourceList)
            {
                retList.Add(Convert(source));
            }

            return retList;
        }

        /// <summary>
        /// ProgramKeyデータ変換
        /// </summary>
        /// <param name="source">変換対象項目</param>
        /// <returns>変換結果項目</returns>  
        public static DataObjectV60Address.CProgramKey Convert(DataObjectV77Address.CProgramKey source)
        {
            DataObjectV60Address.CProgramKey retItem = new DataObjectV60Address.CProgramKey();
            retItem.SetDefault(true);
            // Transfer takes its target as ref object, so the new item is handed over through a
            // local typed as object.
            object transferTarget = retItem;
            // The FieldToProp reflective copy decides which source values reach the target.
            // Members it does not set keep their SetDefault values.
            CTransferByReflection.Transfer(source, ref transferTarget, CTransferByReflection.CopyMethod.FieldToProp);
            // The edit flag is assigned after the reflective copy, so the item always ends with
            // the value mapped by GetEditFlag, whatever Transfer did with that member.
            retItem.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return retItem;
        }
    }
}
