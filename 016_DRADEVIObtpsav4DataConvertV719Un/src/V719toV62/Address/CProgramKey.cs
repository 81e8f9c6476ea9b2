// Written from the V79toV62 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV62;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV62.Address
{
	/// <summary>
	/// Converts V719 program keys into new V62 keys using a reflection copy over a defaulted object.
	/// </summary>
	public class CProgramKey
	{
		#region メソッド

		#region Convertメソッド

		/// <summary>
		/// 機器情報アドレスデータの変換を行います
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection
			Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection sourceList)
		{
			CProgramKeyCollection dest = new CProgramKeyCollection();

			foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey source in sourceList)
			{
				dest.Add(Convert(source));
			}

			return dest;
		}

		/// <summary>
		/// 機器情報アドレスデータの変換を行います
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey source)
		{
			DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKey();
			
			//SetDefaultしないと，詰められるプロパティが少なすぎて死に至ります...
			dest.SetDefault(true);

			//プロパティをなんか回して自動でコピーする
			object tmpDest = dest;
			// Source fields are matched to dest properties; unmatched members keep the defaults
			// set just above.
			CTransferByReflection.Transfer(source, ref tmpDest, CTransferByReflection.CopyMethod.FieldToProp);
			
			// The edit flag is assigned after the copy so that it always goes through the
			// V719-to-V62 flag mapping.
			dest.EditFlag = UnityToUnity.V719toV62.Common.CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}

		#endregion

		#endregion
	}
}
