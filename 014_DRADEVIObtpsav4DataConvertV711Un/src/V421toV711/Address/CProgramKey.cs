

/*
 * Converts program key entries from V421 to V711, either a whole collection or one entry at a
 * time. A single entry is copied through the reflection transfer rather than field by field, and
 * its edit flag is then mapped separately.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V421toV711.Address
{
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address;
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;


public class CProgramKey
{

    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKeyCollection sourceList)
    {
        DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKeyCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKeyCollection();

        foreach (DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKey source in sourceList)
        {
            destList.Add(Convert(source));
        }

        return destList;
    }

    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKey source)
    {
        object obj = default(object);
        DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey();

        // Defaults are applied before the transfer, so fields the transfer leaves alone keep their
        // default values.
        dest.SetDefault(true);

        // dest is passed through obj because Transfer takes a ref object. The method returns dest,
        // so it depends on Transfer filling the object that obj refers to.
        obj = dest;
        CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToProp);

        // EditFlag is set after the transfer, so whatever the transfer wrote there is replaced by
        // the mapped V711 value.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

        return dest;

    }

}

}
