/*
 * Converts program-key entries from V7.0 to V7.7. The list overload makes one new destination
 * object per source entry in order. The single overload applies defaults, copies matching members
 * by reflection from source properties to destination fields, then sets the edit flag explicitly
 * through CCommon.GetEditFlag because the two enum types differ.
 */
using System;
using SourceAddress = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address;
using DestAddress = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V70toV77.Address
{
    #region CProgramKey
    public class CProgramKey
    {
        /// <summary>
        /// A null list throws in the foreach, and an empty one gives an empty list.
        /// </summary>
        public static DestAddress.CProgramKeyCollection Convert(SourceAddress.CProgramKeyCollection sourceList)
        {
            DestAddress.CProgramKeyCollection destList = new DestAddress.CProgramKeyCollection();
            foreach (SourceAddress.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }
        public static DestAddress.CProgramKey Convert(SourceAddress.CProgramKey source)
        {
            DestAddress.CProgramKey dest = new DestAddress.CProgramKey();
            dest.SetDefault(true);
            object interfaceDest = dest;

            CTransferByReflection.Transfer(source, ref interfaceDest, CTransferByReflection.CopyMethod.PropToField);
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V70toV77.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
    #endregion
}
