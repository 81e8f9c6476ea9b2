/*
 * Converts V711 program-key entries into new V401 program-key entries, one per source item, in
 * source order and with no filtering. Each entry is built by setting defaults, copying values by
 * reflection in FieldToProp mode and then mapping the edit flag through CCommon.GetEditFlag. This
 * is the same pattern CAbbr.Convert uses for address entries.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV401.Common;

using AddressV711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
using ParamV711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter;
using TypeV711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;
using AddressV401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address;
using ParamV401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter;
using TypeV401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV401.Address
{
    /// <summary>
    /// CProgramKey Convert class
    /// </summary>
    public class CProgramKey
    {
        #region Convert (Dest Factory)
        /// <summary>
        /// convert form DataObjectV711.Device.Address.CProgramKeyCollection to DataObjectV401.Device.Address.CProgramKeyCollection
        /// </summary>
        /// <param name="sourceList">DataObjectV711.Device.Address.CProgramKeyCollection</param>
        /// <returns>DataObjectV401.Device.Address.CProgramKeyCollection</returns>
        public static AddressV401.CProgramKeyCollection Convert(AddressV711.CProgramKeyCollection sourceList)
        {
            // An empty source list yields an empty V401 list.
            AddressV401.CProgramKeyCollection ret = new AddressV401.CProgramKeyCollection();

            foreach (AddressV711.CProgramKey source in sourceList)
            {
                ret.Add(Convert(source));
            }

            return ret;
        }

        /// <summary>
        /// convert form DataObjectV711.Device.Address.CProgramKey to DataObjectV401.Device.Address.CProgramKey
        /// </summary>
        /// <param name="source">DataObjectV711.Device.Address.CProgramKey</param>
        /// <returns>DataObjectV401.Device.Address.CProgramKey</returns>
        public static AddressV401.CProgramKey Convert(AddressV711.CProgramKey source)
        {
            AddressV401.CProgramKey dest = new AddressV401.CProgramKey();
            // SetDefault runs before the transfer so that values the transfer does not set keep
            // their defaults, and EditFlag is assigned after it so that the mapped V401 flag
            // replaces anything the transfer wrote.
            dest.SetDefault(true);
            object target = dest;
            CTransferByReflection.Transfer(source, ref target, CTransferByReflection.CopyMethod.FieldToProp);
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
        #endregion
    }
}
