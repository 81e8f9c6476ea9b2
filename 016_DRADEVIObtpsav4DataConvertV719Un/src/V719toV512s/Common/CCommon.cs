// Written from the V79toV512s copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV512s.Common
{
	/// <summary>
	/// Holds helpers for the V719 to V512s converters; the edit-flag mapping is the only one here.
	/// </summary>
	public class CCommon
	{

		/// <summary>
		/// Each of the seven V719 edit flags maps to the V512s member of the same name, so the two
		/// enums need not share numeric values. For example, Appended gives Appended. Any value
		/// outside these seven falls through to the return below.
		/// </summary>
		public static bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag GetEditFlag(bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
		{
			switch (objEditFlag)
			{
			    case bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
			        return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified;
			        break;
			    case bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
			        return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended;
			        break;
			    case bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
			        return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted;
			        break;
			    case bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
			        return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered;
			        break;
			    case bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
			        return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
			        break;
			    case bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
			        return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnError;
			        break;
			    case bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
			        return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
			    break;
			}
		    // An unmatched flag yields the zero value of the V512s enum, and no exception is
		    // thrown.
		    return default(bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag);
		}

	}

}
