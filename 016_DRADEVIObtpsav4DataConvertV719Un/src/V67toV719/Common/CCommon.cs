// Written from the V67toV77 copy of this class in DataConvertV77 (019), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V67toV719.Common
{

    /// <summary>
    /// 共通
    /// </summary>
    /// <remarks></remarks>
    public class CCommon
    {

        /// <summary>
        /// 項目に対応したステータスを返します
        /// </summary>
        /// <param name="objEditFlag">変換元のステータス値</param>
        /// <returns>変換後のステータス値</returns>
        /// <remarks></remarks>
		public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag objEditFlag)
		{

			// A source value not matched below leaves this at the enum's zero value, and that
			// value is returned.
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag ConvertFlag = default(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag);

			// Each V67 edit flag maps to the V71 member of the same name, so adding a member to
			// either enum needs a new case here.
			switch (objEditFlag)
			{
				case bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified:
					ConvertFlag = bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified;
					break;
				case bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended:
					ConvertFlag = bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended;
					break;
				case bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted:
					ConvertFlag = bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted;
					break;
				case bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered:
					ConvertFlag = bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered;
					break;
			}
			return ConvertFlag;
		}
    }
}
