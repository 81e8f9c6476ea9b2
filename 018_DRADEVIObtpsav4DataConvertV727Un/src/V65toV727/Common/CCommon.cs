// Written from the V65toV79 copy of this class in DataConvertV79 (020), read as V7.27.

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V65toV727.Common
{
    using DataV65 = DRADEVIO.bt.psa.v4.DataObjectV65;
    using DataV727 = DRADEVIO.bt.psa.v4.DataObjectV727;


	/// <summary>
	/// Commonクラス
	/// </summary>
	public class CCommon
	{

		/// <summary>
		/// 編集状態を表すフラグ切換関数
		/// </summary>
		/// <param name="objEditFlag">編集状態を表すフラグ</param>
		/// <returns>編集状態を表すフラグ</returns>
		public static DataV727.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataV65.Device.Common.CEnumDefine.EEditFlag objEditFlag)
		{

			// Result for any V65 flag that none of the cases below matches: the zero value of the
			// V727 enum, whichever member that is, if any.
			DataV727.Device.Common.CEnumDefine.EEditFlag retFlag = default(DataV727.Device.Common.CEnumDefine.EEditFlag);

			// Each of the seven listed V65 flags maps to the V727 member with the same name, so
			// the mapping goes by name and not by numeric value, and it still holds if the two
			// enums number their members differently.
			switch (objEditFlag)
			{
			    case DataV65.Device.Common.CEnumDefine.EEditFlag.Modified:
			        return DataV727.Device.Common.CEnumDefine.EEditFlag.Modified;
			        break;
			    case DataV65.Device.Common.CEnumDefine.EEditFlag.Appended:
			        return DataV727.Device.Common.CEnumDefine.EEditFlag.Appended;
			        break;
			    case DataV65.Device.Common.CEnumDefine.EEditFlag.Deleted:
			        return DataV727.Device.Common.CEnumDefine.EEditFlag.Deleted;
			        break;
			    case DataV65.Device.Common.CEnumDefine.EEditFlag.Registered:
			        return DataV727.Device.Common.CEnumDefine.EEditFlag.Registered;
			        break;
			    case DataV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
			        return DataV727.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
			        break;
			    case DataV65.Device.Common.CEnumDefine.EEditFlag.OnError:
			        return DataV727.Device.Common.CEnumDefine.EEditFlag.OnError;
			        break;
			    case DataV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
			        return DataV727.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
			    break;
			}

			// Reached only when the input matches none of the seven cases, for example a value
			// cast from an integer outside them.
			return retFlag;
		}

	}

}
