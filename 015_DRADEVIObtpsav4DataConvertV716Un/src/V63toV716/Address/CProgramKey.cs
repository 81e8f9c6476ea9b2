/*
 * Converts V63 software key entries to V716, keeping every entry and its order. Each entry is
 * built from defaults, then filled by CTransferByReflection.Transfer, then given an edit flag
 * mapped through CCommon. This is the same pattern as CAbbr.Convert.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V63toV716.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V63toV716.Address
{
    /// <summary>
    /// ソフトウェアキー管理リストの変換
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// ソフトウェアキー管理情報リストを作成する
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換後リスト</returns>
        public static CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CProgramKeyCollection sourceList)
        {
            // 変換先
            CProgramKeyCollection ProgramKeyList = new CProgramKeyCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CProgramKey source in sourceList)
            {
                ProgramKeyList.Add(Convert(source));
            }

            return ProgramKeyList;
        }

        /// <summary>
        /// リスト要素単位の変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CProgramKey source)
        {
            // 変換用リストの作成
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CProgramKey Dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CProgramKey();

            //デフォルト値を設定
            Dest.SetDefault(true);

            //プロパティ名をもとに変換
            object Address = Dest as object;
            // SetDefault runs before Transfer, so members the transfer does not set keep their
            // defaults. EditFlag is assigned afterwards, so the mapped value is the one kept.
            CTransferByReflection.Transfer(source, ref Address, CTransferByReflection.CopyMethod.PropToField);

            //型の違うパラメータの変換
            Dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V63toV716.Common.CCommon.GetEditFlag(source.EditFlag);

            return Dest;
        }
    }
}
