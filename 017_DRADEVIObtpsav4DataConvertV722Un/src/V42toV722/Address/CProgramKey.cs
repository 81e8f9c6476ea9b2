/*
 * Converts program key entries from the V42 model to V722 one to one. Each entry gets a new object
 * loaded with defaults, is filled by a reflection copy, and then gets an edit flag mapped through
 * Common.CCommon.GetEditFlag.
 */
using System;
using V42Address = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address;
using V722Address = DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V42toV722.Address
{
    /// <summary>
    /// Device:Address:ProgramKeyの変換を行うクラスです
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// データコレクションのコンバートを行います
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static V722Address.CProgramKeyCollection Convert(V42Address.CProgramKeyCollection sourceList)
        {
            V722Address.CProgramKeyCollection colRet = new V722Address.CProgramKeyCollection();
            foreach (V42Address.CProgramKey source in sourceList)
            {
                colRet.Add(Convert(source));
            }
            return colRet;
        }
        
        /// <summary>
        /// データのコンバートを行います
        /// </summary>
        /// <param name="source">コンバート前データ</param>
        /// <returns>コンバート後データ</returns>
        public static V722Address.CProgramKey Convert(V42Address.CProgramKey source)
        {
            V722Address.CProgramKey retData = new V722Address.CProgramKey();

            // Defaults go in first, so any field the reflection copy leaves untouched keeps its
            // default value.
            retData.SetDefault(true);

            object w = (object)retData;
            CTransferByReflection.Transfer(source, ref w, CTransferByReflection.CopyMethod.PropToField);

            // Set after the copy, so the mapped edit flag replaces whatever the copy wrote.
            retData.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return retData;
        }
    }

}
