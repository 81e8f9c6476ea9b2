// Written from the V62toV77 copy of this class in DataConvertV77 (019), read as V7.16.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V62toV716.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V62toV716.Address
{
    /// <summary>
    /// プログラムキー
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// プログラムキー 単体変換
        /// </summary>
        /// <param name="originalData">V62の住所録</param>
        /// <returns>V716の住所録</returns>
        public static DataObjectV716.Device.Address.CProgramKeyCollection Convert(DataObjectV62.Device.Address.CProgramKeyCollection sourceList)
        {
            // One V716 entry is added per source entry, converted by the single-item overload
            // below, in source order; an empty source gives an empty collection.
            DataObjectV716.Device.Address.CProgramKeyCollection destList = new DataObjectV716.Device.Address.CProgramKeyCollection();
            foreach (DataObjectV62.Device.Address.CProgramKey item in sourceList)
            {
                destList.Add(Convert(item));
            }
            return destList;


        }
        /// <summary>
        /// プログラムキー 単体変換
        /// </summary>
        /// <param name="validate"></param>
        /// <param name="attribute"></param>
        /// <returns></returns>
        public static DataObjectV716.Device.Address.CProgramKey Convert(DataObjectV62.Device.Address.CProgramKey source)
        {
            DataObjectV716.Device.Address.CProgramKey dest = new DataObjectV716.Device.Address.CProgramKey();
            // Defaults go in first so the reflection copy below overrides them for each member it
            // copies.
            dest.SetDefault(true);
            // Transfer takes its target as a ref object, so dest is handed over through this
            // variable; the code keeps using dest afterwards, so only values written into that
            // same instance reach the result.
            object obj = dest;
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);

            // The edit flag is set after the reflection copy so that the mapped V716 value is the
            // one that stays.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }
}
