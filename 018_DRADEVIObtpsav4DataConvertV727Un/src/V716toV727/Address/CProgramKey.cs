/*
 * Converts V716 program keys into V727 ones, one new entry per source key, in source order and
 * with no filtering. Each key is defaulted with SetDefault and then filled by a field-to-field
 * reflection copy from the source. Its edit flag is replaced last with the value mapped by
 * CCommon.GetEditFlag, so that step must stay after the transfer.
 */
#region ============V713toV727============
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V716toV727.Common;
using DRADEVIO.bt.psa.v4.DataObjectV727;


namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V716toV727.Address
{
	using V716 = DRADEVIO.bt.psa.v4.DataObjectV716;
	using V727 = DRADEVIO.bt.psa.v4.DataObjectV727;

	/// <summary>
	/// プログラムキークラス 
	/// </summary>
	public class CProgramKey
	{
		/// <summary>
		/// データを変換します。
		/// </summary>
		/// <param name="sourceList">起点となるオブジェクトを指定します。</param>
		/// <returns>コンバートされたオブジェクトを戻します</returns>
		public static DataObjectV727.Device.Address.CProgramKeyCollection
			Convert(V716.Device.Address.CProgramKeyCollection sourceList)
		{
			V727.Device.Address.CProgramKeyCollection destList =
				new V727.Device.Address.CProgramKeyCollection();

			foreach (V716.Device.Address.CProgramKey source in sourceList)
			{
				destList.Add(Convert(source));
			}
			return destList;
		}

		/// <summary>
		/// データを変換します。
		/// </summary>
		/// <param name="source">起点となるオブジェクトを指定します</param>
		/// <returns>コンバートされた結果を戻します</returns>
		public static DataObjectV727.Device.Address.CProgramKey Convert(
			V716.Device.Address.CProgramKey source)
		{
			V727.Device.Address.CProgramKey dest =
				new V727.Device.Address.CProgramKey();

			dest.SetDefault(true);
			// The object alias is required because Transfer takes its target by ref as object.
			object objDest = dest as object;

			CTransferByReflection.Transfer(source,
				ref objDest, CTransferByReflection.CopyMethod.FieldToField);

			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}
	}
}
#endregion ============V713toV727============
