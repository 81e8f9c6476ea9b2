/*
 * Converts V74 program key entries into V727 ones. The collection overload converts every source
 * entry in order. The single-entry overload defaults a new record, copies the source onto it with
 * CTransferByReflection in PropToField mode, and then sets the edit flag through
 * CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V74toV727.Common;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;
using Value70 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address;
using ValueV727 = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V74toV727.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// プログラムキー情報コレクション。
        /// </summary>
        public static CProgramKeyCollection Convert(Value70.CProgramKeyCollection sourceList)
        {
            var programKeyCollection = new CProgramKeyCollection();
            // A null source collection throws NullReferenceException in the foreach; an empty one
            // gives an empty result.
            foreach (Value70.CProgramKey s in sourceList)
            {
                programKeyCollection.Add(Convert(s));
            }

            return programKeyCollection;
        }

        /// <summary>
        /// プログラムキー情報。
        /// </summary>
        public static ValueV727.CProgramKey Convert(Value70.CProgramKey source)
        {
            ValueV727.CProgramKey dest = new ValueV727.CProgramKey();
            // Defaults are applied first, so members that the reflection transfer leaves untouched
            // keep their default values.
            dest.SetDefault(true);
            object destObj = dest;

            CTransferByReflection.Transfer(source, ref destObj, CTransferByReflection.CopyMethod.PropToField);

            // The flag is set after the transfer, so the mapped value overrides any value the
            // transfer wrote.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
