/*
 * Converts V421 program-key entries into V727 ones for restore. The list overload converts every
 * entry in order, with no filtering. Each entry is created and filled with defaults by
 * SetDefault(true). CTransferByReflection.Transfer in PropToField mode then overwrites its members
 * from the source. Finally it gets an EditFlag mapped by CCommon.GetEditFlag, which replaces any
 * flag the transfer copied.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V421toV727.Common;
using SourceAddress = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address;
using DestAddress = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V421toV727.Address
{
    /// <summary>
    /// データ変換クラス(案内ディレクトリ)。
    /// </summary>
    public class CProgramKey
    {
        #region バージョン情報（マイグレーション用）

        #region リストアの関数
        /// <summary>
        /// リストア用の変換メソッド
        /// </summary>
        /// <param name="sourceList">変換元データのリスト</param>
        /// <returns>変換先のリスト</returns>
        public static DestAddress.CProgramKeyCollection Convert(SourceAddress.CProgramKeyCollection sourceList)
        {
            // リストを作る
            DestAddress.CProgramKeyCollection destList = new DestAddress.CProgramKeyCollection();

            // リスト分の変換
            foreach (SourceAddress.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            // An empty source list gives an empty destination list.
            return destList;
        }
        #endregion

        #region リストアから呼ばれている関数
        /// <summary>
        /// リストア用の変換メソッド
        /// （変換元案内ディレクトリ->変換先案内ディレクトリへ変換）
        /// </summary>
        /// <param name="source">変換元案内ディレクトリ</param>
        /// <returns>変換先案内ディレクトリ</returns>
        public static DestAddress.CProgramKey Convert(SourceAddress.CProgramKey source)
        {
            DestAddress.CProgramKey dest = new DestAddress.CProgramKey();

            // Defaults are set before the transfer, so members it leaves unwritten keep their
            // default values.
            dest.SetDefault(true);
            // dest is a class, so oDest points to the same object and what Transfer writes through
            // it shows up on dest.
            object oDest = dest;
            CTransferByReflection.Transfer(source, ref oDest, CTransferByReflection.CopyMethod.PropToField);
            // Mapped rather than copied, since the source and destination flags are different enum
            // types.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion

        #endregion
    }
}
