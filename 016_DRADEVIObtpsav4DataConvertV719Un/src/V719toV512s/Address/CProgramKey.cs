using DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV512s.Address
{
	/// <summary>
	/// The converter of the V7.1(.9)->V5.1(.2)S product information.<br />
	/// CProgramKeyコンバータクラス
	/// </summary>
	public class CProgramKey
	{
		#region Methods

		/// <summary>
		/// Converts the CProgramKeyCollection data from 7190 version to 5120 version.<br />
		/// CProgramKeyCollectionのデータの7190バージョンから5120バージョンへの変換。
		/// </summary>
		/// <param name="sourceList">The list of data from 7190 version.<br />
		/// 7190バージョンからのデータのリスト。</param>
		/// <returns>The list of the Program Key of this device.<br />
		/// このデバイスのプログラムキーのリスト。</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection sourceList)
		{
			// Every program key is converted in source order, and none is filtered out.
			var vDest = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKeyCollection();

			foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey theItem in sourceList)
			{
				vDest.Add(Convert(theItem));
			}

			return vDest;
		}

		/// <summary>
		/// Converts the CProgramKey data from 7190 version to 5120 version.<br />
		/// CProgramKeyのデータの7190バージョンから5120バージョンへの変換。
		/// </summary>
		/// <param name="source">The source object of data in CProgramKey from 7190 version.<br />
		/// CProgramKeyの7190バージョンからのデータの源のオブジェクト。</param>
		/// <returns>The CProgramKey.<br />
		/// CProgramKey。</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey source)
		{
			var dstCProgramKey = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKey();
			// Defaults are set first so that properties with no matching source field keep their
			// default values after the reflective copy.
			dstCProgramKey.SetDefault(true);
			object dstObj = dstCProgramKey;
			CTransferByReflection.Transfer(source, ref dstObj, CTransferByReflection.CopyMethod.FieldToProp);

			dstCProgramKey.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV512s.Common.CCommon.GetEditFlag(source.EditFlag);

			return dstCProgramKey;
		}
		#endregion
	}
}
