/*
 * Converts V719 program-key entries to V63. Each entry gets a defaulted V63 object, source fields
 * are copied onto it by reflection, and the edit flag is mapped afterwards. The collection
 * overload does this for every entry in order.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV63.Address
{
    /// <summary>
    ///     変換用クラス
    /// </summary>
    /// <remarks></remarks>
    public class CProgramKey
    {
        public static DataObjectV63.Device.Address.CProgramKeyCollection Convert(
            DataObjectV719.Device.Address.CProgramKeyCollection sourceList)
        {
            var destList = new DataObjectV63.Device.Address.CProgramKeyCollection();
            foreach (DataObjectV719.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// SetDefault runs before the reflection transfer, so only the properties that the transfer
        /// fills change. The edit flag is assigned after it, so the mapped value is the one kept.
        /// </summary>
        public static DataObjectV63.Device.Address.CProgramKey Convert(
            DataObjectV719.Device.Address.CProgramKey source)
        {
            var destProgramKey = new DataObjectV63.Device.Address.CProgramKey();
            destProgramKey.SetDefault(true);

            object destConf = destProgramKey;
            CTransferByReflection.Transfer(source, ref destConf, CTransferByReflection.CopyMethod.FieldToProp);

            destProgramKey.EditFlag = DataConvertV719.UnityToUnity.V719toV63.Common.CCommon.GetEditFlag(source.EditFlag);

            return destProgramKey;
        }
    }
}
