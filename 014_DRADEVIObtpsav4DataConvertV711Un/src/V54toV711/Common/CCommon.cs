
/*
 * Translates the V54 edit-flag enumeration into the V711 one. The converters call it on every item
 * they produce.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V54toV711.Common
{
    using V54DeviceCommon = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common;
    using V711DeviceCommon = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;

	public class CCommon
	{

#region Shared Conversion Function

#region GetEditFlag
		// --------------------------------------------------------------------------------
		// [Function]	Convert EditFlag Enumerate Type
		//
		// [Argument]    objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag  : Source Enumerate Type Object
		//
		// [Return]      DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag  : EditFlag
		// --------------------------------------------------------------------------------
		public static V711DeviceCommon.CEnumDefine.EEditFlag GetEditFlag(V54DeviceCommon.CEnumDefine.EEditFlag objEditFlag)
		{
			// Starts at the V711 enum's default, which is numeric zero. This is what the method
			// returns when no case matches.
			V711DeviceCommon.CEnumDefine.EEditFlag objReturn = default(V711DeviceCommon.CEnumDefine.EEditFlag);

			// Maps by member name, not by numeric value, so the V54 and V711 enums need not share
			// underlying numbers.
			switch (objEditFlag)
			{
			    // Each of the seven cases returns the V711 member that has the same name as the
			    // V54 member.
			    case V54DeviceCommon.CEnumDefine.EEditFlag.Modified:
			        return V711DeviceCommon.CEnumDefine.EEditFlag.Modified;
			        break;
			    case V54DeviceCommon.CEnumDefine.EEditFlag.Appended:
			        return V711DeviceCommon.CEnumDefine.EEditFlag.Appended;
			        break;
			    case V54DeviceCommon.CEnumDefine.EEditFlag.Deleted:
			        return V711DeviceCommon.CEnumDefine.EEditFlag.Deleted;
			        break;
			    case V54DeviceCommon.CEnumDefine.EEditFlag.Registered:
			        return V711DeviceCommon.CEnumDefine.EEditFlag.Registered;
			        break;
			    case V54DeviceCommon.CEnumDefine.EEditFlag.NotRegistered:
			        return V711DeviceCommon.CEnumDefine.EEditFlag.NotRegistered;
			        break;
			    case V54DeviceCommon.CEnumDefine.EEditFlag.OnError:
			        return V711DeviceCommon.CEnumDefine.EEditFlag.OnError;
			        break;
			    case V54DeviceCommon.CEnumDefine.EEditFlag.OnErrorDuplicate:
			        return V711DeviceCommon.CEnumDefine.EEditFlag.OnErrorDuplicate;
			    break;
			}

			// Reached only when the V54 value is outside the seven listed members, for example an
			// integer cast to the enum. The caller then gets the V711 enum's zero value, not an
			// exception.
			return objReturn;

		}
#endregion

#endregion

	}
}
