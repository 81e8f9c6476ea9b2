// Written from the V54toV79 copy of this class in DataConvertV79 (020), read as V7.27.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V54toV727.Common;


namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V54toV727.Address
{
	/// <summary>
	/// Converts program keys by reflection copy onto a destination that has first been given its
	/// default values.
	/// </summary>
	public class CProgramKey
	{
		/// <summary>
		/// Convert<br/>
		/// Collection specification
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static DataObjectV727.Device.Address.CProgramKeyCollection Convert(DataObjectV54.Device.Address.CProgramKeyCollection sourceList)
		{
			DataObjectV727.Device.Address.CProgramKeyCollection _dest = new DataObjectV727.Device.Address.CProgramKeyCollection();
			foreach (DataObjectV54.Device.Address.CProgramKey _source in sourceList)
			{
				_dest.Add(Convert(_source));
			}
			return _dest;
		}

		public static DataObjectV727.Device.Address.CProgramKey Convert(DataObjectV54.Device.Address.CProgramKey source)
		{
			DataObjectV727.Device.Address.CProgramKey _dest = new DataObjectV727.Device.Address.CProgramKey();
			_dest.SetDefault(true);

			//Source type is used as it is.(Although it is defined separately, it is the same type.)
			object objDest = _dest;
			CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToField);

			// The edit flag is mapped by hand after the reflection copy.
			_dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return _dest;
		}

	}
}
