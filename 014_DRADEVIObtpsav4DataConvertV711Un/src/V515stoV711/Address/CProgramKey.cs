/*
 * Converts V515s program-key entries into V711 entries. The collection overload converts every
 * element in order through the single-entry overload. That overload creates a defaulted V711 key,
 * copies the source's properties onto its fields with CTransferByReflection, and then assigns the
 * edit flag mapped through CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V515stoV711.Common;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V515stoV711.Address
{
    public class CProgramKey
    {
        public static DataObjectV711.Device.Address.CProgramKeyCollection Convert(
            DataObjectV515s.Device.Address.CProgramKeyCollection sourceList)
        {
            // 戻り値
            DataObjectV711.Device.Address.CProgramKeyCollection returnValue =
                new DataObjectV711.Device.Address.CProgramKeyCollection();

            // プロパティをコピーする
            foreach (DataObjectV515s.Device.Address.CProgramKey source in sourceList)
            {
                returnValue.Add(Convert(source));
            }

            return returnValue;
        }

        public static DataObjectV711.Device.Address.CProgramKey Convert(
            DataObjectV515s.Device.Address.CProgramKey source)
        {
            // 戻り値
            DataObjectV711.Device.Address.CProgramKey returnValue =
                new DataObjectV711.Device.Address.CProgramKey();

            returnValue.SetDefault(true);

            // The transfer takes its target by ref as object, so param holds the same instance as
            // returnValue. The edit flag is set after the transfer, so the mapped value is the one
            // that remains.
            object param = returnValue;

            CTransferByReflection.Transfer(source, ref param, CTransferByReflection.CopyMethod.PropToField);
            returnValue.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return returnValue;
        }
    }
}
