/*
 * Converts V20 user authentication settings and Active Directory domain info to V722 by chaining
 * the V20 to V23, V23 to V30 and V30 to V722 converters. Each intermediate result goes straight
 * into the next step, and only the caller's dest takes part in the final step.
 */
using System;
using DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30;
using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V20toV722.UserAuth
{
	public class CAuthSetting
	{
		/// <summary>
		/// CAuthSetting
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CAuthSetting 
					ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting source
										, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CAuthSetting dest, Boolean IsMonochrome)
		{
			// The V23 and V30 holders start as null, so the first two steps are given no existing
			// object to fill.
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting oV23 = null;
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting oV30 = null;
			// These holders are never read after the chain, so only return values carry data
			// forward. dest goes by ref to the last step, which may replace the caller's variable,
			// and IsMonochrome reaches only that step.
			return DataConvertV722.UnityToUnity.V30toV722.UserAuth.CAuthSetting.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, ref oV23), ref oV30), ref dest,IsMonochrome);
		}

		/// <summary>
		/// CActiveDirectoryDomainInfo(リスト)
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
		ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source
						, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
		{
			// These null holders serve only as ref targets for the first two steps, as in
			// ConvertItem.
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo oV23 = null;
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo oV30 = null;
			return DataConvertV722.UnityToUnity.V30toV722.UserAuth.CAuthSetting.ConvertList(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, ref oV23), ref oV30), ref dest);
		}

	}
}
