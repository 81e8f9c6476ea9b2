// Written from the V79toV42 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV42.Common
{
    using DRADEVIO.bt.psa.v4.DataObjectV42;

	/// <summary>
	/// Holds the edit-flag translation that the V719-to-V42 converters use; CTrack.ConvertItem and
	/// CUser.ConvertItem both call it as the last step of an item copy.
	/// </summary>
	public class CCommon
	{

		/// <summary>
		/// Maps each of the seven listed V719 edit flags to the V42 member of the same name, one
		/// explicit case each, so the two enums need not share numeric values. A V719 value with no
		/// case here, such as Changed, which CTrack.MoveCollection selects on, leaves the switch
		/// and gets the fallback below.
		/// </summary>
		public static DataObjectV42.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
		{
			// Fallback result, the default value of the V42 enum. It is returned unchanged for any
			// input that matches no case.
			DataObjectV42.Device.Common.CEnumDefine.EEditFlag NewEditFlag = default(DataObjectV42.Device.Common.CEnumDefine.EEditFlag);

			switch (objEditFlag)
			{
			    case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
			        return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified;
			        break;
			    case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
			        return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended;
			        break;
			    case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
			        return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted;
			        break;
			    case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
			        return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered;
			        break;
			    case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
			        return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
			        break;
			    case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
			        return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError;
			        break;
			    case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
			        return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
			    break;
			}

			// Reached only when no case matched, because every case returns directly.
			return NewEditFlag;
		}
	}
}
