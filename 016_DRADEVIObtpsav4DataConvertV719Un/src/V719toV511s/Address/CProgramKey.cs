/*
 * Converts V719 program keys into new V511s ones, one for one and in source order. Each key gets
 * SetDefault values, is then filled by the reflection copy in CTransferByReflection, and finally
 * has its edit flag set through CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV511s;
using DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV511s.Common;

using V511sProgramKeyCollection = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKeyCollection;
using V511sProgramKey = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKey;
using V719ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection;
using V719ProgramKey = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV511s.Address
{
    /// <summary>
    /// プログラムキーの変換
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// プログラムキーリストの変換を行う
        /// </summary>
        /// <param name="sourceList">[I] プログラムキーリスト</param>
        /// <returns>出力データ</returns>
        public static V511sProgramKeyCollection Convert(V719ProgramKeyCollection sourceList)
        {
            V511sProgramKeyCollection destList = new V511sProgramKeyCollection();

            foreach (V719ProgramKey source in sourceList)
            {
                // Every source key is converted with no filtering, so the counts match; a null
                // sourceList throws when the foreach starts.
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// プログラムキーの変換を行う
        /// </summary>
        /// <param name="source">[I] CProgramKeyクラス</param>
        /// <returns>出力データ</returns>
        public static V511sProgramKey Convert(V719ProgramKey source)
        {
            V511sProgramKey dest = new V511sProgramKey();

            // データを初期化
            dest.SetDefault(true);

            // プログラムキー
            // クラス型が変わるプロパティ、リストは別途変換が必要
            object destObject = dest;
            // The copy writes into the instance referenced by destObject, which is dest, and runs
            // after SetDefault, so copied values override the defaults.
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.FieldToProp);

            // 編集フラグを設定
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // EditFlag is assigned after the copy, so the mapped flag replaces whatever the copy
            // left in that property.
            return dest;
        }


    }
}
