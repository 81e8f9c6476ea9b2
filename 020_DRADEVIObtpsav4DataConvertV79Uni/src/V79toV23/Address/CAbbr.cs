/*
 * Converts abbreviation entries from V79 to V23 in two steps: first through the V79toV30
 * converter, then through the V30toV23 one, so V30 objects exist only as intermediates. Each
 * method mirrors a V30toV23 counterpart and returns that counterpart's result unchanged.
 */
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using V30DataObject = DRADEVIO.bt.psa.v3.DataObjectV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV23.Address
{
    /// <summary>
    /// 無商標 変換 V79(CAbbr) -> V23(CAbbr)
    /// </summary>
    public class CAbbr
    {
        public static v2.DataObjectV23.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(
                V79toV30.Address.CAbbr.CreateCollection(sourceList));
        }


        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList, ref v2.DataObjectV23.Device.Address.CAbbrCollection destList,
            int intStartIndex)
        {
            // The whole source list is converted to V30 before the move; destList and
            // intStartIndex go only to the second step, whose int result is returned as is.
            return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(
                V79toV30.Address.CAbbr.CreateCollection(sourceList), ref destList, intStartIndex);
        }


        public static v2.DataObjectV23.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source, ref v2.DataObjectV23.Device.Address.CAbbr dest)
        {
            // Null V30 placeholder for the first step's ref argument; only that step's return
            // value is forwarded.
            V30DataObject.Device.Address.CAbbr deleteUni = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(
                V79toV30.Address.CAbbr.ConvertItem(source, ref deleteUni), ref dest);
        }
    }
}
