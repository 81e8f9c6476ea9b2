/*
 * Forwards V40-to-V32 group abbreviation conversion, for a whole collection or a single item, to
 * the same-named overloads of CGroupAbbr in the DataConvertV40 V40toV32.Address namespace,
 * returning their results unchanged.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V40toV32.Address
{
    using System;

    using V32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device;
    using V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device;
    using V40Conv = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32;

    public class CGroupAbbr
    {
        public static V32.Address.CGroupAbbrCollection Convert(V40.Address.CGroupAbbrCollection sourceList)
        {
            return V40Conv.Address.CGroupAbbr.Convert(sourceList);
        }

        public static V32.Address.CGroupAbbr Convert(V40.Address.CGroupAbbr source)
        {
            return V40Conv.Address.CGroupAbbr.Convert(source);
        }
    }
}
