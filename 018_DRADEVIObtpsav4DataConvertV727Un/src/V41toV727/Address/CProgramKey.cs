/*
 * Converts V41 program-key entries into V727 ones, one per source entry and in source order, by
 * setting defaults, copying values with CTransferByReflection and then mapping EditFlag through
 * CCommon.GetEditFlag.
 */
using sourceData = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address;
using destData = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V41toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V41toV727.Address
{
	/// <summary>アドレス帳のプログラムキーアドレスデータ変換クラス</summary>
	public class CProgramKey
	{
		/// <summary>
		/// アドレス帳のプログラムキーアドレスデータ 変換用メソッド
		/// </summary>
		/// <param name="sourceList">ソースとなるデータ</param>
		/// <returns>変換後のデータ</returns> 
		public static CProgramKeyCollection Convert(sourceData.CProgramKeyCollection sourceList)
		{
			CProgramKeyCollection _destList = new CProgramKeyCollection();

			foreach (sourceData.CProgramKey dataItem in sourceList)
			{
				_destList.Add(Convert(dataItem));

			}
			return _destList;
		}

		/// <summary>アドレス帳のプログラムキーアドレスデータ変換メソッド</summary>
		/// <param name="source">ソースとなるデータ</param>
		public static destData.CProgramKey Convert(sourceData.CProgramKey source)
		{
			destData.CProgramKey _dest = new destData.CProgramKey();

			// Defaults come first, so fields that the reflection copy does not match keep their
			// default values.
			_dest.SetDefault(true);

			object objDest = _dest;
			CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToField);

			// Set after the transfer, so the mapped flag replaces any value the copy wrote.
			_dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			return _dest;
		}
	}
}
