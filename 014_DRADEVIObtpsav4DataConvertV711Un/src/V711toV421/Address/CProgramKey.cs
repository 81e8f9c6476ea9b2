/*
 * Converts V711 program key records, singly or as a collection, into new V421 objects in source
 * order. Each item gets defaults, then a reflection-based property-to-property copy from the
 * source, and finally an edit flag set explicitly from CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV421.Address
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV421.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address;

	public class CProgramKey
	{

		/// <summary>
		/// Convert for delete dellException
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		/// <remarks></remarks>
		public static CProgramKeyCollection Convert(DataObjectV711.Device.Address.CProgramKeyCollection sourceList)
		{

			CProgramKeyCollection ret = new CProgramKeyCollection();

			foreach (DataObjectV711.Device.Address.CProgramKey i in sourceList)
			{
				ret.Add(Convert(i));
			}

			return ret;
		}
		/// <summary>
		///  Convert for delete dellException
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		/// <remarks></remarks>
		public static DataObjectV421.Device.Address.CProgramKey Convert(DataObjectV711.Device.Address.CProgramKey source)
		{

			DataObjectV421.Device.Address.CProgramKey ret = new DataObjectV421.Device.Address.CProgramKey();
			// Defaults are set before the copy, so any property the copy does not write keeps its
			// default value.
			ret.SetDefault(true);
			{ object refObj = ret; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }
			// This is set after the copy, so it replaces whatever the copy left in EditFlag with
			// the V421 value of the same name.
			ret.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return ret;

		}
	}
}
