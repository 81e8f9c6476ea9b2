
/*
 * Maps an edit-state value from the V42 data-object enum to the V79 enum member with the same
 * name, so converted records keep their edit state. The V42-to-V79 converters, such as the track
 * converter, call the static GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V42toV79.Common
{
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

	/// <summary>
	/// 各クラスで共通している処理を行う
	/// </summary>
	public class CCommon
	{

        /// <summary>
        /// 編集区分を取得する
        /// </summary>
        /// <param name="objEditFlag">コンバート元編集区分</param>
        /// <returns>コンバート先編集区分</returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV42.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Fallback result: the V79 enum's default, which is its zero value. It is returned
            // only when no case below matches.
            DataObjectV79.Device.Common.CEnumDefine.EEditFlag fraField = default(DataObjectV79.Device.Common.CEnumDefine.EEditFlag);
            // Each case matches by member name, not by number, so the two enums do not need the
            // same underlying values.
            switch (objEditFlag)
            {
                case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            // Reached for a V42 value with no case above, including an integer cast outside the
            // named members. A V42 member without a case here maps to the default.
            return fraField;
        }

    }

}
