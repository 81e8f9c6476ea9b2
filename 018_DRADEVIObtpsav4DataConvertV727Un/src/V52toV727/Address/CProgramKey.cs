/*
 * Converts V52 program-key entries into V727 CProgramKey objects, either singly or as a collection
 * that keeps every source entry in order. Each entry is created with defaults and filled by a
 * reflection-based copy from the source's properties to the target's fields. The edit flag is then
 * mapped through CCommon.GetEditFlag, which overrides whatever the copy put there.
 */
using System;


using KM = DRADEVIO.bt.psa.v4.DataObjectV727;
using KMV52 = DRADEVIO.bt.psa.v4.DataObjectV52;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V52toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V52toV727.Address
{
    public class CProgramKey
    {

        /// <summary>
        /// プログラムキーデータコレクションの変換
        /// </summary>
        /// <param name="sourceList">変更前データ</param>
        /// <returns>変更後データ</returns>
        /// <remarks>[Create 2011/09/01] </remarks>
        /// <remarks>[Update 2012/03/21] </remarks>
        public static KM.Device.Address.CProgramKeyCollection Convert(KMV52.Device.Address.CProgramKeyCollection sourceList)
        {
            // No entries are filtered out here, so an empty source collection gives an empty
            // result.
            KM.Device.Address.CProgramKeyCollection destList = new KM.Device.Address.CProgramKeyCollection();
            foreach (KMV52.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// プログラムキーデータ変換
        /// </summary>
        /// <param name="source">変更前データ</param>
        /// <returns>変更後データ</returns>
        /// <remarks>[Create 2014/12/08] </remarks>
        /// <remarks>[Update 2014/12/08] </remarks>
        public static KM.Device.Address.CProgramKey Convert(KMV52.Device.Address.CProgramKey source)
        {
            KM.Device.Address.CProgramKey dest = new KM.Device.Address.CProgramKey();
            // Defaults are applied before the reflection copy, so members that the copy does not
            // reach keep their default values.
            dest.SetDefault(true);
            object destFromStruct = dest as object;

            CTransferByReflection.Transfer(source, ref destFromStruct, CTransferByReflection.CopyMethod.PropToField);

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
