/*
 * Converts V511s program-key entries into V79 entries one to one, with no filtering. Each
 * destination is defaulted, then filled by a reflection copy from the source's properties into its
 * fields. Its edit flag is then set through CCommon.GetEditFlag.
 */
using System;

using DstClass = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using SrcClass = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V511stoV79.Address
{
	/// <summary>
	/// V511sデータ構造からV79データ構造への変換クラス
	/// </summary>
    public class CProgramKey
    {
		/// <summary>
		/// V511sCProgramKeyCollectionからV79CProgramKeyCollectionへの変換
		/// </summary>
		/// <param name="sourceList">変換対象となる、V511sCProgramKeyCollection</param>
		/// <returns>変換後のV79CProgramKeyCollection</returns>
		public static DstClass.CProgramKeyCollection Convert(SrcClass.CProgramKeyCollection sourceList)
		{
			DstClass.CProgramKeyCollection reslutList = new DstClass.CProgramKeyCollection();
			
			foreach (SrcClass.CProgramKey item in sourceList)
			{
				reslutList.Add(Convert(item));
			}
			return reslutList;
		}

		/// <summary>
		/// V511sCProgramKeyからV79CProgramKeyへの変換
		/// </summary>
		/// <param name="source">変換対象となる、V511sCProgramKey</param>
		/// <returns>変換後のV79CProgramKey</returns>
		public static DstClass.CProgramKey Convert(SrcClass.CProgramKey source)
		{
			DstClass.CProgramKey dest = new DstClass.CProgramKey();
			// Defaults come first so fields the reflection copy does not reach keep default
			// values.
			dest.SetDefault(true);
			
			// destObj refers to the same instance as dest, so the copy lands on the object that is
			// returned.
			Object destObj = dest;
			CTransferByReflection.Transfer(source, ref destObj, CTransferByReflection.CopyMethod.PropToField);

			// Applied after the transfer so it overrides any EditFlag value the copy wrote.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}
    }
}
