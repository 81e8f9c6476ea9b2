/*
 * Makes the address table conversions of the V40-to-V32 path available under this namespace by
 * forwarding each public call, with the same arguments, to the CAbbr method of the same name in
 * the DataConvertV40 V40toV32 namespace. Results, ordering and the count returned by
 * MoveCollection therefore come entirely from that implementation. Two private helpers sit beside
 * the forwarders: a send mode check and a string-to-boolean conversion.
 */
using System;
using System.Text;
using N32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address;
using src_v4 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address;
using E40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V40toV32.Address
{
    /// <summary>
    /// 宛先番号表のデータ変換を行うクラスです。
    /// </summary>
    public class CAbbr
    {

        /// <summary>
        /// 宛先番号表のデータ変換(目的の宛先のコレクションを作成)を実行します。
        /// </summary>
        /// <param name="sourceList">変換前データのコレクション</param>
        /// <returns>変換後のコレクション</returns>
        public static N32::CAbbrCollection CreateCollection(src_v4::CAbbrCollection sourceList)
        {
            // No checks are made here, so null or empty input is handled however the forwarded
            // method handles it.
            return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.CreateCollection(sourceList);
        }

        /// <summary>
        /// 宛先番号表のデータ変換のリストをすすめる
        /// </summary>
        /// <param name="sourceList">原本の宛先番号表のリスト</param>
        /// <param name="destList">コピー先の宛先番号表のリスト</param>
        /// <param name="intStartIndex">出力先開始インデックス</param>
        /// <returns>移動件数</returns>
        public static int MoveCollection(src_v4::CAbbrCollection sourceList,
                                         ref N32::CAbbrCollection destList,
                                         int intStartIndex)
        {
            // destList is passed on by ref, so whatever the forwarded method assigns to it reaches
            // the caller, along with the count it returns.
            return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.MoveCollection(sourceList, ref destList, intStartIndex);
        }

        /// <summary>
        /// 送信モードが有効かどうかを判定します
        /// </summary>
        /// <param name="source">判定対象の宛先</param>
        /// <returns>有効な場合はtrue</returns>
        private static bool IsEnableSendMode(src_v4::CAbbr source)
        {
            
            // The result is false only when the send mode is NotRegistered; any other send mode
            // gives true.
            E40::CEnumDefine.SendModeType eSendMode = source.WhatIsMySendMode();
			if ((eSendMode == E40::CEnumDefine.SendModeType.NotRegistered) ||
				(eSendMode == E40::CEnumDefine.SendModeType.NotRegistered) ||
				(eSendMode == E40::CEnumDefine.SendModeType.NotRegistered)) {
					return false;
			} else {
				return true;
			}
        }

        /// <summary>
        /// 宛先番号表のデータ変換
        /// </summary>
		/// <param name="source">変換前データ</param>
		/// <param name="dest">変換後データ</param>
        /// <returns>変換後のデータ</returns>
        public static N32::CAbbr ConvertItem(src_v4::CAbbr source, ref N32::CAbbr dest)
        {
            // dest goes on by ref, so an object the forwarded method assigns to it becomes visible
            // to the caller.
            return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.ConvertItem(source, ref dest);
        }

        /// <summary>
        /// 真偽値に変換するメソッド
        /// </summary>
        /// <param name="strParam">変更対象の文字列</param>
        /// <returns>変換後の真偽値</returns>
        private static bool ChengeBoolean(string strParam)
        {
            //空の場合はFalseを返す
            if (strParam == "")
            {
                return false;
            }
            // Any value other than an empty string is parsed by Convert.ToBoolean. It accepts True
            // or False in any letter case and throws FormatException for other text; a null string
            // reaches this call and yields false.
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// 宛先番号表のデータ変換メソッド
        /// </summary>
        /// <param name="sourceList">変換前</param>
        /// <returns>変換後</returns>
        public static N32::CAbbrCollection Convert(src_v4::CAbbrCollection sourceList)
        {
            // Forwards the whole collection to the Convert overload of the target class, not to
            // its CreateCollection.
            return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.Convert(sourceList);
        }

        /// <summary>
        /// 宛先番号表のデータ変換メソッド
        /// </summary>
        /// <param name="source">変換前</param>
        /// <returns>変換後</returns>
        public static N32::CAbbr Convert(src_v4::CAbbr source)
        {
            // Single-item overload; one entry is forwarded with no local handling.
            return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.Convert(source);
        }
    }
}
