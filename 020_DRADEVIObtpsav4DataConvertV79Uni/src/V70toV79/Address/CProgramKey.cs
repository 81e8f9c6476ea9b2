/*
 * Converts V70 program-key entries to V79, either singly or for a whole collection, with no
 * filtering. Each target starts from its defaults. Fields are then copied by reflection in
 * property-to-field mode, and the edit flag is mapped to the V79 enum afterwards, so the mapped
 * value wins.
 */
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V70toV79.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V70toV79.Address
{
	public class CProgramKey
	{

		public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CProgramKeyCollection sourceList)
		{
			var destList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKeyCollection();

			//'コレクションの取得
			foreach (DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CProgramKey Item in sourceList)
			{
				// Each source item gives exactly one target, in the same order.
				destList.Add(Convert(Item));
			}
			return destList;

		}

		public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CProgramKey source)
		{
			var dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey();
			dest.SetDefault(true);
			// Transfer takes its target as a ref object, so the new entry is passed through an
			// object-typed local.
			object transferDest = dest;
			CTransferByReflection.Transfer(source, ref transferDest, CTransferByReflection.CopyMethod.PropToField);
			// Setting the edit flag after the reflection copy means the mapped value replaces
			// whatever the copy wrote.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}
	}
}
