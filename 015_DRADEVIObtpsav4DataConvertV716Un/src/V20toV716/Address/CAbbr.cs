/*
 * Converts version-2 abbreviation collections and single entries to the V716 address layout. Each
 * passes through the V20-to-V23 and V23-to-V30 converters before the V30-to-V716 step produces the
 * result.
 */
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using V716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using V2 = DRADEVIO.bt.psa.v2.DataObject.Device.Address;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address;
using V3 = DRADEVIO.bt.psa.v3;
using V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23;
using V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V20toV716.Address
{
  public class CAbbr
  {
    public static CAbbrCollection CreateCollection(V2.CAbbrCollection sourceList)
    {
      // Each stage's returned collection becomes the next stage's source, and no destination is
      // involved.
      return UnityToUnity.V30toV716.Address.CAbbr.CreateCollection(V23toV30.Address.CAbbr.CreateCollection(V20toV23.Address.CAbbr.CreateCollection(sourceList)));
    }

    public static int MoveCollection(
      V2.CAbbrCollection sourceList,
      ref CAbbrCollection destList,
      int intStartIndex)
    {
      // The source is first rebuilt as a complete V30 collection, and the last stage then writes
      // it into destList from intStartIndex. The returned int is whatever that stage reports.
      return UnityToUnity.V30toV716.Address.CAbbr.MoveCollection(V23toV30.Address.CAbbr.CreateCollection(V20toV23.Address.CAbbr.CreateCollection(sourceList)), ref destList, intStartIndex);
    }

    public static V716.CAbbr ConvertItem(V2.CAbbr source, ref V716.CAbbr dest)
    {
      V3.DataObjectV30.Device.Address.CAbbr destV30 = null;
      V23.CAbbr destV23 = null;
      // The intermediate targets start null, so only the caller's dest is filled by the final
      // stage.
      return UnityToUnity.V30toV716.Address.CAbbr.ConvertItem(V23toV30.Address.CAbbr.ConvertItem(V20toV23.Address.CAbbr.ConvertItem(source, ref destV23), ref destV30), ref dest);
    }
  }
}
