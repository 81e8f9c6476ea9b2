/*
 * Converts V512s program key entries into V719 ones, one per source entry in source order. Each
 * new entry is defaulted with SetDefault(true), filled by CTransferByReflection using the
 * PropToField copy method, and then given its edit flag through GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using V512s = DRADEVIO.bt.psa.v4.DataObjectV512s;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V512stoV719.Address
{
    public class CProgramKey
    {
		public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection 
			Convert(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKeyCollection sourceList)
		{
			V719.Device.Address.CProgramKeyCollection destList = new V719.Device.Address.CProgramKeyCollection();
			foreach (V512s.Device.Address.CProgramKey oneSource in sourceList)
			{
				destList.Add(Convert(oneSource));
			}
			return destList;
		}

		public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey 
			Convert(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKey source)
		{
			V719.Device.Address.CProgramKey dest = new V719.Device.Address.CProgramKey();
			// 事前に初期値を設定
			dest.SetDefault(true);
			// reflectionによる転送
			object oDestination = dest;
			CTransferByReflection.Transfer(source, ref oDestination, CTransferByReflection.CopyMethod.PropToField);
			// EditFlag is set after the transfer so that the mapped flag is the final value.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}
	}
}
