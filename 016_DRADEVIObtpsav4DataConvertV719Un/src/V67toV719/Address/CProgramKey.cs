// Written from the V67toV77 copy of this class in DataConvertV77 (019), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V67toV719.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// Converts each V67 program key in enumeration order into a new V719 collection; an empty
        /// source yields an empty one.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKeyCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey();
            // Defaults are applied first so the reflection copy below overwrites them for every
            // property it transfers.
            dest.SetDefault(true);

            // Transfer takes its target as a ref object, so dest is passed through this local.
            object destObject = dest;
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.PropToProp);
            // EditFlag is assigned after the transfer, so the value mapped by GetEditFlag is the
            // one that remains.
            dest.EditFlag = DataConvertV719.UnityToUnity.V67toV719.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

    }
}
