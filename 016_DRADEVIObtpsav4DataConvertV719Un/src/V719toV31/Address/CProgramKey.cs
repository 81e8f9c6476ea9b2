/*
 * Converts V719 program address-book entries into V31 entries, creating one new entry per source
 * entry in source order with no filtering. Each entry is reset with SetDefault(true) and filled
 * from the source by CTransferByReflection.Transfer in FieldToProp mode. It is then given the edit
 * flag mapped by CCommon.GetEditFlag, which replaces any EditFlag value the reflection copy wrote.
 */
using System;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV31.Common;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.Parameter;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common;
using v3Address = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV31.Address
{
    /// <summary>
    /// アドレス帳登録情報(プログラム)の変換を行います。
    /// </summary>
    public class CProgramKey
    {
        //----------------------
        // public static methods
        //----------------------
        #region Convert 
        /// <summary>
        /// アドレス(プログラム)リストコレクションを変換します。
        /// </summary>
        /// <param name="sourceList">移行元となるアドレス(プログラム)リストコレクション</param>
        /// <returns>v3.2.0アドレス(プログラム)リストコレクション</returns>
        public static v3Address.CProgramKeyCollection Convert(v4.DataObjectV719.Device.Address.CProgramKeyCollection sourceList)
        {
            // v3.2.0形式に変換
            // 返り値用変数
            v3Address.CProgramKeyCollection retList = new v3Address.CProgramKeyCollection();

            // Command to Copy (v4 -> v3)
            foreach (v4.DataObjectV719.Device.Address.CProgramKey item in sourceList)
            {
                retList.Add(Convert(item));
            }
            return retList;
        }

        /// <summary>
        /// アドレス(プログラム)を変換します。
        /// </summary>
        /// <param name="source">移行元となるアドレス(プログラム)</param>
        /// <returns>v3.2.0アドレス(プログラム)</returns>
        public static v3Address.CProgramKey Convert(v4.DataObjectV719.Device.Address.CProgramKey source)
        {
            v3Address.CProgramKey dest = new v3Address.CProgramKey();
            dest.SetDefault(true);

            // Command to Copy (v4 -> v3)
            object objV3 = dest;
            // Transfer takes its target as a ref object, so dest is passed through the objV3
            // alias, and dest is what gets returned.
            CTransferByReflection.Transfer(source, ref objV3, CTransferByReflection.CopyMethod.FieldToProp);

            // 編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion

    }
}
