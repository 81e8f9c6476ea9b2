
/*
 * Per item, a new V55 program key is set to defaults, filled by a PropToProp reflection transfer
 * from the V711 key, and given the edit flag mapped by CCommon.GetEditFlag. The collection form
 * does this once for each source in order.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV55.Address
{
    using DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address;
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV55.Common;

/// <summary>
/// Converts V711 program keys into the V55 model by reflection transfer.
/// </summary>
public class CProgramKey
{

    public static CProgramKeyCollection Convert(DataObjectV711.Device.Address.CProgramKeyCollection sourceList)
    {

        CProgramKeyCollection result = new CProgramKeyCollection();

        foreach (DataObjectV711.Device.Address.CProgramKey source in sourceList)
        {
            result.Add(Convert(source));
        }

        return result;

    }

    public static DataObjectV55.Device.Address.CProgramKey Convert(DataObjectV711.Device.Address.CProgramKey source)
    {
        object target = default(object);
        DataObjectV55.Device.Address.CProgramKey result = new DataObjectV55.Device.Address.CProgramKey();

        result.SetDefault(true);

        target = result;
        // EditFlag is assigned after this transfer, so the mapped value wins over anything the
        // transfer copied into that property.
        CTransferByReflection.Transfer(source, ref target, CTransferByReflection.CopyMethod.PropToProp);

        result.EditFlag = CCommon.GetEditFlag(source.EditFlag);

        return result;
    }

}
}
