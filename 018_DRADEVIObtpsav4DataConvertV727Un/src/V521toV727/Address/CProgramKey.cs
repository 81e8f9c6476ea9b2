using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using V521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V521toV727.Address
{
    /// <summary>
    /// a class that converts a V521 CProgramKey to a V72 CProgramKey
    /// </summary>
    public class CProgramKey
    {

        /// <summary>
        /// Function to convert a V521 CProgramKeyCollection to a V72 CProgramKeyCollection
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static CProgramKeyCollection Convert(V521.Address.CProgramKeyCollection sourceList)
        {

            // Every program key is converted with no filtering, keeping source order and count.
            CProgramKeyCollection cProgramKeyList = new CProgramKeyCollection();

            foreach (V521.Address.CProgramKey V521_CProgramKey in sourceList)
            {
                cProgramKeyList.Add(Convert(V521_CProgramKey));
            }

            return cProgramKeyList;
        }

        /// <summary>
        /// Function to convert a V521 CProgramKey to a V72 CProgramKey
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKey Convert(V521.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKey V727_cProgramKey = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKey();
            // Defaults are applied first, so members the reflection copy does not fill keep V727
            // default values.
            V727_cProgramKey.SetDefault(true);

            // The key is boxed into an object for the ref parameter. It is still the same
            // instance, so the transfer writes into V727_cProgramKey.
            object objV727 = V727_cProgramKey;
            // Source properties are copied onto destination fields of the same name by reflection.
            CTransferByReflection.Transfer(source, ref objV727, CTransferByReflection.CopyMethod.PropToField);




            // EditFlag is set after the transfer, so the mapped enum value replaces anything
            // reflection wrote.
            V727_cProgramKey.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return V727_cProgramKey;
        }
    }
}
