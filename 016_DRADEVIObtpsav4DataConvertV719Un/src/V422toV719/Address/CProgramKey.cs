/*
 * Converts V4.2.2 program key entries into new V7.19 entries, one per source entry in order, each
 * built from SetDefault(true) defaults and overlaid by a reflection copy of the source properties
 * onto destination fields.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V422toV719.Address
{
  public class CProgramKey
  {
    static public DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CProgramKeyCollection sourceList)
    {
      DataObjectV719.Device.Address.CProgramKeyCollection destList = new DataObjectV719.Device.Address.CProgramKeyCollection();
      foreach (DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CProgramKey sourceItem in sourceList)
      {
        destList.Add(Convert(sourceItem));
      }
      return destList;
    }

    static public DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CProgramKey source)
    {
      DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey dest = new DataObjectV719.Device.Address.CProgramKey();
      dest.SetDefault(true);

      object destObject = dest;
      CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.PropToField);

      // The edit flag is set last so the value mapped by GetEditFlag overrides anything the
      // reflection copy wrote.
      dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

      return dest;
    }
  }
}
