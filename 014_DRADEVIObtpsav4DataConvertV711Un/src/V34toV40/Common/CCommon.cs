/*
 * Translates an edit flag from the V34 data-object enum into the V40 one through a single static
 * method that keeps no state. It needs no setup or call order, and the same input always gives the
 * same result.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V34toV40.Common
{
	public class CCommon
	{
		/// <summary>
		/// Maps each member by name, so the result does not depend on the numeric values of either
		/// enum. A value not listed yields the V40 enum's default (zero) value.
		/// </summary>
		public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag objEditFlag)
		{
			// Seven members are listed. Any other V34 value, including an integer cast to the enum
			// that names no member, goes on to the final return.
			switch (objEditFlag)
			{
				// Each case returns at once, so no break is needed and the order of the cases does
				// not change the result.
				case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified:
					return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified;
				case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended:
					return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended;
				case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted:
					return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted;
				case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered:
					return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered;
				case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
					return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
				case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError:
					return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError;
				case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
					return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
			}
			// A caller cannot tell this fallback from a listed flag whose V40 value is zero.
			return default(DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag);
		}
	}
}
