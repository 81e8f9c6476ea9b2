/*
 * Converts V51 group abbreviation entries to V719 objects. Convert on a collection converts every
 * entry in source order with no filtering. Convert on one entry starts from defaults and copies
 * each field explicitly, taking the reference licence settings unchanged and mapping the edit flag
 * through CCommon.
 */
using DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V51toV719.Common;
using GroupAbbr			= DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr;
using GroupAbbrSource	= DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbr;
using CGroupAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection;
using CGroupAbbrCollectionSource = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbrCollection;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V51toV719.Address
{
	/// <include file='Comment.xml' path='Comment/Item[@name="CGroupAbbr"]/*' />
	public class CGroupAbbr
	{
		/// <include file='Comment.xml' path='Comment/Item[@name="CGroupAbbr.Convert.1"]/*' />
		public static CGroupAbbrCollection Convert( CGroupAbbrCollectionSource sourceList )
		{
			CGroupAbbrCollection destList = new CGroupAbbrCollection();
			foreach( GroupAbbrSource source in sourceList )
			{
				destList.Add( Convert(source) );
			}
			return destList;
		}

		/// <include file='Comment.xml' path='Comment/Item[@name="CGroupAbbr.Convert.2"]/*' />
		public static GroupAbbr Convert( GroupAbbrSource source )
		{
			GroupAbbr dest = new GroupAbbr();
			dest.SetDefault(true);
			dest.GroupAbbrNo = source.GroupAbbrNo;
			dest.Name = source.Name;
			dest.SendGroup = source.SendGroup;
			// A new list is built and filled with each abbreviation number, so the result does not
			// share the source list but keeps its order and any duplicates.
			dest.AbbrNoList = new DataObjectV719.Device.Address.Parameter.CAbbrNoList();
			foreach(string item in source.AbbrNoList) 
			{
				dest.AbbrNoList.Add(item);
			}
			dest.Model = source.Model;
			// ReferLicence is written into without being created here, so it must already exist on
			// the new object. Unlike CAbbr.ConvertItem, all three of its values come from the
			// source.
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
			dest.EditFlag = CCommon.GetEditFlag( source.EditFlag );
			return dest;
		}
	}
}
