
/*
 * Converts V65 program keys to V711, one item at a time. Each item starts from V711 defaults,
 * takes its same-named property values by reflection, and then gets its EditFlag mapped by name.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V65toV711.Address
{
	/// <summary>
	/// ProgramKey Parameter
	/// </summary>
	/// <remarks></remarks>
public class CProgramKey
{

	public static DataObjectV711.Device.Address.CProgramKeyCollection Convert(DataObjectV65.Device.Address.CProgramKeyCollection sourceList)
	{

		DataObjectV711.Device.Address.CProgramKeyCollection destColl = new DataObjectV711.Device.Address.CProgramKeyCollection();
		foreach (DataObjectV65.Device.Address.CProgramKey tmpSource in sourceList)
		{
			destColl.Add(Convert(tmpSource));
		}
		return destColl;

	}

	public static DataObjectV711.Device.Address.CProgramKey Convert(DataObjectV65.Device.Address.CProgramKey source)
	{

		//'Default
		DataObjectV711.Device.Address.CProgramKey ret = new DataObjectV711.Device.Address.CProgramKey();
		// Defaults come first so that properties the reflection transfer does not write keep their
		// V711 defaults.
		ret.SetDefault(true);

		//'Conbvert
		{ object refObj = ret; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }

		// This runs after the transfer, so the mapped flag replaces whatever the transfer wrote to
		// EditFlag.
		ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

		return ret;

	}

}
}
