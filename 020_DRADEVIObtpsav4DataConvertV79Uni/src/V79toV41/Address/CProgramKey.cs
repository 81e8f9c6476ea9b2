/*
 * Converts V79 program-key entries into V41 ones, one new object per source entry, in source
 * order. Each entry is defaulted, filled by a reflection copy with the FieldToProp method, and
 * then given its converted edit flag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV41.Address
{
    public class CProgramKey
    {
        #region ConvertItem



        /// <summary>
        /// v4→v4のConvert
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV41.Device.Address.CProgramKeyCollection Convert(DataObjectV79.Device.Address.CProgramKeyCollection sourceList)
        {
            //v4前バージョンのRetVal
            DataObjectV41.Device.Address.CProgramKeyCollection objRetVal = new DataObjectV41.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV79.Device.Address.CProgramKey objSource in sourceList)
            {
                // An empty source collection yields an empty result.
                objRetVal.Add(Convert(objSource));
            }


            return objRetVal;
        }




        /// <summary>
        /// v4→v4のConveret
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV41.Device.Address.CProgramKey Convert(DataObjectV79.Device.Address.CProgramKey source)
        {
            //v4
            DataObjectV41.Device.Address.CProgramKey dest = new DataObjectV41.Device.Address.CProgramKey();
         
            dest.SetDefault(true);
             
            object objDest = dest;
            // The edit flag is set after this copy so its converted value replaces whatever the
            // copy wrote there.
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.FieldToProp);

            //更新フラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }




        #endregion ConvertItem
    }
}
