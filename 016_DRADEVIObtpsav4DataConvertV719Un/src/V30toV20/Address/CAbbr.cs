/*
 * Converts V30 address abbreviation data back to the older V20 model in two steps, V30 to V23 and
 * then V23 to V20. The V23 object only lives inside each call.
 */
using DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject;
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using ConvertV2 = DRADEVIO.bt.psa.v2.DataConvertV23;
using DataObjectV3 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataObjectV4 = DRADEVIO.bt.psa.v4.DataObjectV719;
using ConvertV4 = DRADEVIO.bt.psa.v4.DataConvertV719;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV20.Address
{
  public class CAbbr
  {
	public static DataObjectV2.Device.Address.CAbbrCollection CreateCollection( DataObjectV3.Device.Address.CAbbrCollection sourceList )
	  {
	  DataObjectV23.Device.Address.CAbbrCollection Temp23List = null;
	  // global:: starts name lookup at the root namespace, so the path cannot bind to a namespace
	  // of the same name nested under the current one.
	  Temp23List = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( sourceList );

	  return ConvertV2.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection( Temp23List );
	  }

	public static int MoveCollection( DataObjectV3.Device.Address.CAbbrCollection sourceList, ref DataObjectV2.Device.Address.CAbbrCollection destList, int intStartIndex )
	  {
	  DataObjectV23.Device.Address.CAbbrCollection Temp23List = null;
	  // A full V23 list is built first. Only the V23-to-V20 MoveCollection writes into destList
	  // from intStartIndex, and its int result is returned unchanged.
	  Temp23List = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( sourceList );

	  return ConvertV2.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection( Temp23List, ref destList, intStartIndex );
	  }

	public static DataObjectV2.Device.Address.CAbbr ConvertItem( DataObjectV3.Device.Address.CAbbr source, ref DataObjectV2.Device.Address.CAbbr dest )
	  {
	  DataObjectV23.Device.Address.CAbbr Temp23 = null;
	  Temp23 = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem( source, ref Temp23 );

	  return ConvertV2.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem( Temp23, ref dest );
	  }
  }
}
