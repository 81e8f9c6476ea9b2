
/*
 * Converts V60 program key entries into V711 ones, either singly or as a collection whose items
 * are converted in source order. Each item starts defaulted, takes its matching properties through
 * a reflection-based property-to-property transfer, and then has EditFlag mapped explicitly.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V60toV711.Address
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V60toV711.Common;
    using V60 = DRADEVIO.bt.psa.v4.DataObjectV60;
    using V711 = DRADEVIO.bt.psa.v4.DataObjectV711;

public class CProgramKey
{

    public static V711.Device.Address.CProgramKeyCollection Convert(V60.Device.Address.CProgramKeyCollection sourceList)
    {
        V711.Device.Address.CProgramKeyCollection destList = new V711.Device.Address.CProgramKeyCollection();

        foreach (V60.Device.Address.CProgramKey data in sourceList)
        {
            destList.Add(Convert(data));
        }

        return destList;
    }

    public static V711.Device.Address.CProgramKey Convert(V60.Device.Address.CProgramKey source)
    {
        V711.Device.Address.CProgramKey dest = new V711.Device.Address.CProgramKey();

        dest.SetDefault(true);

        { object refObj = dest; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }

        // This is set after the transfer, so the mapped V711 enum value is what remains, whatever
        // the transfer did with EditFlag.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

        return dest;
    }

}
}
