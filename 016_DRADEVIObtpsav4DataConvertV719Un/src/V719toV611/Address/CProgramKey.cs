//---------------------------------------------------------------------
//
//  CProgramKey.cs
//
//      プログラムキーデータ（個人情報）の変換処理を行う
//
//---------------------------------------------------------------------

using System;
using PROGv71 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using PROGv61 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV611.Address
{
	/// <summary>
	/// プログラムキーデータ（個人情報）の変換クラス
	/// </summary>
	public class CProgramKey
	{
        /// <summary>
        /// プログラムキーデータのコレクションをコンバートする処理。
        /// バージョン7.19→バージョン6.11のデータ変換を行う
        /// </summary>
        /// <param name="sourceList"> コンバート元コレクション</param>
        /// <returns> コンバート先コレクション</returns>
        public static PROGv61.CProgramKeyCollection Convert(PROGv71.CProgramKeyCollection sourceList)
        {
            // 返却用インスタンス
            PROGv61.CProgramKeyCollection destList = new PROGv61.CProgramKeyCollection();

            // Each program key yields one result in source order, with no filtering. A null
            // sourceList throws when enumerated.
            foreach (PROGv71.CProgramKey prog in sourceList)
            {
                destList.Add(Convert(prog));
            }

            return destList;
        }

        /// <summary>
        /// プログラムキーデータ（個人情報）のコンバート処理
        /// バージョン7.19→バージョン6.11のデータ変換を行う
        /// </summary>
        /// <param name="source"> コンバート元プログラムキーデータ（個人情報）</param>
        /// <returns> コンバート先プログラムキーデータ（個人情報）</returns>
        public static PROGv61.CProgramKey Convert(PROGv71.CProgramKey source)
        {
            // 返却用インスタンス
            PROGv61.CProgramKey dest = new PROGv61.CProgramKey();

            // インスタンスを作成し、デフォルト値を取得
            dest.SetDefault(true); // ソースにないプロパティはデフォルト値を入れる

            // リフレクションで移送
            object destObject = dest;
            // SetDefault has already run, so any destination property that this transfer does not
            // set keeps its default value.
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.FieldToProp);

            // EditFlag is assigned last, so the value from GetEditFlag replaces whatever the
            // reflection transfer wrote.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            // The returned object is new for each call, and the source is only read.
            return dest;
        }
    }
}
