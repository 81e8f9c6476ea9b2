/*
 * Converts V51 program key entries to V719 objects. The collection overload converts every entry
 * in source order. The single overload applies defaults, copies members through
 * CTransferByReflection in PropToField mode, and then sets the edit flag mapped through CCommon,
 * so the mapped flag is the final value.
 */
using DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V51toV719.Common;
using ProgramKey			= DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey;
using ProgramKeySource		= DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKey;
using CProgramKeyCollection = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection;
using CProgramKeyCollectionSource = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKeyCollection;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V51toV719.Address
{
	/// <include file='Comment.xml' path='Comment/Item[@name="CProgramKey"]/*' />
	public class CProgramKey
	{
		/// <include file='Comment.xml' path='Comment/Item[@name="CProgramKey.Convert.1"]/*' />
		public static CProgramKeyCollection Convert( CProgramKeyCollectionSource sourceList )
		{
			CProgramKeyCollection destList = new CProgramKeyCollection();
			foreach( ProgramKeySource source in sourceList )
			{
				destList.Add( Convert(source) );
			}
			return destList;
		}

		/// <include file='Comment.xml' path='Comment/Item[@name="CProgramKey.Convert.2"]/*' />
		public static ProgramKey Convert( ProgramKeySource source )
		{
			ProgramKey dest = new ProgramKey();
			dest.SetDefault(true);
			object objDest = dest;
			// Members the transfer does not write keep the values set by SetDefault.
			CTransferByReflection.Transfer( source, ref objDest, CTransferByReflection.CopyMethod.PropToField );
			dest.EditFlag = CCommon.GetEditFlag( source.EditFlag );
			return dest;
		}
	}
}
