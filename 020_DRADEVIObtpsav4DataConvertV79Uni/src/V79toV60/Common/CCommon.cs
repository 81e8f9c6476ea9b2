
/*
 * Maps V79 edit flags and print function-limit values to their V60 counterparts for the V79-to-V60
 * converters.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV60.Common
{
    using DestV60 = DRADEVIO.bt.psa.v4.DataObjectV60;
    using SourceV79 = DRADEVIO.bt.psa.v4.DataObjectV79;

	public class CCommon
	{
		/// <summary>DB保持用操作フラグ</summary>
		public static DestV60.Device.Common.CEnumDefine.EEditFlag GetEditFlag(SourceV79.Device.Common.CEnumDefine.EEditFlag objEditFlag)
		{
			// Each of the seven named V79 flags returns the V60 flag of the same name. Any other
			// value falls through to this default, which is the enum's zero value.
			DestV60.Device.Common.CEnumDefine.EEditFlag retEditFlag = default(DestV60.Device.Common.CEnumDefine.EEditFlag);
			switch (objEditFlag)
			{
			    case SourceV79.Device.Common.CEnumDefine.EEditFlag.Modified:
			        return DestV60.Device.Common.CEnumDefine.EEditFlag.Modified;
			        break;
			    case SourceV79.Device.Common.CEnumDefine.EEditFlag.Appended:
			        return DestV60.Device.Common.CEnumDefine.EEditFlag.Appended;
			        break;
			    case SourceV79.Device.Common.CEnumDefine.EEditFlag.Deleted:
			        return DestV60.Device.Common.CEnumDefine.EEditFlag.Deleted;
			        break;
			    case SourceV79.Device.Common.CEnumDefine.EEditFlag.Registered:
			        return DestV60.Device.Common.CEnumDefine.EEditFlag.Registered;
			        break;
			    case SourceV79.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
			        return DestV60.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
			        break;
			    case SourceV79.Device.Common.CEnumDefine.EEditFlag.OnError:
			        return DestV60.Device.Common.CEnumDefine.EEditFlag.OnError;
			        break;
			    case SourceV79.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
			        return DestV60.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
			    break;
			}
			return retEditFlag;
		}

		/// <summary>機能制限変換：印刷</summary>
		public static string ConvertFunctionLimitV79toV60forPrint(string source, global::DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
		{
			// A null source fails this check and takes the else branch, as does any value other
			// than exactly "Off".
			if ("Off".Equals(source))
			{
				return "Off";
			}
			else
			{
				// Every non-"Off" value is decided by the option alone. With
				// BulkFunctionConvertTrueIsColor set, "BlackOnly" becomes "All"; without it, "All"
				// becomes "BlackOnly".
				if (oAppOption.BulkFunctionConvertTrueIsColor)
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
}
