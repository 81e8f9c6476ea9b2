/*
 * Converts V61 program key entries to V79, one output for each input in the same order. Each item
 * is a defaulted V79 object filled by reflection from the source's properties into its fields, and
 * its edit flag is mapped afterwards through CCommon.GetEditFlag.
 */
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using V61 = DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V61toV79.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V61toV79.Address
{
	public class CProgramKey
	{
		public static V79.CProgramKeyCollection Convert(V61.CProgramKeyCollection sourceList)
		{
			V79.CProgramKeyCollection destList = new V79.CProgramKeyCollection();

			foreach (V61.CProgramKey source in sourceList)
			{
				destList.Add(Convert(source));
			}
			return destList;
		}
		public static V79.CProgramKey Convert(V61.CProgramKey source)
		{
			V79.CProgramKey dest = new V79.CProgramKey();
			dest.SetDefault(true);
			object _temp = (object)dest;
			CTransferByReflection.Transfer(source, ref _temp, CTransferByReflection.CopyMethod.PropToField);

			// EditFlagはリフレクションをコピーできないため、別途適切なコピーをする
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}
    }
}
