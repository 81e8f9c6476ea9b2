/*
 * Converts V55 program key entries into V79 entries one by one, keeping their order. Each V79
 * object is defaulted, filled by copying source properties onto its fields through reflection, and
 * then given the mapped edit flag. Setting the flag last overrides any value the transfer copied.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V55toV79.Common;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V55toV79.Address
{
	public class CProgramKey
	{
		/// <summary>
		/// Convert<br/>
		/// Collection specification
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static DataObjectV79.Device.Address.CProgramKeyCollection Convert(DataObjectV55.Device.Address.CProgramKeyCollection sourceList)
		{
			DataObjectV79.Device.Address.CProgramKeyCollection _dest = new DataObjectV79.Device.Address.CProgramKeyCollection();
			foreach (DataObjectV55.Device.Address.CProgramKey _source in sourceList)
			{
				_dest.Add(Convert(_source));
			}
			return _dest;
		}

		public static DataObjectV79.Device.Address.CProgramKey Convert(DataObjectV55.Device.Address.CProgramKey source)
		{
			DataObjectV79.Device.Address.CProgramKey _dest = new DataObjectV79.Device.Address.CProgramKey();
			// Defaults go in before the transfer, so members the transfer does not set keep their
			// default values.
			_dest.SetDefault(true);

			//Source type is used as it is.(Although it is defined separately, it is the same type.)
			object objDest = _dest;
			CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToField);

			_dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return _dest;
		}

	}
}
