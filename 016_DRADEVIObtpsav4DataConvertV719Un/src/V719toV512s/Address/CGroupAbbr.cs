using DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV512s.Address
{
	/// <summary>
	/// The converter of the V71(9)->V51(2)S product information.<br />
	/// CGroupAbbrコンバータクラス
	/// </summary>
	public class CGroupAbbr
	{
		#region Metods

		/// <summary>
		/// Converts the CGroupAbbrCollection data from 7190 version to 5120 version.<br />
		/// CGroupAbbrCollectionのデータの7190バージョンから5120バージョンへの変換。
		/// </summary>
		/// <param name="sourceList">The list of data from 7190 version.<br />
		/// 7190バージョンからのデータのリスト。</param>
		/// <returns>The list of the group Abbr of this device.<br />
		/// このデバイスのグループABbrのリスト。</returns>
		public static CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection sourceList)
		{
			// Every group entry is converted and none is filtered out, so the output keeps the
			// source order.
			DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbrCollection vGroupAbbrlist = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbrCollection();

			foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr theItem in sourceList)
			{
				vGroupAbbrlist.Add(Convert(theItem));
			}

			return vGroupAbbrlist;
		}

		/// <summary>
		/// Converts the CGroupAbbr data from 7190 version to 5120 version.<br />
		/// CGroupAbbrのデータの7190バージョンから5120バージョンへの変換。
		/// </summary>
		/// <param name="source">The source object of data in CGroupAbbr from 7190 version.<br />
		/// CGroupAbbrの7190バージョンからのデータの源のオブジェクト。</param>
		/// <returns>The CGroupAbbr.<br />
		/// CGroupAbbr。</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr source)
		{
			var dstCGroupAbbr = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbr();
			dstCGroupAbbr.SetDefault(true); //SetDefault default state.
			dstCGroupAbbr.GroupAbbrNo = source.GroupAbbrNo;
			dstCGroupAbbr.Name = source.Name;
			dstCGroupAbbr.SendGroup = source.SendGroup;
			// A new list is created so that the destination never shares the source's list of
			// abbreviation numbers.
			dstCGroupAbbr.AbbrNoList = new CAbbrNoList();
			foreach (string theItem in source.AbbrNoList)
			{
				dstCGroupAbbr.AbbrNoList.Add(theItem);
			}

			dstCGroupAbbr.Model = source.Model;
			// Group entries copy all three reference licence values from the source, unlike
			// CAbbr.ConvertItem, which always sets its own usage mode and group.
			dstCGroupAbbr.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			dstCGroupAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dstCGroupAbbr.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

			// The source edit marker is mapped through CCommon.GetEditFlag and carried over.
			dstCGroupAbbr.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV512s.Common.CCommon.GetEditFlag(source.EditFlag);

			return dstCGroupAbbr;
		}

		#endregion
	}
}
