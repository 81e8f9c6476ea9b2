/*
 * Converts program-key entries from V512s to V79, producing one V79 item per source in source
 * order with no filtering. Each item is defaulted with SetDefault(true), filled by
 * CTransferByReflection in PropToField mode, and then given the edit flag produced by
 * CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V512stoV79.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V512stoV79.Address
{
	public class CProgramKey
	{
		public static CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKeyCollection sourceList)
		{
			CProgramKeyCollection dest = new CProgramKeyCollection();
			foreach (DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKey source in sourceList)
			{
				dest.Add(Convert(source));
			}
			return dest;
		}

		public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKey source)
		{
			DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey();
			dest.SetDefault(true);
			object obj = dest;
			CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);
			// The flag is assigned after the transfer so the converted V79 value replaces anything
			// the transfer wrote.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}
	}
}
