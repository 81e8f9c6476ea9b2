// Written from the V79toV62 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV62.Common
{
    using ObjV719 = DRADEVIO.bt.psa.v4.DataObjectV719;
    using ObjV62 = DRADEVIO.bt.psa.v4.DataObjectV62;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

	/// <summary>
	/// Static helpers for the V719-to-V62 converters; GetEditFlag is called by each converter shown
	/// to map edit flags.
	/// </summary>
	public class CCommon
	{

		//----------------------------------------------------------------------
		//	機能：VXX(可変)のEditFlagに変換する
		//----------------------------------------------------------------------
		public static ObjV62.Device.Common.CEnumDefine.EEditFlag GetEditFlag(ObjV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
		{
			// Maps each listed V719 flag to the V62 member of the same name; any value not listed
			// falls through to the final return.
			switch (objEditFlag)
			{
			    case ObjV719.Device.Common.CEnumDefine.EEditFlag.Modified:
			        return ObjV62.Device.Common.CEnumDefine.EEditFlag.Modified;
			        break;
			    case ObjV719.Device.Common.CEnumDefine.EEditFlag.Appended:
			        return ObjV62.Device.Common.CEnumDefine.EEditFlag.Appended;
			        break;
			    case ObjV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
			        return ObjV62.Device.Common.CEnumDefine.EEditFlag.Deleted;
			        break;
			    case ObjV719.Device.Common.CEnumDefine.EEditFlag.Registered:
			        return ObjV62.Device.Common.CEnumDefine.EEditFlag.Registered;
			        break;
			    case ObjV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
			        return ObjV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
			        break;
			    case ObjV719.Device.Common.CEnumDefine.EEditFlag.OnError:
			        return ObjV62.Device.Common.CEnumDefine.EEditFlag.OnError;
			        break;
			    case ObjV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
			        return ObjV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
			    break;
			}
		    // An unmatched flag gives default(EEditFlag), the V62 member whose underlying value is
		    // 0, rather than an exception.
		    return default(ObjV62.Device.Common.CEnumDefine.EEditFlag);
		}

		/// <summary>
		/// An exact, case-sensitive "Off" stays "Off". Any other value, null included, becomes
		/// "All" when BulkFunctionConvertTrueIsColor is true and "BlackOnly" otherwise, so
		/// oAppOption must be non-null in that case. For example, "BlackOnly" with the option true
		/// gives "All".
		/// </summary>
		public static string ConvertFunctionLimitV719toV62forPrint(string source, CAppOption oAppOption)
		{
			if ("Off".Equals(source))
			{
				return "Off";
			}
			else if (oAppOption.BulkFunctionConvertTrueIsColor == true)
			{
				return "All";
			}
			else
			{
				return "BlackOnly";
			}
		}


	}
}
