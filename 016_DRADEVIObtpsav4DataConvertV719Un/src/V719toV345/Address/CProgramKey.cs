/*
 * Converts V719 program key entries into V345 ones; the collection overload converts every entry
 * in source order without filtering. Each item is reset with SetDefault(true) and filled from the
 * source by CTransferByReflection.Transfer using its FieldToProp method. CCommon.GetEditFlag then
 * maps its edit flag, replacing any value the transfer put there.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV345.Common;

using V719ADDRESS = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using V345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV345.Address
{
	/// <summary>
	/// プログラムキー情報
	/// </summary>
	public class CProgramKey
	{
		#region バージョンアップ用メソッド
		/// <summary>
		/// collectionの変換を行います。
		/// </summary>
		/// <param name="sourceList">変換前プログラムキー情報</param>
		/// <returns>変換後プログラムキー情報</returns>
		public static V345.Address.CProgramKeyCollection Convert(V719ADDRESS.CProgramKeyCollection sourceList)
		{
			// 返却用コレクション
			V345.Address.CProgramKeyCollection destList = new V345.Address.CProgramKeyCollection();
			foreach (V719ADDRESS.CProgramKey source in sourceList)
			{
				destList.Add(Convert(source));
			}

			return destList;

		}
		/// <summary>
		/// 1要素の変換を行います。
		/// </summary>
		/// <param name="source">変換前プログラムキー情報</param>
		/// <returns>変換後プログラムキー情報</returns>
		public static V345.Address.CProgramKey Convert(V719ADDRESS.CProgramKey source)
		{
			// 返却用
			V345.Address.CProgramKey dest = new V345.Address.CProgramKey();

			// 初期化処理
			dest.SetDefault(true);

			// アプリ資源用部分変換
			object objDest = dest;
			CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.FieldToProp);

			// The flag is set after the transfer, so the mapped flag is the final value.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}
		#endregion	バージョンアップ用メソッド
	}
}
