using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV50.Common;
using static DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine;
using v2Model = DRADEVIO.bt.psa.v2.DataObject.Device.Common;
using v2Conv = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Common;
using v3Model = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common;
using v3Conv = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V20toV50.Common
{
    /// <summary>
    /// Common情報（Ver2.0用）
    /// </summary>
	public class CCommon
    {
        /// <summary>
        /// 編集フラグを取得
        /// </summary>
        /// <param name="objEditFlag">Ver2.0の編集フラグ</param>
        /// <returns>Ver5.0の編集フラグ</returns>
		public static EEditFlag GetEditFlag(v2Model.CEnumDefine.EEditFlag objEditFlag)
		{
			// objEditFlag is ignored, so every converted item is marked Modified, including items
			// flagged Registered or Deleted in 2.0.
			return EEditFlag.Modified;
		}
	}
}
