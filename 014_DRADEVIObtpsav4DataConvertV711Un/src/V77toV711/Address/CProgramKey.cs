namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V77toV711.Address
{
	using System;
	using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
	using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V77toV711.Common;

	/// <summary>
	/// CProgramKeyクラス
	/// </summary>
	public class CProgramKey
	{
		#region Public Method

		/// <summary>
		/// 変換後のワンタッチテーブルを生成して、変換前のワンタッチテーブルから移動する。
		/// </summary>
		/// <param name="sourceList">変換前のワンタッチテーブル</param>
		/// <returns>変換後のワンタッチテーブル</returns>
		public static CProgramKeyCollection Convert(DataObjectV77.Device.Address.CProgramKeyCollection sourceList)
		{
			// Every program key is converted in source order; none are filtered out.
			CProgramKeyCollection _Collection = new CProgramKeyCollection();

			foreach (DataObjectV77.Device.Address.CProgramKey _OneTouch in sourceList)
			{
				_Collection.Add(Convert(_OneTouch));
			}
			return _Collection;
		}

		/// <summary>
		/// 1ワンタッチテーブル情報を変換する
		/// </summary>
		/// <param name="source">変換前のワンタッチテーブルアイテム</param>
		/// <returns>変換後のワンタッチテーブルアイテム</returns>
		public static DataObjectV711.Device.Address.CProgramKey Convert(DataObjectV77.Device.Address.CProgramKey source)
		{
			DataObjectV711.Device.Address.CProgramKey dest = new DataObjectV711.Device.Address.CProgramKey();
			// Defaults are set first so that fields the field-to-field copy does not fill keep V711
			// defaults.
			dest.SetDefault(true);
			Object _dest = dest;
			CTransferByReflection.Transfer(source, ref _dest, CTransferByReflection.CopyMethod.FieldToField);
			// Set after the copy so the edit flag always holds the mapped V711 value rather than a
			// copied one.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}

		#endregion
	}
}
