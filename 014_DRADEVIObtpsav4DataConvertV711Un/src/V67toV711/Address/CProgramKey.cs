
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V67toV711.Address
{
    /// <summary>
    /// Converts V67 program keys to V711, one output per input in the same order, using reflection
    /// for all properties except EditFlag.
    /// </summary>
    public class CProgramKey
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKeyCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKeyCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKeyCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey();
            // Defaults come first so properties the transfer does not set keep V711 defaults.
            // EditFlag is set after the transfer so the mapped value wins.
            dest.SetDefault(true);

            object destObject = dest;
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.PropToProp);
            dest.EditFlag = DataConvertV711.UnityToUnity.V67toV711.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

    }
}
