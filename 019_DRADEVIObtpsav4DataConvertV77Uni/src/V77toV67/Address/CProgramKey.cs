/*
 * Converts V77 program key entries into V67 ones. Every entry in a collection is converted in
 * order, without filtering. Each entry is built from SetDefault(true) followed by a reflection
 * transfer from the source. Its edit flag is then mapped through CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV67.Common;
using DataObjectV77_Address = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using DataObjectV77_Parameter = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.Parameter;
using DataObjectV67_Parameter = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter;
using DataObjectV67_Device = DRADEVIO.bt.psa.v4.DataObjectV67.Device;
using DataObjectV77_Device = DRADEVIO.bt.psa.v4.DataObjectV77.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV67.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// A null sourceList throws NullReferenceException in the foreach; an empty one gives an
        /// empty collection.
        /// </summary>
        public static DataObjectV67_Device.Address.CProgramKeyCollection
            Convert(DataObjectV77_Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV67_Device.Address.CProgramKeyCollection result = new DataObjectV67_Device.Address.CProgramKeyCollection();
            foreach (DataObjectV77_Device.Address.CProgramKey item in sourceList)
            {
                result.Add(Convert(item));
            }
            return result;
        }


        public static DataObjectV67_Device.Address.CProgramKey
            Convert(DataObjectV77_Device.Address.CProgramKey source)
        {
            DataObjectV67_Device.Address.CProgramKey result = new DataObjectV67_Device.Address.CProgramKey();

            result.SetDefault(true);      //多くの初期化が必要だからです……。

            // 現在は名前空間やクラス名が違うだけのコピペでいけるようだ。
            Object tmp = result;
            // The transfer's ref parameter is typed Object, hence tmp; EditFlag is assigned after
            // it so the mapped value is the one kept.
            CTransferByReflection.Transfer(source, ref tmp, CTransferByReflection.CopyMethod.FieldToProp);

            result.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return result;
        }
    }

}
