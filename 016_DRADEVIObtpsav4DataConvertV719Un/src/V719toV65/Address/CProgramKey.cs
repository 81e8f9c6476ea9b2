/*
 * Converts V719 program key entries into V65 form, one output entry for each input entry and in
 * the same order. Each entry starts from a new object with SetDefault(true), is filled from the
 * source by a reflection transfer, and then gets the EditFlag mapped by CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV65.Address
{
	/// <summary>
	/// プログラムキー情報 コレクションを変換クラスを提供します。
	/// </summary>
	public class CProgramKey
	{
		/// <summary>
		/// プログラムキー情報を変換し、パラメーターで受け渡されたコレクションに格納します。<br/>
		/// </summary>
		/// <param name="sourceList">コレクションオブジェクト</param>
		/// <returns>変換後のコレクション</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKeyCollection Convert( DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection sourceList )
		{
			// No entries are filtered, and an empty source gives an empty collection.
			DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKeyCollection retVal = new DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKeyCollection();

			foreach( DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey item in sourceList )
			{
				retVal.Add( Convert( item ) );
			}

			return retVal;
		}

		/// <summary>
		/// プログラムキー情報を変換し、パラメーターで受け渡されたインスタンスに格納します。<br/>
		/// </summary>
		/// <param name="source">プログラムキー情報(変換元)</param>
		/// <returns>変換後の プログラムキー情報</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKey Convert( DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey source )
		{
			DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKey();

			// デフォルト値を設定する
			dest.SetDefault( true );

			// Transfer takes its target as ref object, hence the alias. dest is used afterwards,
			// so the code relies on Transfer filling this same object.
			object obj = dest;
			CTransferByReflection.Transfer( source, ref obj, CTransferByReflection.CopyMethod.FieldToProp );
			//V2 EditFlag
			dest.EditFlag = V719toV65.Common.CCommon.GetEditFlag( source.EditFlag );

			return dest;
		}
	}
}
