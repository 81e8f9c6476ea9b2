/*
 * Converts V79 program-key address entries into V512s entries one for one, keeping the source's
 * order and count. Each entry is set to defaults, filled by a reflection copy from the source, and
 * then given an edit flag mapped through CCommon.GetEditFlag. Any later pass over the collection
 * needs to run in that order.
 */
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV512s.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV512s.Address
{
    /// <summary>
    /// 短縮データコンバートクラス
    /// </summary>
    public class CProgramKey
    {
        #region "Convert"
        /// <summary>
        /// アドレス帳短縮データ情報をコンバートする
        /// </summary>
        /// <param name="sourceList">変換元アドレス情報</param>
        /// <returns>変換先アドレス情報</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKeyCollection sourceList)
        {
            var destList = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKeyCollection();

            //変換元リスト分処理
			foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey source in sourceList)
			{
				destList.Add(Convert(source));
			}

            return destList;
        }

        /// <summary>
		/// アドレス帳短縮データ情報をコンバートする
        /// </summary>
        /// <param name="source">変換元アドレス情報</param>
        /// <returns>変換先アドレス情報</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey source)
		{
			var dest = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKey();
			dest.SetDefault(true);

			//同一のプロパティ構造を持つ場合はリフレクションで自動変換する
			{
				object discard = dest;
				// dest is returned rather than discard, so Transfer has to fill the object it is
				// given. The edit flag is set afterwards so that it replaces any copied value.
				CTransferByReflection.Transfer(source, ref discard, CTransferByReflection.CopyMethod.FieldToProp);
				dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			}

			return dest;
		}
		#endregion "Convert"
	}
}
