/*
 * Converts V79 program key entries into V31 entries, one new object per source entry in source
 * order. Each entry starts from SetDefault(true) and is filled by a field-to-property transfer
 * from the source. Its EditFlag is then mapped through Common.CCommon.GetEditFlag, overwriting any
 * value the transfer set.
 */
using System;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV31.Address
{
  public class CProgramKey
  {
    /// <summary>
    /// DataObject4のデータをDataObject3のデータとする。
    /// </summary>
    /// <param name="sourceList">元オブジェクト(DataObject4)</param>
    /// <returns></returns>
    public static DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection Convert(DataObjectV79.Device.Address.CProgramKeyCollection sourceList)
    {
      DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection dest = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection();

      foreach (DataObjectV79.Device.Address.CProgramKey _Source in sourceList)
      {
        dest.Add(Convert(_Source));
      }
      return dest;
    }

    /// <summary>
    /// DataObject4のデータをDataObject3のデータとする。
    /// </summary>
    /// <param name="source">元オブジェクト(DataObject4)</param>
    /// <returns></returns>
    public static DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey Convert(DataObjectV79.Device.Address.CProgramKey source)
    {
      DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey();
      dest.SetDefault(true);
      // The transfer takes the destination as an object reference; members it does not reach keep
      // the defaults set just above.
      object oDest = dest;

      // FieldtoProp Copy
      CTransferByReflection.Transfer(source, ref oDest, CTransferByReflection.CopyMethod.FieldToProp);

      // EditFlag Sommo Comparator
      dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

      return dest;
    }
  }
}
