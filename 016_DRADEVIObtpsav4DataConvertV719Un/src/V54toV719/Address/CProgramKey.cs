/*
 * Converts V54 program-key entries into V719 ones. The list overload converts every source entry
 * in order. The single-item overload default-initialises a new object, copies source values onto
 * it with CTransferByReflection in PropToField mode, and then overwrites EditFlag with the value
 * translated by CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using DataObjectSource = DRADEVIO.bt.psa.v4.DataObjectV54;
using DataObjectDest = DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V54toV719.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V54toV719.Address
{
    /// <summary>
    /// CProgramKey の概要の説明です
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// プログラムキーリスト  Convert
        /// </summary>
        /// <param name="sourceList">CProgramKey</param>
        static public DataObjectDest.Device.Address.CProgramKeyCollection Convert(
            DataObjectSource.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectDest.Device.Address.CProgramKeyCollection destList =
                new DataObjectDest.Device.Address.CProgramKeyCollection();
            // There is no filter, so the result has as many entries as the source. A null
            // sourceList throws when the foreach begins.
            foreach (DataObjectSource.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }
        /// <summary>
        /// プログラムキーリスト  Convert
        /// </summary>
        /// <param name="source">CProgramKey</param>
        static public DataObjectDest.Device.Address.CProgramKey Convert(
            DataObjectSource.Device.Address.CProgramKey source)
        {
            DataObjectDest.Device.Address.CProgramKey dest =
                new DataObjectDest.Device.Address.CProgramKey();
            // Defaults come before the reflection copy, so any member it does not set keeps its
            // default value.
            dest.SetDefault(true);

            object destobj = dest;


            CTransferByReflection.Transfer(source, ref destobj, CTransferByReflection.CopyMethod.PropToField);
            // Set after the copy so the translated edit flag wins over any value Transfer wrote.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return (dest);
        }
    }
}
