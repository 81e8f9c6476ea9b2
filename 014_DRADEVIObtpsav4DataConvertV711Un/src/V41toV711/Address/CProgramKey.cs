/*
 * Converts V4.1 program key entries, singly or as a list, into new V711 objects. Each entry gets
 * SetDefault(true), then a reflection copy through CTransferByReflection, then its edit flag
 * mapped by CCommon.GetEditFlag, the same path as CAbbr.Convert.
 */
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V41toV711.Common;
using DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41;
using DataObjectV711 = DRADEVIO.bt.psa.v4.DataObjectV711;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V41toV711.Address
{
    public class CProgramKey
    {
        /// <summary>内部メモリーデータから外部データへの変換。</summary>
        /// <param name="sourceList">変換元(内部メモリーデータ)</param>
        /// <returns>変換後</returns>
        public static DataObjectV711.Device.Address.CProgramKeyCollection Convert(DataObjectV41.Device.Address.CProgramKeyCollection sourceList)
        {
            // Every source entry is converted, in order, with no filtering; a null sourceList
            // throws in the foreach.
            DataObjectV711.Device.Address.CProgramKeyCollection Data = new DataObjectV711.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV41.Device.Address.CProgramKey item in sourceList)
            {
                Data.Add(Convert(item));
            }

            return Data;
        }

        /// <summary>内部メモリーデータから外部データへの変換。</summary>
        /// <param name="source">変換元(内部メモリーデータ)</param>
        /// <returns>変換後</returns>
        public static DataObjectV711.Device.Address.CProgramKey Convert(DataObjectV41.Device.Address.CProgramKey source)
        {
            // 変換
            DataObjectV711.Device.Address.CProgramKey Data = new DataObjectV711.Device.Address.CProgramKey();

            Data.SetDefault(true);
            object dst = Data;
            CTransferByReflection.Transfer(source, ref dst, CTransferByReflection.CopyMethod.PropToField);

            // Set after the reflection copy, so the mapped flag overrides any copied value.
            Data.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return Data;
        }
    }
}
