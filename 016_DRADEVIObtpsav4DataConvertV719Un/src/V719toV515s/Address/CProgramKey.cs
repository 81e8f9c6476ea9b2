/*
 * Converts V719 program key entries into V515s ones, singly or as a whole list in source order,
 * with no filtering. Each entry is reset with SetDefault(true) and filled from the source by
 * CTransferByReflection using FieldToProp. It then gets the edit flag mapped by
 * CCommon.GetEditFlag, which overrides whatever the copy left there.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV515s.Common;
using DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV515s.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// Object→Objectへの変換を行います。
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns></returns>
        public static CProgramKeyCollection Convert(DataObjectV719.Device.Address.CProgramKeyCollection sourceList)
        {
            CProgramKeyCollection destList = new CProgramKeyCollection();
            foreach (DataObjectV719.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }
        /// <summary>
        /// Object→Objectへの変換を行います。
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns></returns>
        public static DataObjectV515s.Device.Address.CProgramKey Convert(DataObjectV719.Device.Address.CProgramKey source)
        {
            DataObjectV515s.Device.Address.CProgramKey dest = new DataObjectV515s.Device.Address.CProgramKey();
            dest.SetDefault(true);
            // Held in an object-typed local because the ref parameter is typed object and a ref
            // argument must match that type exactly.
            object dummy = dest;
            CTransferByReflection.Transfer(source, ref dummy, CTransferByReflection.CopyMethod.FieldToProp);
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

    }
}
