/*
 * Converts V79 CProgramKey objects into V40 ones. Each item gets V40 defaults, then the values
 * copied by CTransferByReflection, then a mapped EditFlag. The collection overload converts every
 * item, in order.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV40.Address
{
	public class CProgramKey
	{
		/// <summary>
		/// V79データオブジェクトをV40データオブジェクトに変換
		/// </summary>
		/// <param name="sourceList">変換元</param>
		/// <returns>変換データ</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKeyCollection sourceList)
		{

			DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKeyCollection returnValue = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKeyCollection();

			foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey source in sourceList)
			{
				returnValue.Add(Convert(source));
			}

			return returnValue;
		}


		/// <summary>
		/// V79データオブジェクトをV40データオブジェクトに変換
		/// </summary>
		/// <param name="source">変換元</param>
		/// <returns>変換データ</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey source)
		{

			DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKey returnValue = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKey();

			returnValue.SetDefault(true);

			// wk aliases returnValue because Transfer takes a ref object; returnValue is what is
			// returned, so only changes made on that instance count.
			object wk = returnValue;

			CTransferByReflection.Transfer(source, ref wk, CTransferByReflection.CopyMethod.FieldToProp);

			// Setting EditFlag after the transfer makes the GetEditFlag mapping win over anything
			// the copy wrote.
			returnValue.EditFlag = DataConvertV79.UnityToUnity.V79toV40.Common.CCommon.GetEditFlag(source.EditFlag);
			return returnValue;
		}

	}
}
