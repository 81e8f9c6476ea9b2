/*
 * Converts V711 program key entries, one at a time or as a whole collection, into new V34 entries.
 * The collection overload sends each element to the single-item overload. That overload defaults a
 * new V34 object, hands it to CTransferByReflection.Transfer for a property-to-property copy from
 * the source, then sets the edit flag through CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV34.Address
{
    public class CProgramKey
    {

        public static DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKeyCollection sourceList)
        {

            DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKeyCollection destCollection = new DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKeyCollection();
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey item = default(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey);

            foreach (var item_ in sourceList)
            {
                item = (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey)item_;
                destCollection.Add(Convert(item));
            }

            return destCollection;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey source)
        {

            DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKey result = new DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKey();
            result.SetDefault(true);
            // Transfer takes its destination as a ref object, so result is passed through an
            // object local; the method returns result, not destObject.
            object destObject = result;
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.PropToProp);

            // The edit flag is set after the transfer, so the mapped value replaces anything the
            // transfer wrote there.
            result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return result;
        }

    }
}
