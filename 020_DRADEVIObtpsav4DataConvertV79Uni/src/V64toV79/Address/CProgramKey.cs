/*
 * Converts V64 program key entries into V79 ones, one new entry per source entry, in source order.
 * It sets defaults, copies the values by reflection, and then maps the edit flag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V64toV79.Address
{
    using System;
    using System.Text;
    using DataObjectV64 = DRADEVIO.bt.psa.v4.DataObjectV64;
    using DataObjectV79 = DRADEVIO.bt.psa.v4.DataObjectV79;
    using Common = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V64toV79.Common;

    public class CProgramKey
    {
        public static DataObjectV79.Device.Address.CProgramKeyCollection Convert(DataObjectV64.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV79.Device.Address.CProgramKeyCollection destList = new DataObjectV79.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV64.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(CProgramKey.Convert(source));
            }
            return destList;
        }

        public static DataObjectV79.Device.Address.CProgramKey Convert(DataObjectV64.Device.Address.CProgramKey source)
        {
            DataObjectV79.Device.Address.CProgramKey dest = new DataObjectV79.Device.Address.CProgramKey();

            // SetDefault runs before Transfer so members the reflection copy misses keep defaults.
            // objDest refers to the same instance as dest, so the copied values appear in dest,
            // and EditFlag is set afterwards so the mapped value is kept.
            dest.SetDefault(true);

            // 最上位コレクション・クラスの場合は関数を別途準備
            object objDest = dest;
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToField);

            // ここからは個別にConvert
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
