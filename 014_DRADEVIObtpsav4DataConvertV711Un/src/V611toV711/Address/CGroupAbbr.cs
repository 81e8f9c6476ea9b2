/*
 * Converts V611 group entries to V711. The collection overload converts every entry in order with
 * no filtering. The single-entry overload starts from a SetDefault(true) object, assigns the
 * fields one by one and finishes with EditFlag from CCommon.GetEditFlag.
 */
using System;
using System.Text;
using PC = DRADEVIO.bt.psa.v4.DataObjectV611;
using P11 = DRADEVIO.bt.psa.v4.DataObjectV711;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V611toV711.Address
{
	/// <summary>グループマスタクラス</summary>
	public class CGroupAbbr
	{
        /// <summary>グループマスタクラスコレクション変換</summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns></returns>
        public static P11.Device.Address.CGroupAbbrCollection Convert(PC.Device.Address.CGroupAbbrCollection sourceList)
        {
			P11.Device.Address.CGroupAbbrCollection backupCollection = new P11.Device.Address.CGroupAbbrCollection();
		
			foreach (PC.Device.Address.CGroupAbbr source in sourceList)
			{
				// No entry is skipped, so the result matches sourceList in count and order.
				backupCollection.Add(CGroupAbbr.Convert(source));
			}
			
            return backupCollection;
		}

		/// <summary>グループマスタクラス変換</summary>
		/// <param name="source">変換元リスト</param>
        /// <returns></returns>
        public static P11.Device.Address.CGroupAbbr Convert(PC.Device.Address.CGroupAbbr source)
		{
            P11.Device.Address.CGroupAbbr backup = new P11.Device.Address.CGroupAbbr();

            // Defaults are applied first, so the explicit assignments below take effect and any
            // property not assigned keeps its default.
            backup.SetDefault(true);			                           // 初期値で初期化
						 
            // オブジェクトの値を相手にコピーする(ディープコピー)
            backup.GroupAbbrNo			 = source.GroupAbbrNo;
            backup.Name					 = source.Name;
            backup.SendGroup			 = source.SendGroup;
			
            // オブジェクトの値を相手にコピーする(ディープコピー)
			backup.AbbrNoList = new P11.Device.Address.Parameter.CAbbrNoList();
            // The member numbers go into the new list in source order; a null source.AbbrNoList
            // throws at this foreach.
            foreach (string abbr in source.AbbrNoList)
			{
				backup.AbbrNoList.Add(abbr);
			}

			backup.Model				 = source.Model;
            // All three licence values come from the source here, unlike CAbbr.ConvertItem, which
            // fixes two of them; backup.ReferLicence must already exist at this point.
            backup.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            backup.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            backup.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            backup.EditFlag = V611toV711.Common.CCommon.GetEditFlag(source.EditFlag);
			
            return backup;
		}
	}
}
