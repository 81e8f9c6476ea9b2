/*
 * Converts V79 program key entries to V71, singly or as a whole collection kept in source order.
 * Each entry is defaulted with SetDefault(true) and filled by a reflection copy in FieldToProp
 * mode. It is then given the edit flag translated by CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV71.Address
{
	/// <summary>
	/// プログラムキー変換に関するクラスです
	/// </summary>
	public class CProgramKey
	{
		#region Convert
		/// <summary>
		/// 変換を行います
		/// </summary>
		/// <param name="sourceList">もとになる情報</param>
		/// <returns>変換された情報</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKeyCollection sourceList)
		{
			DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKeyCollection tmpCollection = new DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKeyCollection();
			// No entries are filtered out. An empty source yields an empty collection, and a null
			// one throws at the foreach.
			foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey key in sourceList)
			{
				tmpCollection.Add(Convert(key));
			}
			return tmpCollection;
		}

		/// <summary>
		/// 変換を行います
		/// </summary>
		/// <param name="source">もとになる情報</param>
		/// <returns>変換された情報</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey source)
		{
			DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKey();
			// Defaults come first, so anything the reflection copy does not set keeps its default.
			// The flag is assigned last, so the translated value replaces whatever the copy wrote.
			dest.SetDefault(true);

			object o = dest as object;
			// そのままの変数だけ設定
			DataConvertV79.UnityToUnity.CTransferByReflection.Transfer(source, ref o, DataConvertV79.UnityToUnity.CTransferByReflection.CopyMethod.FieldToProp);
			// Flag
			dest.EditFlag = DataConvertV79.UnityToUnity.V79toV71.Common.CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}
		#endregion
	}
}
