// Written from the V61toV77 copy of this class in DataConvertV77 (019), read as V7.19.
using System;

using V61 = DRADEVIO.bt.psa.v4.DataObjectV61;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V61toV719.Address
{
	/// <summary>
	/// CProgramKey
	/// </summary>
	public class CProgramKey
	{
		/// <summary>
		/// Listで受け取ってListで帰す
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static V719.Device.Address.CProgramKeyCollection Convert(V61.Device.Address.CProgramKeyCollection sourceList)
		{
			// Every program key is converted; none are filtered by type.
			V719.Device.Address.CProgramKeyCollection list = new V719.Device.Address.CProgramKeyCollection();
			foreach (V61.Device.Address.CProgramKey item in sourceList)
			{
				list.Add(Convert(item));
			}
			return list;
		}

		/// <summary>
		/// Convert
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		public static V719.Device.Address.CProgramKey Convert(V61.Device.Address.CProgramKey source)
		{
			var dest = new V719.Device.Address.CProgramKey();
			// Defaults first, so fields the reflective copy does not reach keep their defaults;
			// the edit flag is mapped afterwards so it is never left as copied.
			dest.SetDefault(true);
			object intDest = dest;
			CTransferByReflection.Transfer(source, ref intDest, CTransferByReflection.CopyMethod.PropToField);

			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}
	}
}
